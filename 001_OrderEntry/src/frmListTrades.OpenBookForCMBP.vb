' Opens or refreshes the trade book window for an account and instrument, through two nearly
' identical entry points that follow one flow. Each brings the form forward and normalises its
' string parameters. It then resolves the instrument through gobjUtilityScript and decides whether
' the left filter panel must be rebuilt. On a rebuild it fills mLeftPnlCtrl from the parameters
' and the resolved contract, runs FindTrade with those criteria and sets the caption from
' IsOwnFiltered. Both end by registering the form in the global open-form collections and pumping
' the message queue. OpenTradeBookForCMBP also forces visibility and full opacity after a rebuild.
Imports System.Windows.Forms
Imports GUI.Constants
Imports System.Collections.Generic
Imports LoginBackOfficeIdControl
Imports Utilities
Imports BO.OrderSearch
Imports BO.OrderScreen
Imports BO.TradeSearch
Imports BO.NetPositionSearch
Imports Constants.General

Partial Public Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Set to True by both open methods when they are called without a symbol and the screen's
    ''' hidden fields are reset.
    ''' </summary>
    Private Updated As Boolean

    ''' <summary>
    ''' All parameters arrive as strings but are compared with numbers further down, so they are
    ''' converted implicitly and must hold numeric text wherever they are compared that way. The
    ''' expiry, strike and option parameters are not read: FindTrade takes those values from the
    ''' panel instead.
    ''' </summary>
    Public Sub OpenTradeBookForCMBP(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String)
        ' An already visible window may be minimised or partly transparent, so it is restored to a
        ' sizable normal window and raised before its contents are refreshed.
        If Visible Then

            If WindowState = FormWindowState.Minimized Then
                WindowState = FormWindowState.Normal
                FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            End If

            ' Form opacity runs from 0 to 1, and larger values are clamped, so 100 gives a fully
            ' opaque window.
            Opacity = 100
            BringToFront()
            Activate()
            DoubleBuffered = True
        End If

        ' When the checkbox defaults are in force, the caller's exchange, market, segment, token,
        ' symbol and series are discarded in favour of the "not set" markers, which widens the
        ' later filter.
        If mblnCheckBoxesDefaultValue Then

            pstrExchangeId = PARAMETER_NOTSET_INT
            pstrToken = PARAMETER_NOTSET_INT
            pstrMarketId = PARAMETER_NOTSET_INT
            pstrSymbol = PARAMETER_NOTSET_STR
            pstrSeries = PARAMETER_NOTSET_STR
            pstrSegmentId = PARAMETER_NOTSET_INT
        End If
        ' A Nothing symbol means no instrument was chosen. The controls are refreshed and every
        ' instrument field is reset to its initial or not-set value before any lookup runs.
        If pstrSymbol Is Nothing Then
            RefreshControls()

            'Added this code to make blank the hidden fields in the screen
            pstrExchangeId = PARAMETER_INITIAL_VALUE
            pstrToken = PARAMETER_INITIAL_VALUE
            pstrMarketId = PARAMETER_INITIAL_VALUE
            pstrSymbol = PARAMETER_NOTSET_STR
            pstrSeries = PARAMETER_NOTSET_STR
            pstrSegmentId = PARAMETER_INITIAL_VALUE

            Updated = True
        End If


        Dim objScript As IScript = Nothing
        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            ' The token range picks the market passed to GetScript. For example, token 60000001
            ' falls in the first range and uses 200, token 80000000 uses 400, and token 1234 uses
            ' the caller's market id.
            If pstrToken > 50000000 AndAlso pstrToken <= 70000000 Then
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 200)
            ElseIf pstrToken > 70000000 Then
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 400)
            Else
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            End If
        End If
        Dim blnIsmktFilterCalled As Boolean
        ' The rebuild flag starts from IsmktFilterCalled for the resolved script and is forced to
        ' True whenever a login id is selected in the panel.
        blnIsmktFilterCalled = IsmktFilterCalled(objScript)
        If mLeftPnlCtrl.SelectedLoginId <> PARAMETER_NOTSET_STR Then
            blnIsmktFilterCalled = True
        End If

        ' This chain compares the previous buy/sell filter with the own-book flag. Buy without own
        ' filtering and All with own filtering force a rebuild. All without own filtering and Buy
        ' with own filtering leave the flag as it was, and any other combination also leaves it
        ' unchanged.
        If (PrevFilter = MainMenu.ActiveBuySell.All AndAlso IsOwnFiltered = False) Then
        ElseIf ((PrevFilter = MainMenu.ActiveBuySell.Buy AndAlso IsOwnFiltered = False)) Then
            blnIsmktFilterCalled = True
        ElseIf PrevFilter = MainMenu.ActiveBuySell.Buy AndAlso IsOwnFiltered = True Then
        ElseIf PrevFilter = MainMenu.ActiveBuySell.All AndAlso IsOwnFiltered = True Then
            blnIsmktFilterCalled = True
        End If

        ' The resolved script's symbol overrides the symbol passed in, so the panel and FindTrade
        ' use the contract's own symbol.
        If objScript IsNot Nothing Then
            pstrSymbol = objScript.Symbol
        End If

        ' The panel and search are rebuilt only when no contract was resolved or a rebuild was
        ' forced. Otherwise the Else branch just re-shows the form and keeps its current results.
        If objScript Is Nothing OrElse blnIsmktFilterCalled = True Then
            ValidationMode(Nothing)
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries
            ' Each of exchange, market and segment maps to its display string through
            ' gobjUtilityEMS, or to FILTER_PRODUCT_ALL when the id is the not-set marker.
            If pstrExchangeId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedExchange = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If

            If pstrMarketId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedMarket = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If

            If pstrSegmentId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedSegment = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If

            ' Buy/sell, expiry, strike, option type, account text and product are cleared first.
            ' The contract-specific branches below then fill in only what they can resolve.
            mLeftPnlCtrl.SelectedBuySell = PARAMETER_NOTSET_INT
            mLeftPnlCtrl.SelectedSymbol = pstrSymbol
            mLeftPnlCtrl.SelectedDisplayExpiryDate = PARAMETER_NOTSET_STR
            mLeftPnlCtrl.SelectedDisplayStrikePrice = PARAMETER_NOTSET_STR
            mLeftPnlCtrl.SelectedOptionType = PARAMETER_NOTSET_STR
            CType(cmbAccount, TextBox).Text = PARAMETER_NOTSET_STR

            CType(cmbProduct, ComboBox).SelectedIndex = 0
            mLeftPnlCtrl.SetProduct = FILTER_PRODUCT_ALL
            ' For a repo market the panel is filled from the repo contract, and the plain symbol
            ' is replaced by the repo-specific fields. If no repo contract is found, only the
            ' series is taken from the earlier lookup.
            If pstrMarketId = MKT_REPO_VALUE Then
                If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                    Dim objSecurity As BSEREPOContract = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                    If objSecurity IsNot Nothing Then
                        mLeftPnlCtrl.SelectedSymbol = PARAMETER_NOTSET_STR

                        mLeftPnlCtrl.SelectedSecurityType = objSecurity.SecurityType

                        mLeftPnlCtrl.SelectedRepoSymbol = pstrSymbol
                        mLeftPnlCtrl.SelectedSettlementType = objSecurity.SettlementType
                        mLeftPnlCtrl.SelectedRepoType = objSecurity.Transferable
                        mLeftPnlCtrl.SelectedRepoTenure = objSecurity.RepoTenure
                        mLeftPnlCtrl.SelectedMaturityDate = objSecurity.DisplayMaturityDate

                    Else
                        Dim objTemp As SecurityBase = objScript
                        If objTemp IsNot Nothing Then
                            pstrSeries = objTemp.Series
                        End If
                    End If
                End If
            Else

                ' For exchange 2 with market 1, the series comes from the resolved script and is
                ' also shown in the panel.
                If pstrExchangeId = 2 AndAlso pstrMarketId = 1 Then
                    Dim DepositoryReceipt As SecurityBase = objScript
                    If DepositoryReceipt IsNot Nothing Then
                        pstrSeries = DepositoryReceipt.Series
                        mLeftPnlCtrl.SelectedSeries = DepositoryReceipt.Series
                    End If
                End If
                ' Expiry, option and strike are looked up only when the exchange is positive and
                ' the market is above 1 but not 5.
                If String.IsNullOrWhiteSpace(pstrExchangeId) = False AndAlso pstrExchangeId > 0 AndAlso String.IsNullOrWhiteSpace(pstrMarketId) = False AndAlso pstrMarketId > 1 AndAlso pstrMarketId <> 5 Then
                    ' AndAlso binds tighter than OrElse. The test therefore passes when a
                    ' GetTokenbaseArr character sits after position 0, or when there is no such
                    ' character and the token is non-blank and positive.
                    If pstrToken.LastIndexOfAny(GetTokenbaseArr) > 0 OrElse pstrToken.LastIndexOfAny(GetTokenbaseArr) < 0 AndAlso String.IsNullOrWhiteSpace(pstrToken) = False AndAlso pstrToken > 0 Then
                        Dim strToken() As String

                        ' A compound token is split on "|" and its first part, if positive, is
                        ' looked up under EX_NSE_VALUE. For example "1234|5" yields token 1234. A
                        ' plain token is looked up under the caller's exchange.
                        If pstrToken.LastIndexOfAny(GetTokenbaseArr) > 0 Then
                            strToken = pstrToken.Split("|")
                        End If

                        Dim nToken As Integer
                        Dim objSecurity As ContractBase

                        If Not strToken Is Nothing AndAlso CLng(strToken.GetValue(0)) > 0 Then
                            nToken = CLng(strToken.GetValue(0))
                            objSecurity = gobjUtilityScript.GetScript(EX_NSE_VALUE, nToken, pstrMarketId)
                        Else
                            objSecurity = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                        End If

                        If objSecurity IsNot Nothing Then
                            mLeftPnlCtrl.SelectedDisplayExpiryDate = objSecurity.DisplayExpiryDate
                            mLeftPnlCtrl.SelectedOptionType = objSecurity.OptionType
                            ' The strike is copied only when the contract's value is neither the
                            ' default nor the initial marker, so contracts without a strike leave
                            ' the panel blank.
                            If objSecurity.DisplayStrikePrice <> PARAMETER_DEFAULT_VALUE AndAlso objSecurity.DisplayStrikePrice <> PARAMETER_INITIAL_VALUE Then
                                mLeftPnlCtrl.SelectedDisplayStrikePrice = objSecurity.DisplayStrikePrice
                            End If
                        End If
                    End If
                End If
            End If

            mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails
            ' A Nothing or blank back-office id becomes the not-set marker before it is written to
            ' the panel.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = PARAMETER_NOTSET_STR
            End If
            mLeftPnlCtrl.SelectedAccount = pstrBackOfficeId
            ' When the id trims to empty, the back-office account prefix is shown if one exists.
            ' Otherwise the id is read back from the panel, so FindTrade gets exactly what the
            ' panel holds.
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    mLeftPnlCtrl.SelectedAccount = BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = mLeftPnlCtrl.SelectedAccount
            End If

            ' Both "my orders" checkboxes are cleared so the search is not narrowed to the user's
            ' own pending or executed orders.
            chkMyPendingOrders.Checked = False
            chkMyExecutedOrders.Checked = False

            If pstrMarketId = MKT_REPO_VALUE Then
                ' For repo markets the repo fields from the panel fill the positions that the
                ' other branch uses for series, instrument, expiry, strike and option type.
                FindTrade(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, mLeftPnlCtrl.SelectedRepoLongExpiryDate, Nothing, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR)
            Else
                FindTrade(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, mLeftPnlCtrl.SelectedLongExpiryDate, Nothing, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR)
            End If
            ' After the criteria search, a second FindTrade overload is called with both flags
            ' False and the remaining criteria not set.
            FindTrade(False, False, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, Nothing)
            ' The caption reflects whether the book is filtered to the user's own trades.
            If IsOwnFiltered = True Then
                Me.MyText = MYBOOK_CAPTION
            Else
                Me.MyText = TRADEBOOK_CAPTION
            End If

            Me.Visible = True
        Else
            ' Nothing changes on this path: the form is shown, activated and repainted, and focus
            ' moves to the filter panel.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            CType(mLeftPnlCtrl, Control).Focus()
        End If

        Me.Opacity = 100

        Me.Visible = True

        ' Removing and then re-adding moves the form to the end of glstOpenForms, so it appears
        ' once, as the latest entry.
        If glstOpenForms IsNot Nothing Then
            If glstOpenForms.Contains(Me) Then
                glstOpenForms.Remove(Me)
            End If
            glstOpenForms.Add(Me)
        End If
        If 큕.Globals.ghtOpenForms IsNot Nothing Then
            ' The entry keyed by the form's Name is removed before Add, so Add never meets a key
            ' that is already present.
            If 큕.Globals.ghtOpenForms.Contains(Me.Name) Then
                큕.Globals.ghtOpenForms.Remove(Me.Name)
            End If
            큕.Globals.ghtOpenForms.Add(Me.Name, Me)
        End If
        ' Pending window messages are processed so the refreshed form paints before control
        ' returns to the caller.
        Application.DoEvents()
    End Sub

    Public Overloads Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String)
        If Visible Then
            If WindowState = FormWindowState.Minimized Then
                WindowState = FormWindowState.Normal
                FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            End If

            Opacity = 100
            BringToFront()
            Activate()
            DoubleBuffered = True
        End If

        If mblnCheckBoxesDefaultValue Then

            pstrExchangeId = PARAMETER_NOTSET_INT
            pstrToken = PARAMETER_NOTSET_INT
            pstrMarketId = PARAMETER_NOTSET_INT
            pstrSymbol = PARAMETER_NOTSET_STR
            pstrSeries = PARAMETER_NOTSET_STR
            pstrSegmentId = PARAMETER_NOTSET_INT
        End If
        ' No symbol means no instrument. The controls are refreshed and the instrument fields are
        ' reset, as in the CMBP variant.
        If pstrSymbol Is Nothing Then
            RefreshControls()

            'Added this code to make blank the hidden fields in the screen
            pstrExchangeId = PARAMETER_INITIAL_VALUE
            pstrToken = PARAMETER_INITIAL_VALUE
            pstrMarketId = PARAMETER_INITIAL_VALUE
            pstrSymbol = PARAMETER_NOTSET_STR
            pstrSeries = PARAMETER_NOTSET_STR
            pstrSegmentId = PARAMETER_INITIAL_VALUE

            Updated = True
        End If

        Dim objScript As IScript = Nothing
        If pstrExchangeId <> 0 AndAlso pstrToken <> 0 AndAlso pstrMarketId <> 0 Then
            ' Same token ranges as the CMBP variant: above 50000000 up to 70000000 uses market
            ' 200, above 70000000 uses 400, and lower tokens use the caller's market.
            If pstrToken > 50000000 AndAlso pstrToken <= 70000000 Then
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 200)
            ElseIf pstrToken > 70000000 Then
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, 400)
            Else
                objScript = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
            End If
        End If
        Dim blnIsmktFilterCalled As Boolean
        blnIsmktFilterCalled = IsmktFilterCalled(objScript)
        If mLeftPnlCtrl.SelectedLoginId <> PARAMETER_NOTSET_STR Then
            blnIsmktFilterCalled = True
        End If

        ' Buy without own filtering, and All with own filtering, force the panel rebuild. The
        ' other combinations leave the flag unchanged.
        If (PrevFilter = MainMenu.ActiveBuySell.All AndAlso IsOwnFiltered = False) Then
        ElseIf PrevFilter = MainMenu.ActiveBuySell.Buy AndAlso IsOwnFiltered = False Then
            blnIsmktFilterCalled = True
        ElseIf PrevFilter = MainMenu.ActiveBuySell.Buy AndAlso IsOwnFiltered = True Then
        ElseIf PrevFilter = MainMenu.ActiveBuySell.All AndAlso IsOwnFiltered = True Then
            blnIsmktFilterCalled = True
        End If
        If objScript Is Nothing OrElse blnIsmktFilterCalled = True Then
            ValidationMode(Nothing)
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries
            If pstrExchangeId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedExchange = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
            End If

            If pstrMarketId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedMarket = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
            End If

            If pstrSegmentId = PARAMETER_NOTSET_INT Then
                mLeftPnlCtrl.selectedSegment = FILTER_PRODUCT_ALL
            Else
                mLeftPnlCtrl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
            End If

            mLeftPnlCtrl.SelectedBuySell = PARAMETER_NOTSET_INT
            mLeftPnlCtrl.SelectedSymbol = pstrSymbol
            mLeftPnlCtrl.SelectedDisplayExpiryDate = PARAMETER_NOTSET_STR
            mLeftPnlCtrl.SelectedDisplayStrikePrice = PARAMETER_NOTSET_STR
            mLeftPnlCtrl.SelectedOptionType = PARAMETER_NOTSET_STR
            CType(cmbAccount, TextBox).Text = PARAMETER_NOTSET_STR

            CType(cmbProduct, ComboBox).SelectedIndex = 0
            mLeftPnlCtrl.SetProduct = FILTER_PRODUCT_ALL
            ' Repo markets fill the repo panel fields from the repo contract. When no repo
            ' contract is found, the series falls back to the earlier lookup.
            If pstrMarketId = MKT_REPO_VALUE Then
                If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                    Dim objSecurity As BSEREPOContract = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                    If objSecurity IsNot Nothing Then
                        mLeftPnlCtrl.SelectedSymbol = PARAMETER_NOTSET_STR

                        mLeftPnlCtrl.SelectedSecurityType = objSecurity.SecurityType

                        mLeftPnlCtrl.SelectedRepoSymbol = pstrSymbol
                        mLeftPnlCtrl.SelectedSettlementType = objSecurity.SettlementType
                        mLeftPnlCtrl.SelectedRepoType = objSecurity.Transferable
                        mLeftPnlCtrl.SelectedRepoTenure = objSecurity.RepoTenure
                        mLeftPnlCtrl.SelectedMaturityDate = objSecurity.DisplayMaturityDate

                    Else
                        Dim objTemp As SecurityBase = objScript
                        If objTemp IsNot Nothing Then
                            pstrSeries = objTemp.Series
                        End If
                    End If
                End If
            Else

                If pstrExchangeId = 2 AndAlso pstrMarketId = 1 Then
                    Dim DepositoryReceipt As SecurityBase = objScript
                    If DepositoryReceipt IsNot Nothing Then
                        pstrSeries = DepositoryReceipt.Series
                        mLeftPnlCtrl.SelectedSeries = DepositoryReceipt.Series
                    End If
                End If
                If String.IsNullOrWhiteSpace(pstrExchangeId) = False AndAlso pstrExchangeId > 0 AndAlso String.IsNullOrWhiteSpace(pstrMarketId) = False AndAlso pstrMarketId > 1 AndAlso pstrMarketId <> 5 Then


                    ' Same precedence as in the CMBP variant: a GetTokenbaseArr character after
                    ' position 0, or a plain positive token, enables the contract lookup.
                    If pstrToken.LastIndexOfAny(GetTokenbaseArr) > 0 OrElse pstrToken.LastIndexOfAny(GetTokenbaseArr) < 0 AndAlso String.IsNullOrWhiteSpace(pstrToken) = False AndAlso pstrToken > 0 Then
                        Dim strToken() As String
                        If pstrToken.LastIndexOfAny(GetTokenbaseArr) > 0 Then
                            strToken = pstrToken.Split("|")
                        End If
                        Dim nToken As Integer
                        Dim objSecurity As ContractBase
                        ' A compound token's first "|" segment is looked up under EX_NSE_VALUE.
                        ' Otherwise the whole token is used with the caller's exchange.
                        If Not strToken Is Nothing AndAlso CLng(strToken.GetValue(0)) > 0 Then

                            nToken = CLng(strToken.GetValue(0))
                            objSecurity = gobjUtilityScript.GetScript(EX_NSE_VALUE, nToken, pstrMarketId)
                        Else
                            objSecurity = gobjUtilityScript.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                        End If
                        If objSecurity IsNot Nothing Then
                            mLeftPnlCtrl.SelectedDisplayExpiryDate = objSecurity.DisplayExpiryDate
                            mLeftPnlCtrl.SelectedOptionType = objSecurity.OptionType
                            If objSecurity.DisplayStrikePrice <> PARAMETER_DEFAULT_VALUE AndAlso objSecurity.DisplayStrikePrice <> PARAMETER_INITIAL_VALUE Then
                                mLeftPnlCtrl.SelectedDisplayStrikePrice = objSecurity.DisplayStrikePrice
                            End If
                        End If
                    End If
                End If
            End If

            mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = PARAMETER_NOTSET_STR
            End If
            mLeftPnlCtrl.SelectedAccount = pstrBackOfficeId
            ' A blank id falls back to the back-office account prefix when one is set. Otherwise
            ' the id is taken back from the panel.
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    mLeftPnlCtrl.SelectedAccount = BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = mLeftPnlCtrl.SelectedAccount
            End If

            chkMyPendingOrders.Checked = False
            chkMyExecutedOrders.Checked = False

            ' The repo and non-repo FindTrade calls differ only in the panel fields placed in the
            ' contract-detail positions.
            If pstrMarketId = MKT_REPO_VALUE Then
                FindTrade(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, mLeftPnlCtrl.SelectedRepoLongExpiryDate, Nothing, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR)
            Else
                FindTrade(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, mLeftPnlCtrl.SelectedLongExpiryDate, Nothing, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR)
            End If
            FindTrade(False, False, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, PARAMETER_NOTSET_STR, Nothing)
            If IsOwnFiltered = True Then
                Me.MyText = MYBOOK_CAPTION
            Else
                Me.MyText = TRADEBOOK_CAPTION
            End If
        Else
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
            CType(mLeftPnlCtrl, Control).Focus()
        End If

        ' The form is shown on both paths, and then it is re-registered in the open-form
        ' collections.
        Me.Visible = True

        If glstOpenForms IsNot Nothing Then
            If glstOpenForms.Contains(Me) Then
                glstOpenForms.Remove(Me)
            End If
            glstOpenForms.Add(Me)
        End If
        If 큕.Globals.ghtOpenForms IsNot Nothing Then
            If 큕.Globals.ghtOpenForms.Contains(Me.Name) Then
                큕.Globals.ghtOpenForms.Remove(Me.Name)
            End If
            큕.Globals.ghtOpenForms.Add(Me.Name, Me)
        End If
        ' Pending messages are processed so the form repaints before the method returns.
        Application.DoEvents()
    End Sub

End Class
