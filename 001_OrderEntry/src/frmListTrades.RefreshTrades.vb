' Opens or refreshes the trade book form for a requested instrument, reloading only when the
' request differs from the current filter. The full OpenTradeBook resolves a script from the
' exchange, token and market ids. It then asks IsFilterChanged whether mstrFilterValues still
' match that script. On a change it refills mLeftPnlCtrl and calls LoadBook then FindTrade;
' otherwise it only reshows the list. Either way the form is then re-registered as the newest
' entry in glstOpenForms and 큕.Globals.ghtOpenForms. The KeyEventArgs overload picks arguments
' from PrevFilter and IsOwnFiltered, and RefreshTradesAsync reruns FindTrade on the UI thread.
Imports System.Runtime.InteropServices

Partial Public Class frmListTrades

    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Set True only on the path where OpenTradeBook receives a Nothing symbol, after
    ''' RefreshControls has run.
    ''' </summary>
    Private mblnIsRefreshed As Boolean


    ''' <summary>
    ''' All ids arrive as strings and are converted with CDbl, CInt and CLng below, so the exchange,
    ''' token and market ids must be numeric once the offline and Nothing-symbol substitutions have
    ''' run.
    ''' </summary>
    Public Overloads Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)
        Dim lstrTokens() As String = Nothing
        ' Window restoring happens only when the form is already shown; a hidden form is made
        ' visible later, on the unchanged-filter path.
        If Me.Visible Then
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
                Me.FormBorderStyle = FormBorderStyle.Sizable
            End If
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            Me.DoubleBuffered = True
        End If
        ' Offline mode overwrites the caller's instrument arguments before any numeric conversion,
        ' so those arguments are ignored.
        If gblnIsOffline Then
            pstrExchangeId = fn.f()
            pstrToken = fn.f()
            pstrMarketId = fn.f()
            pstrSymbol = fn.q()
            pstrSeries = fn.q()
            pstrSegmentId = fn.f()
        End If
        ' A Nothing symbol means no instrument was requested: controls are reset and every id is
        ' replaced with fn.k() values.
        If pstrSymbol Is Nothing Then
            RefreshControls()
            pstrExchangeId = fn.k()
            pstrToken = fn.k()
            pstrMarketId = fn.k()
            pstrSymbol = fn.q()
            pstrSeries = fn.q()
            pstrSegmentId = fn.k()
            mblnIsRefreshed = True
        End If
        Dim lobjScript As Utilities.IScript = Nothing
        ' A script is looked up only when all three ids are nonzero; otherwise lobjScript stays
        ' Nothing, which forces the reload branch below.
        If CDbl(pstrExchangeId) <> 0 AndAlso CDbl(pstrToken) <> 0 AndAlso Not CDbl(pstrMarketId) = 0 Then
            ' The token range decides the market argument: token 60000000 passes 200, token
            ' 80000000 passes 400, and token 1000 passes the parsed market id.
            If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                lobjScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 200)
            ElseIf CDbl(pstrToken) > 70000000 Then
                lobjScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 400)
            Else
                lobjScript = gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId))
            End If
        End If
        ' IsFilterChanged compares the script with the stored filter. A login other than fn.q()
        ' also forces a reload. So do the combinations PrevFilter 2 without own filter and
        ' PrevFilter 1 with own filter.
        Dim lblnChanged As Boolean = Me.IsFilterChanged(lobjScript)
        If mLeftPnlCtrl.SelectedLoginId <> fn.q() Then lblnChanged = True
        If PrevFilter = 1 AndAlso Not IsOwnFiltered Then
        ElseIf PrevFilter = 2 AndAlso Not IsOwnFiltered Then
            lblnChanged = True
        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered Then
        ElseIf PrevFilter = 1 AndAlso IsOwnFiltered Then
            lblnChanged = True
        End If
        ' Full reload path; the Else branch at the end only brings the existing list back into
        ' view.
        If lobjScript Is Nothing OrElse lblnChanged Then
            SetSelectedRecord(Nothing)
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries
            ' An id equal to fn.f() maps to fn.a() in the panel; any other id is turned into its
            ' display string through gobjUtilityEMS. The same rule applies to market and segment.
            If pstrExchangeId = fn.f() Then
                mLeftPnlCtrl.selectedExchange = fn.a()
            Else
                mLeftPnlCtrl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If
            If pstrMarketId = fn.f() Then
                mLeftPnlCtrl.selectedMarket = fn.a()
            Else
                mLeftPnlCtrl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If
            If pstrSegmentId = fn.f() Then
                mLeftPnlCtrl.selectedSegment = fn.a()
            Else
                mLeftPnlCtrl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If
            ' Buy/sell is cleared only for a blank argument; a non-blank argument is passed to
            ' LoadBook but not written to the panel here.
            If pstrBuySellIndicator Is Nothing OrElse pstrBuySellIndicator.Trim().Length = 0 Then mLeftPnlCtrl.SelectedBuySell = fn.f()
            mLeftPnlCtrl.SelectedSymbol = pstrSymbol
            ' Expiry, strike and option type are reset here so stale values never survive; the
            ' contract lookups below refill them when a contract is found.
            mLeftPnlCtrl.SelectedDisplayExpiryDate = fn.q()
            mLeftPnlCtrl.SelectedDisplayStrikePrice = fn.q()
            mLeftPnlCtrl.SelectedOptionType = fn.q()
            txtOrderId.Text = fn.q()
            cboSearchType.SelectedIndex = 0
            If pstrIntraDay = fn.q() Then mLeftPnlCtrl.SetProduct = fn.a()
            ' For the repo market the script is fetched again as a BSEREPOContract. Its symbol
            ' goes into SelectedRepoSymbol while SelectedSymbol is set to fn.q(), and the repo
            ' details fill the panel.
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrToken) > 0 Then
                    Dim lobjRepo As Utilities.BSEREPOContract = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), Utilities.BSEREPOContract)
                    If lobjRepo IsNot Nothing Then
                        mLeftPnlCtrl.SelectedSymbol = fn.q()
                        mLeftPnlCtrl.SelectedSecurityType = lobjRepo.SecurityType
                        mLeftPnlCtrl.SelectedRepoSymbol = pstrSymbol
                        mLeftPnlCtrl.SelectedSettlementType = lobjRepo.SettlementType
                        mLeftPnlCtrl.SelectedRepoType = lobjRepo.Transferable
                        mLeftPnlCtrl.SelectedRepoTenure = lobjRepo.RepoTenure
                        mLeftPnlCtrl.SelectedMaturityDate = lobjRepo.DisplayMaturityDate
                    Else
                        Dim lobjSecurity As Utilities.SecurityBase = CType(lobjScript, Utilities.SecurityBase)
                        If lobjSecurity IsNot Nothing Then pstrSeries = lobjSecurity.Series
                    End If
                End If
            Else
                ' For exchange 2 and market 1, the series comes from the resolved script and
                ' overrides the pstrSeries argument.
                If CDbl(pstrExchangeId) = 2 AndAlso CDbl(pstrMarketId) = 1 Then
                    Dim lobjEquity As Utilities.SecurityBase = CType(lobjScript, Utilities.SecurityBase)
                    If lobjEquity IsNot Nothing Then
                        pstrSeries = lobjEquity.Series
                        mLeftPnlCtrl.SelectedSeries = lobjEquity.Series
                    End If
                End If
                ' Only positive exchanges with market ids above 1, excluding 5, take expiry,
                ' option type and strike from a contract.
                If Not String.IsNullOrWhiteSpace(pstrExchangeId) AndAlso CDbl(pstrExchangeId) > 0 AndAlso Not String.IsNullOrWhiteSpace(pstrMarketId) AndAlso CDbl(pstrMarketId) > 1 AndAlso Not CDbl(pstrMarketId) = 5 Then
                    ' The token qualifies in two cases. It may hold a fn.s() character after its
                    ' first position. Or it may hold none of those characters and be a positive
                    ' number.
                    If pstrToken.LastIndexOfAny(CType(fn.s(), Char())) > 0 OrElse (pstrToken.LastIndexOfAny(CType(fn.s(), Char())) < 0 AndAlso Not String.IsNullOrWhiteSpace(pstrToken) AndAlso CDbl(pstrToken) > 0) Then
                        ' For a composite token split on '|', its first part is looked up on
                        ' EX_NSE_VALUE. For example, "12345|..." looks up token 12345 with the
                        ' current market id; a plain token uses the passed exchange.
                        If pstrToken.LastIndexOfAny(CType(fn.s(), Char())) > 0 Then lstrTokens = pstrToken.Split("|"c)
                        Dim lintToken As Integer
                        Dim lobjContract As Utilities.ContractBase
                        If lstrTokens IsNot Nothing AndAlso CLng(lstrTokens.GetValue(0)) > 0 Then
                            lintToken = CInt(CLng(lstrTokens.GetValue(0)))
                            lobjContract = CType(gobjUtilityScript.GetScript(CInt(Constants.General.EX_NSE_VALUE), lintToken, CInt(pstrMarketId)), Utilities.ContractBase)
                        Else
                            lobjContract = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), Utilities.ContractBase)
                        End If
                        If lobjContract IsNot Nothing Then
                            mLeftPnlCtrl.SelectedDisplayExpiryDate = lobjContract.DisplayExpiryDate
                            mLeftPnlCtrl.SelectedOptionType = lobjContract.OptionType
                            ' The strike is shown only when it differs from both the fn.d() and
                            ' fn.k() values; otherwise the panel keeps the value reset above.
                            If lobjContract.DisplayStrikePrice <> CDbl(fn.d()) AndAlso Not lobjContract.DisplayStrikePrice = CDbl(fn.k()) Then mLeftPnlCtrl.SelectedDisplayStrikePrice = CStr(lobjContract.DisplayStrikePrice)
                        End If
                    End If
                End If
            End If
            mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails
            ' The account rule has two cases. A blank account leads the panel to fall back to the
            ' back-office account prefix when one exists. A non-blank account is read back from
            ' the panel, so LoadBook gets whatever value the panel holds.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then pstrBackOfficeId = fn.q()
            mLeftPnlCtrl.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim().Length = 0 Then
                If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim().Length > 0 Then mLeftPnlCtrl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            Else
                pstrBackOfficeId = mLeftPnlCtrl.SelectedAccount
            End If
            ' Selection and summary checkboxes are cleared so the reloaded book starts unselected.
            chkSelectAll.Checked = False
            chkSummary.Checked = False
            ' The repo call reuses LoadBook's series, instrument, expiry, strike and option slots.
            ' It passes security type, repo type, maturity date, tenure and settlement type there,
            ' plus the repo long expiry date.
            If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
                Me.LoadBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(mLeftPnlCtrl.SelectedRepoLongExpiryDate), Nothing, fn.q(), fn.q(), fn.q())
            Else
                Me.LoadBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(mLeftPnlCtrl.SelectedLongExpiryDate), Nothing, fn.q(), fn.q(), fn.q())
            End If
            ' FindTrade runs after LoadBook with False, False; RefreshTrades uses True, True.
            FindTrade(False, False, fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), Nothing)
            If IsOwnFiltered Then
                MyText = fn.z()
            Else
                MyText = fn.h()
            End If
        Else
            ' Filter unchanged: nothing is reloaded; the form is shown, repainted and focus goes
            ' to the list.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            lstOrders.Focus()
        End If
        ' Removing before adding keeps a single entry for this form and moves it to the end of the
        ' list.
        If glstOpenForms IsNot Nothing Then
            If glstOpenForms.Contains(Me) Then glstOpenForms.Remove(Me)
            glstOpenForms.Add(Me)
        End If
        ' Same re-registration keyed by the form name; removing the name first lets Add store it
        ' again under the same key.
        If 큕.Globals.ghtOpenForms IsNot Nothing Then
            If 큕.Globals.ghtOpenForms.Contains(Me.Name) Then 큕.Globals.ghtOpenForms.Remove(Me.Name)
            큕.Globals.ghtOpenForms.Add(Me.Name, Me)
        End If
        ' Pending window messages are processed so activation and repaint take effect before the
        ' caller continues.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when mstrFilterValues no longer match the script. The code compares index 0
    ''' with exchange, 2 with symbol, 3 with expiry, 4 with strike or tenure, 5 with segment, 6 with
    ''' market, 7 with option or settlement type, and 8 with series. Any exception is logged and
    ''' yields False.
    ''' </summary>
    Private Function IsFilterChanged(ByRef pobjScript As Utilities.IScript) As Boolean
        Dim lblnChanged As Boolean = False
        Dim lstrExchange As String = fn.q()
        Dim lstrMarket As String = fn.q()
        Dim lstrSeries As String = fn.q()
        ' Without a script, exchange, market and series stay at the fn.q() value, so later
        ' comparisons run against that value.
        If pobjScript IsNot Nothing Then
            lstrExchange = gobjUtilityEMS.GetExchangeString(CStr(pobjScript.ExchangeId))
            lstrMarket = gobjUtilityEMS.GetMarketString(CStr(pobjScript.MarketId))
            If lstrExchange = Constants.General.EX_NSE AndAlso lstrMarket = Constants.General.MKT_EQUITY Then
                Dim lobjSecurity As Utilities.SecurityBase = CType(pobjScript, Utilities.SecurityBase)
                If lobjSecurity IsNot Nothing Then lstrSeries = lobjSecurity.Series
            End If
        End If
        Try
            ' Blank exchange, market and symbol filters always count as changed.
            If String.IsNullOrWhiteSpace(mstrFilterValues(0)) AndAlso String.IsNullOrWhiteSpace(mstrFilterValues(6)) AndAlso String.IsNullOrWhiteSpace(mstrFilterValues(2)) Then
                lblnChanged = True
            ElseIf UCase(mstrFilterValues(0)) = fn.a() AndAlso UCase(mstrFilterValues(6)) = fn.a() AndAlso mstrFilterValues(2).Trim().Length = 0 AndAlso pobjScript IsNot Nothing Then
                lblnChanged = True
            ElseIf mstrFilterValues(0) IsNot Nothing AndAlso mstrFilterValues(0).Trim().Length > 0 AndAlso UCase(mstrFilterValues(0)) <> fn.a() AndAlso lstrExchange <> mstrFilterValues(0).Trim().ToUpper() Then
                lblnChanged = True
            ElseIf mstrFilterValues(2) IsNot Nothing AndAlso mstrFilterValues(2).Trim().Length > 0 AndAlso pobjScript IsNot Nothing Then
                If pobjScript.MarketId = CDbl(Constants.General.MKT_COMMODITIES_VALUE) Then
                    If pobjScript.Symbol.Trim().ToUpper() <> mstrFilterValues(2).Trim().ToUpper() Then lblnChanged = True
                ElseIf pobjScript.MarketId > CDbl(Constants.General.MKT_EQUITY_VALUE) AndAlso pobjScript.MarketId <> CDbl(Constants.General.MKT_EGR_VALUE) AndAlso Not CType(pobjScript, Utilities.ContractBase).IsSpreadContract Then
                    If pobjScript.Symbol.Trim().ToUpper() <> mstrFilterValues(2).Trim().ToUpper() Then lblnChanged = True
                ElseIf pobjScript.MarketId > CDbl(Constants.General.MKT_EQUITY_VALUE) AndAlso pobjScript.MarketId <> CDbl(Constants.General.MKT_EGR_VALUE) AndAlso CType(pobjScript, Utilities.ContractBase).IsSpreadContract AndAlso pobjScript.Name.Trim().ToUpper() <> mstrFilterValues(2).Trim().ToUpper() Then
                    lblnChanged = True
                ElseIf (pobjScript.MarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) OrElse pobjScript.MarketId = CDbl(Constants.General.MKT_EGR_VALUE)) AndAlso pobjScript.Symbol.Trim().ToUpper() <> mstrFilterValues(2).Trim().ToUpper() Then
                    lblnChanged = True
                ElseIf pobjScript.Symbol.Trim().ToUpper().IndexOf(mstrFilterValues(2).Trim().ToUpper()) = -1 Then
                    lblnChanged = True
                End If
            End If
            ' This second chain can only set the result to True, never clear a True from the first
            ' chain. A blank symbol filter with a script that has a symbol counts as changed.
            If mstrFilterValues(2) IsNot Nothing AndAlso mstrFilterValues(2).Trim().Length = 0 AndAlso pobjScript IsNot Nothing AndAlso pobjScript.Symbol.Trim().Length > 0 Then
                lblnChanged = True
            ElseIf mstrFilterValues(6) IsNot Nothing AndAlso mstrFilterValues(6).Trim().Length > 0 AndAlso UCase(mstrFilterValues(6)) <> fn.a() AndAlso lstrMarket.Trim().ToUpper() <> mstrFilterValues(6).Trim().ToUpper() Then
                lblnChanged = True
            ElseIf mstrFilterValues(8) IsNot Nothing AndAlso pobjScript IsNot Nothing AndAlso pobjScript.MarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) AndAlso lstrExchange = Constants.General.EX_NSE AndAlso lstrSeries.Trim() <> mstrFilterValues(8).Trim() Then
                lblnChanged = True
            ElseIf pobjScript IsNot Nothing AndAlso pobjScript.MarketId > CDbl(Constants.General.MKT_EQUITY_VALUE) AndAlso Not pobjScript.MarketId = CDbl(Constants.General.MKT_EGR_VALUE) Then
                ' Repo contracts use tenure for index 4 and settlement type for index 7; other
                ' derivatives use strike price and option type.
                If pobjScript.MarketId = CDbl(Constants.General.MKT_REPO_VALUE) Then
                    Dim lobjRepo As Utilities.BSEREPOContract = CType(pobjScript, Utilities.BSEREPOContract)
                    If mstrFilterValues(3) IsNot Nothing AndAlso mstrFilterValues(3).Trim().Length > 0 AndAlso DirectCast(lobjRepo, Utilities.ContractBase).DisplayExpiryDate.Trim().ToUpper() <> mstrFilterValues(3).Trim().ToUpper() Then lblnChanged = True
                    If mstrFilterValues(5) IsNot Nothing AndAlso mstrFilterValues(5).Trim().Length > 0 AndAlso UCase(mstrFilterValues(5)) <> fn.a() AndAlso gobjUtilityEMS.GetSegmentString(CStr(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(DirectCast(lobjRepo, Utilities.ContractBase).InstrumentName, fn.m(), CStr(pobjScript.ExchangeId)))).ToString().Trim().ToUpper() <> mstrFilterValues(5).Trim().ToUpper() Then lblnChanged = True
                    ' Index 4 is compared numerically and only when numeric, so "100" and "100.00"
                    ' match.
                    If mstrFilterValues(4) IsNot Nothing AndAlso mstrFilterValues(4).Trim().Length > 0 AndAlso IsNumeric(mstrFilterValues(4)) Then If Not CDbl(lobjRepo.RepoTenure.ToString().Trim().ToUpper()) = CDbl(CDec(mstrFilterValues(4).Trim().ToUpper())) Then lblnChanged = True
                    ' Only the first character of the settlement type is checked against the start
                    ' of the filter.
                    If mstrFilterValues(7) IsNot Nothing AndAlso mstrFilterValues(7).Trim().Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjRepo.SettlementType) AndAlso Not mstrFilterValues(7).Trim().StartsWith(CStr(lobjRepo.SettlementType.ToCharArray()(0))) Then lblnChanged = True
                Else
                    Dim lobjContract As Utilities.ContractBase = CType(pobjScript, Utilities.ContractBase)
                    If mstrFilterValues(3) IsNot Nothing AndAlso mstrFilterValues(3).Trim().Length > 0 AndAlso lobjContract.DisplayExpiryDate.Trim().ToUpper() <> mstrFilterValues(3).Trim().ToUpper() Then lblnChanged = True
                    If mstrFilterValues(5) IsNot Nothing AndAlso mstrFilterValues(5).Trim().Length > 0 AndAlso UCase(mstrFilterValues(5)) <> fn.a() AndAlso gobjUtilityEMS.GetSegmentString(CStr(Utilities.UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjContract.InstrumentName, fn.m(), CStr(lobjContract.ExchangeId)))).ToString().Trim().ToUpper() <> mstrFilterValues(5).Trim().ToUpper() Then lblnChanged = True
                    If mstrFilterValues(4) IsNot Nothing AndAlso mstrFilterValues(4).Trim().Length > 0 AndAlso IsNumeric(mstrFilterValues(4)) Then If Not CDbl(lobjContract.DisplayStrikePrice.ToString().Trim().ToUpper()) = CDbl(CDec(mstrFilterValues(4).Trim().ToUpper())) Then lblnChanged = True
                    ' Option type "CE" matches a filter starting with "C", leaving the result
                    ' unchanged.
                    If mstrFilterValues(7) IsNot Nothing AndAlso mstrFilterValues(7).Trim().Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjContract.OptionType) AndAlso Not mstrFilterValues(7).Trim().StartsWith(CStr(lobjContract.OptionType.ToCharArray()(0))) Then lblnChanged = True
                End If
            End If
            Return lblnChanged
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.e() + ex.Message)
        End Try
        ' Reached only after an exception has been logged.
        Return False
    End Function

    ''' <summary>
    ''' BeginInvoke queues RefreshTrades on the form's UI thread and returns at once. Only failures
    ''' from queuing are caught here; errors inside RefreshTrades surface later on that thread.
    ''' </summary>
    Private Sub RefreshTradesAsync()
        Try
            Dim lobjCallback As New RefreshTradesCallback(AddressOf RefreshTrades)
            Me.BeginInvoke(lobjCallback)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.r() + ex.Message)
        End Try
    End Sub

    Private Sub RefreshTrades()
        ' Reruns the search with both flags True, unlike the False, False call made after
        ' LoadBook.
        FindTrade(True, True, fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), Nothing)
    End Sub

    ''' <summary>
    ''' Chooses arguments from PrevFilter and IsOwnFiltered. PrevFilter 1 without own filter,
    ''' PrevFilter 2 with own filter, and any other state pass fn.q() and fn.f() values throughout.
    ''' The two mixed states rebuild the request from mLeftPnlCtrl. Those same states force a reload
    ''' in the full overload.
    ''' </summary>
    Public Overloads Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)

        If (PrevFilter = 1 And IsOwnFiltered = False) Then
            OpenTradeBook(fn.q(), fn.f(), fn.f(), fn.f(), fn.f(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q()) '' select task plus all user 
        ElseIf (PrevFilter = 1 And IsOwnFiltered = True) Then 'Task Filumter --Own filter - for changed underluing' 
            ' The current panel selections are converted back to ids. Segment is passed as fn.q()
            ' and token as fn.f(), then LoadNewToken runs after the reload.
            OpenTradeBook(mLeftPnlCtrl.SelectedAccount, gobjUtilityEMS.GetExchangeId(mLeftPnlCtrl.selectedExchange),
            gobjUtilityEMS.GetMarketId(mLeftPnlCtrl.selectedMarket), fn.q(), fn.f(), mLeftPnlCtrl.SelectedSymbol, mLeftPnlCtrl.SelectedSeries,
            mLeftPnlCtrl.SelectedInstrumentName, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedDisplayStrikePrice,
            mLeftPnlCtrl.SelectedOptionType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, fn.q(), fn.q(), fn.q(), fn.q())


            LoadNewToken()
        ElseIf (PrevFilter = 2 And IsOwnFiltered = True) Then '' select own filter 
            OpenTradeBook(fn.q(), fn.f(), fn.f(), fn.f(), fn.f(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q())
        ElseIf (PrevFilter = 2 And IsOwnFiltered = False) Then 'Own Filter 
            OpenTradeBook(mLeftPnlCtrl.SelectedAccount, gobjUtilityEMS.GetExchangeId(mLeftPnlCtrl.selectedExchange),
            gobjUtilityEMS.GetMarketId(mLeftPnlCtrl.selectedMarket), fn.q(), fn.f(), mLeftPnlCtrl.SelectedSymbol, mLeftPnlCtrl.SelectedSeries,
            mLeftPnlCtrl.SelectedInstrumentName, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedDisplayStrikePrice,
            mLeftPnlCtrl.SelectedOptionType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, fn.q(), fn.q(), fn.q(), fn.q())


            LoadNewToken()
        Else
            OpenTradeBook(fn.q(), fn.f(), fn.f(), fn.f(), fn.f(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q(), fn.q())
        End If
        ' The caption is set again here because the full overload sets it only on its reload path.
        If (IsOwnFiltered) Then
            MyText = fn.z()
        Else
            MyText = fn.h()
        End If
    End Sub

End Class
