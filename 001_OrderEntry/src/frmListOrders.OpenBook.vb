' Opens the order book window and decides which orders pass its filters. OpenOrderList picks, from
' PrevFilter and IsOwnFiltered, between a full reopen through OpenOrderBook and a template reset
' followed by ListOrder, then sets the caption. OpenOrderBook turns the incoming IDs into
' selections on ucReadLM and looks up the contract for expiry, option type and strike. It then
' hands everything to SetListOrderFilter, shows the form, calls ListOrder and re-registers the
' form in the shared open-form collections. CheckFilterData tests one script against
' arrStrFilterValue, and ChecktoFilterDataforFilterChoice checks whether the ucReadLM selections
' are still at default or All values.
Option Strict Off
Option Explicit On
'-----------------------------------------------------------
'Maturity                            : Modification
'-----------------------------------------------------------
'Date:26-Dec-2014                   Call Put Option should be updated 
'Issue ID 150499
'Client Version: Exchange Version 2.2.0_001
'Server Version: Exchange Version 2.2.0_001
'Date:03-Feb-2021 Todays Order Screen Doesn't Display Requested Orders. Attached Here With
'Issue ID 1337919
'Client Version: Exchange Version 5.0.2_008
'Server Version: Exchange Version 3.0.9_001
'-----------------------------------------------------------
Imports System.Net.Sockets
Imports System.Web.Mail
Imports GUI
Imports System.Text.RegularExpressions
Imports Utilities
Imports LoginBackOfficeIdControl
Imports System.Text.Encoding
Imports System.Runtime.InteropServices
Imports Infrastructure
Imports AppCommon

Partial Public Class frmListOrders
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Filter values read by CheckFilterData by position: 0 exchange, 2 symbol, 3 expiry, 4 strike
    ''' or repo tenure, 5 segment, 6 market, 7 option type or settlement type, 8 series. It needs at
    ''' least nine elements. A shorter or unset array throws inside the Try, which logs the error
    ''' and makes CheckFilterData return False.
    ''' </summary>
    Private arrStrFilterValue() As String
    ''Added for Scrolling
    ''' <summary>
    ''' PrevFilter 1 without own filter, 2 with own filter, and any other PrevFilter value all
    ''' reopen the book through OpenOrderBook with default arguments. The two remaining pairings
    ''' only reset the template and relist.
    ''' </summary>
    Public Sub OpenOrderList(pobjEvents As KeyEventArgs)
        ' Logged before any branch, so every call leaves a log line whichever path is taken.
        Logger.WriteLog(GeneralClass.GetOrderListLogString)

        If PrevFilter = 1 AndAlso Not IsOwnFiltered Then
            Call OpenOrderBook(GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString)
        ElseIf PrevFilter = 1 AndAlso IsOwnFiltered Then
            ' InitTemplate runs before ListOrder so the relist uses the reset template. This
            ' ListOrder call passes True, True, True, while OpenOrderBook passes False, False,
            ' True.
            Me.InitTemplate(GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString)
            Call ListOrder(True, True, True, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, Nothing)

        ElseIf PrevFilter = 2 AndAlso IsOwnFiltered Then
            Call OpenOrderBook(GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString)

        ElseIf PrevFilter = 2 AndAlso Not IsOwnFiltered Then
            ' Same reset-and-relist as the PrevFilter 1 own-filtered case, here for PrevFilter 2
            ' without own filter.
            Me.InitTemplate(GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString)
            Call ListOrder(True, True, True, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, Nothing)

        Else

            Call OpenOrderBook(GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken, GeneralClass.GetDefaultToken,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString,
                               GeneralClass.GetDefaultSeriesString)
        End If


        ' The caption depends only on IsOwnFiltered, not on which PrevFilter branch ran above.
        If IsOwnFiltered Then
            MyText = Constants.General.OrderWindowString
        Else
            MyText = Constants.General.TradeWindowString
        End If
    End Sub
    ''' <summary>
    ''' IDs arrive as strings, and a value equal to GeneralClass.GetDefaultToken means "all". The
    ''' optional dates default to Nothing, which for a Date is Date.MinValue, so omitted times still
    ''' format to a string below.
    ''' </summary>
    Public Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String,
                       ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String,
                       ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String,
                       ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String,
                       ByVal pstrStatus As String, Optional ByVal pobjStartTime As Date = Nothing, Optional ByVal pobjEndTime As Date = Nothing)


        Dim lstrStartTime As String
        Dim lstrEndTime As String
        ' Only a form that is already visible is raised and activated here. A hidden form is made
        ' visible later, just before ListOrder.
        If Me.Visible Then
            Me.Opacity = 100
            Me.BringToFront()
            Me.Activate()
            Me.DoubleBuffered = True
        End If
        ' When IsSmarketNseEBSX is set, exchange, token, market and segment become the default
        ' token, and symbol and series become the default series string. The exchange, market and
        ' segment checks below then take their All branches.
        If GeneralClass.IsSmarketNseEBSX Then
            pstrExchangeId = GeneralClass.GetDefaultToken
            pstrToken = GeneralClass.GetDefaultToken
            pstrMarketId = GeneralClass.GetDefaultToken
            pstrSymbol = GeneralClass.GetDefaultSeriesString
            pstrSeries = GeneralClass.GetDefaultSeriesString
            pstrSegmentId = GeneralClass.GetDefaultToken
        End If

        ''Added for auto populate based on select row on eoe,combined orderviewer
        SetSymbol = pstrSymbol
        ' Set after the IsSmarketNseEBSX override, so in that mode SetSymbol and SetSeries hold
        ' the defaults rather than the caller's values.
        SetSeries = pstrSeries
        ''Until here

        If pstrExchangeId = GeneralClass.GetDefaultToken Then
            ' The default token is shown as the All string. Any other ID is converted through
            ' objUtilityEMS, as are market and segment below.
            ucReadLM.selectedExchange = GeneralClass.GetAllString
        Else
            ucReadLM.selectedExchange = GeneralClass.objUtilityEMS.GetExchangeString(pstrExchangeId) ''Only Exchange Code
        End If
        If pstrMarketId = GeneralClass.GetDefaultToken Then
            ucReadLM.selectedMarket = GeneralClass.GetAllString
        Else : ucReadLM.selectedMarket = GeneralClass.objUtilityEMS.GetMarketString(pstrMarketId)
        End If
        If pstrSegmentId = GeneralClass.GetDefaultToken Then
            ucReadLM.selectedSegment = GeneralClass.GetAllString
        Else
            ucReadLM.selectedSegment = GeneralClass.objUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ' Expiry, strike and option type are reset before the contract lookup. Values from a
        ' previous contract therefore do not remain when the lookup is skipped or returns Nothing.
        ucReadLM.SelectedSymbol = pstrSymbol
        ucReadLM.SelectedDisplayExpiryDate = GeneralClass.GetDefaultSeriesString
        ucReadLM.SelectedDisplayStrikePrice = GeneralClass.GetDefaultSeriesString
        ucReadLM.SelectedOptionType = GeneralClass.GetDefaultSeriesString
        ' Repo branch: it needs numeric exchange and token above zero. CDbl raises on a
        ' non-numeric string, and this method has no handler, so such an error reaches the caller.
        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrToken) > 0 Then
                Dim lobjRepoContract As Utilities.BSEREPOContract = GeneralClass.objContracts.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                If lobjRepoContract IsNot Nothing Then
                    ' For repo contracts the symbol moves into SelectedRepoSymbol and the plain
                    ' symbol selection is cleared. The contract's repo fields then fill the
                    ' control.
                    ucReadLM.SelectedSymbol = GeneralClass.GetDefaultSeriesString
                    ucReadLM.SelectedSecurityType = lobjRepoContract.SecurityType
                    ucReadLM.SelectedRepoSymbol = pstrSymbol
                    ucReadLM.SelectedSettlementType = lobjRepoContract.SettlementType
                    ucReadLM.SelectedRepoType = lobjRepoContract.Transferable
                    ucReadLM.SelectedRepoTenure = lobjRepoContract.RepoTenure
                    ucReadLM.SelectedMaturityDate = lobjRepoContract.DisplayMaturityDate
                End If
            End If
        Else

            ' Non-repo lookup runs only for exchange > 0, market > 1 and token > 0. Otherwise
            ' expiry, strike and option type keep the defaults set above.
            If CDbl(pstrExchangeId) > 0 AndAlso CDbl(pstrMarketId) > 1 AndAlso CDbl(pstrToken) > 0 Then
                Dim lobjScript As Utilities.ContractBase
                ' The token range picks the market argument for GetScript. Tokens 50,000,001 to
                ' 70,000,000 use 200, so 65,000,000 and 70,000,000 both go to 200. Tokens above
                ' that use 400, so 70,000,001 goes to 400. Every other token uses pstrMarketId.
                If CDbl(pstrToken) > 50000000 AndAlso CDbl(pstrToken) <= 70000000 Then
                    lobjScript = GeneralClass.objContracts.GetScript(pstrExchangeId, pstrToken, 200)
                ElseIf CDbl(pstrToken) > 70000000 Then  ''For ZALVITRO Strategy contract opening EQOpen,Buyin and so with token start at 100M
                    lobjScript = GeneralClass.objContracts.GetScript(pstrExchangeId, pstrToken, 400)
                Else
                    lobjScript = GeneralClass.objContracts.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
                End If

                If lobjScript IsNot Nothing Then
                    ucReadLM.SelectedDisplayExpiryDate = lobjScript.DisplayExpiryDate
                    ucReadLM.SelectedOptionType = lobjScript.OptionType
                    ' The empty If branch leaves the strike at the default series string set
                    ' earlier whenever the contract strike equals the default or minimum strike
                    ' value.
                    If lobjScript.DisplayStrikePrice = CDbl(GeneralClass.GetDefaultStrikeString) OrElse lobjScript.DisplayStrikePrice = CDbl(GeneralClass.GetMinStrikeString) Then
                        '-----------------------------------------------------------
                        'Maturity                            : Modification
                        '-----------------------------------------------------------
                        'Date:26-Dec-2014                   Call Put Option should be updated 
                        'Issue ID 150499
                        'Client Version: Exchange Version 2.2.0_001
                        'Server Version: Exchange Version 2.2.0_001
                        'Start of code
                        'this is to prevent "0" to display in strike
                    Else
                        ' Only a strike that is neither the default nor the minimum reaches the
                        ' control.
                        ucReadLM.SelectedDisplayStrikePrice = lobjScript.DisplayStrikePrice
                        'End of code
                    End If
                End If
            End If
        End If


        ucReadLM.LoginDetails = GeneralClass.LoginDetails
        ' A Nothing or blank account is replaced with the default series string, so the Trim calls
        ' below never run on Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = GeneralClass.GetDefaultSeriesString
        End If
        ucReadLM.SelectedAccount = pstrBackOfficeId
        ' If the account is still blank after trimming, the AccountPrefix, when non-blank, is
        ' shown in the control, but pstrBackOfficeId itself stays blank. Otherwise
        ' pstrBackOfficeId is read back from the control, so the filter uses whatever value the
        ' control holds.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                ucReadLM.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ucReadLM.SelectedAccount
        End If
        ' Both times are formatted with GetDateFilter, including the Date.MinValue that an omitted
        ' argument produces.
        lstrStartTime = pobjStartTime.ToString(GetDateFilter)
        lstrEndTime = pobjEndTime.ToString(GetDateFilter)

        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            ' For repo, the series, instrument, expiry, strike and option slots carry security
            ' type, repo type, maturity date, repo tenure and settlement type, plus the repo long
            ' expiry date.
            SetListOrderFilter(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, ucReadLM.SelectedSecurityType, ucReadLM.SelectedRepoType, ucReadLM.SelectedMaturityDate, ucReadLM.SelectedRepoTenure, ucReadLM.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ucReadLM.SelectedRepoLongExpiryDate, Nothing, lstrStartTime, lstrEndTime)
        Else
            ' Non-repo passes the control's SelectedStrikePrice, not the display strike set above,
            ' along with the display expiry, option type and long expiry date.
            SetListOrderFilter(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ucReadLM.SelectedDisplayExpiryDate, ucReadLM.SelectedStrikePrice, ucReadLM.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ucReadLM.SelectedLongExpiryDate, Nothing, lstrStartTime, lstrEndTime)
        End If

        '' To get the total clients based on eod version and live version.
        If chkAccountHolder.Checked = True Then
            ' When chkAccountHolder is checked, a second call follows. It always uses the non-repo
            ' field set, puts GetDefaultSeriesString where the start time went, and passes no end
            ' time.
            SetListOrderFilter(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, ucReadLM.SelectedDisplayExpiryDate, ucReadLM.SelectedStrikePrice, ucReadLM.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, ucReadLM.SelectedLongExpiryDate, Nothing, GeneralClass.GetDefaultSeriesString)
        End If
        ' The form is made visible and invalidated before ListOrder, so a form opened hidden shows
        ' when the list fills.
        Me.Visible = True
        Me.Invalidate()
        Call ListOrder(False, False, True, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, GeneralClass.GetDefaultSeriesString, Nothing)

        ' Removing before adding moves the form to the end of objOpenForms and keeps exactly one
        ' entry for it.
        If GeneralClass.objOpenForms IsNot Nothing Then
            If GeneralClass.objOpenForms.Contains(Me) Then GeneralClass.objOpenForms.Remove(Me)
            GeneralClass.objOpenForms.Add(Me)
        End If
        ' objOpenDtables is keyed by the form name. Removing an existing key first lets Add
        ' succeed when the same form is opened again.
        If GeneralClass.objOpenDtables IsNot Nothing Then
            If GeneralClass.objOpenDtables.Contains(Me.Name) Then GeneralClass.objOpenDtables.Remove(Me.Name)
            GeneralClass.objOpenDtables.Add(Me.Name, Me)
        End If
    End Sub

    ''' <summary>
    ''' e selects the check. When e is neither the default token nor the default series string, only
    ''' buy/sell and day are tested. Otherwise eight selections are tested. The optional default is
    ''' "0".
    ''' </summary>
    Private Function ChecktoFilterDataforFilterChoice(Optional e As String = "0") As Boolean
        ' For example, with e set to a specific value and SelectedBuySell holding a specific side,
        ' the result is False. With both buy/sell and day at default or All, it is True.
        If e <> GeneralClass.GetDefaultToken AndAlso e <> GeneralClass.GetDefaultSeriesString Then
            If Not (ucReadLM.SelectedBuySell = GeneralClass.GetDefaultToken OrElse ucReadLM.SelectedBuySell = GeneralClass.GetAllString) OrElse
                     (ucReadLM.SelectDay <> GeneralClass.GetDefaultSeriesString AndAlso ucReadLM.SelectDay <> GeneralClass.GetAllString) Then
                Return False
            End If
            Return True
        Else
            ' True only when instrument, series, symbol, expiry, strike, option type, buy/sell and
            ' day are all at default or All. A single specific value, such as a chosen symbol,
            ' returns False.
            If Not ((ucReadLM.SelectedInstrumentName = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedInstrumentName = GeneralClass.GetAllString) AndAlso
                (ucReadLM.SelectedSeries = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedSeries = GeneralClass.GetAllString) AndAlso
            (ucReadLM.SelectedSymbol = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedSymbol = GeneralClass.GetAllString) AndAlso
            (ucReadLM.SelectedDisplayExpiryDate = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedDisplayExpiryDate = GeneralClass.GetAllString) AndAlso
            (ucReadLM.SelectedStrikePrice = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedStrikePrice = GeneralClass.GetAllString) AndAlso
            (ucReadLM.SelectedOptionType = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectedOptionType = GeneralClass.GetAllString) AndAlso
                   (ucReadLM.SelectedBuySell = GeneralClass.GetDefaultToken OrElse ucReadLM.SelectedBuySell = GeneralClass.GetAllString) AndAlso
                      (ucReadLM.SelectDay = GeneralClass.GetDefaultSeriesString OrElse ucReadLM.SelectDay = GeneralClass.GetAllString)) Then

                Return False
            End If
            Return True
        End If

    End Function

    ''' <summary>
    ''' The result is the lblnExitLoop flag. Two If chains run one after the other, and each branch
    ''' can only set the flag to True, never back to False. So the result is True if any branch in
    ''' either chain fires.
    ''' </summary>
    Private Function CheckFilterData(ByRef pobjScript As IScript) As Boolean
        Dim lblnExitLoop As Boolean = False
        Dim lstrInstrument As String = GeneralClass.GetDefaultSeriesString
        Dim lstrMarket As String = GeneralClass.GetDefaultSeriesString
        Dim lstrSeries As String = GeneralClass.GetDefaultSeriesString

        If pobjScript IsNot Nothing Then
            ' lstrInstrument holds the exchange string of the script and lstrMarket its market
            ' string. Both stay at the default series string when pobjScript is Nothing.
            lstrInstrument = GeneralClass.objUtilityEMS.GetExchangeString(CStr(pobjScript.ExchangeId)) ''For E and NSE segment .
            lstrMarket = GeneralClass.objUtilityEMS.GetMarketString(CStr(pobjScript.MarketId))

            ' Series is read only for EX_NSE equity scripts. This CType runs before the Try, so a
            ' script that is not a SecurityBase raises to the caller.
            If lstrInstrument = Constants.General.EX_NSE AndAlso lstrMarket = Constants.General.MKT_EQUITY Then
                Dim lobjSeries As SecurityBase = CType(pobjScript, SecurityBase)
                If lobjSeries IsNot Nothing Then
                    lstrSeries = lobjSeries.Series
                End If
            End If
        End If
        Try
            ' First chain: exchange, market and symbol filters are all blank or whitespace.
            ' String.IsNullOrWhiteSpace also accepts Nothing here.
            If (String.IsNullOrWhiteSpace(arrStrFilterValue(0))) AndAlso (String.IsNullOrWhiteSpace(arrStrFilterValue(6))) AndAlso (String.IsNullOrWhiteSpace(arrStrFilterValue(2))) Then
                lblnExitLoop = True

                '' to compare - "All Exchange" == "All Exchange" Any One
            ElseIf UCase(arrStrFilterValue(0)) = GeneralClass.GetAllString AndAlso
        UCase(arrStrFilterValue(6)) = GeneralClass.GetAllString AndAlso
         arrStrFilterValue(2).Trim.Length = 0 AndAlso Not pobjScript Is Nothing Then
                ' Reached when exchange and market filters both read All after UCase, the symbol
                ' filter is blank and a script is present.
                lblnExitLoop = True
                'not case sensitive and not matching symbol including exchange, 
            ElseIf arrStrFilterValue(0) IsNot Nothing AndAlso arrStrFilterValue(0).Trim.Length > 0 AndAlso
        UCase(arrStrFilterValue(0)) <> GeneralClass.GetAllString AndAlso
                lstrInstrument <> arrStrFilterValue(0).Trim.ToUpper Then
                ' Exchange filter set, not All, and different from the script's exchange string
                ' after trimming and upper-casing.
                lblnExitLoop = True
                'not case sensitive and match symbol with/out exchange,
                'For Commodities symbol is unique irrespective of series
            ElseIf arrStrFilterValue(2) IsNot Nothing AndAlso arrStrFilterValue(2).Trim.Length > 0 AndAlso Not pobjScript Is Nothing Then
                ' Commodity scripts need an exact, case-insensitive symbol match, whatever the
                ' series.
                If pobjScript.MarketId = Constants.General.MKT_COMMODITIES_VALUE Then
                    If pobjScript.Symbol.Trim.ToUpper <> arrStrFilterValue(2).Trim.ToUpper Then
                        lblnExitLoop = True
                    End If
                Else
                    'If NOT equity market AND IsSpreadContract is FALSE 
                    If pobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso pobjScript.MarketId <> Constants.General.MKT_EGR_VALUE AndAlso
                        Not CType(pobjScript, ContractBase).IsSpreadContract Then
                        ' Markets above equity, other than EGR, that are not spread contracts need
                        ' an exact symbol match.
                        If pobjScript.Symbol.Trim.ToUpper <> arrStrFilterValue(2).Trim.ToUpper Then
                            lblnExitLoop = True
                        End If
                    ElseIf pobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso pobjScript.MarketId <> Constants.General.MKT_EGR_VALUE AndAlso
                            (CType(pobjScript, ContractBase).IsSpreadContract) AndAlso
                            pobjScript.Name.Trim.ToUpper <> arrStrFilterValue(2).Trim.ToUpper Then
                        ' Spread contracts are compared by Name rather than Symbol.
                        lblnExitLoop = True
                    ElseIf (pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE OrElse pobjScript.MarketId = Constants.General.MKT_EGR_VALUE) AndAlso
                            pobjScript.Symbol.Trim.ToUpper <> arrStrFilterValue(2).Trim.ToUpper() Then
                        ' Equity and EGR scripts need an exact, case-insensitive symbol match.
                        lblnExitLoop = True
                    Else
                        ' Reached when no earlier branch fired, for example markets below the
                        ' equity value, or equity and spread scripts that already matched. Here
                        ' the symbol only has to contain the filter: filter "abc" keeps symbol
                        ' "XABCY".
                        If Not (pobjScript.Symbol.Trim.ToUpper().IndexOf(arrStrFilterValue(2).Trim.ToUpper()) <> -1) Then
                            lblnExitLoop = True
                        End If
                    End If
                End If
            End If
            'Added for E and NSE markets text to Instruments
            If arrStrFilterValue(2) IsNot Nothing AndAlso arrStrFilterValue(2).Trim().Length = 0 AndAlso Not pobjScript Is Nothing AndAlso Not pobjScript.Symbol.Trim.Length = 0 Then
                ' Second chain, evaluated whatever the first decided. A blank symbol filter
                ' together with a script that has a non-blank symbol sets the flag.
                lblnExitLoop = True
                'not case sensitive and Not matching series with exchange
            ElseIf arrStrFilterValue(6) IsNot Nothing AndAlso arrStrFilterValue(6).Trim.Length > 0 AndAlso
        UCase(arrStrFilterValue(6)) <> GeneralClass.GetAllString AndAlso
        lstrMarket.Trim.ToUpper <> arrStrFilterValue(6).Trim.ToUpper Then
                ' Market filter set, not All, and different from the script's market string.
                lblnExitLoop = True
                'if market equity AND instrument selected is NSE EQ/Spread AND series doesnot match
            ElseIf arrStrFilterValue(8) IsNot Nothing AndAlso Not pobjScript Is Nothing AndAlso
                pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE AndAlso lstrInstrument = Constants.General.EX_NSE AndAlso
                lstrSeries.Trim <> arrStrFilterValue(8).Trim Then
                ' Series is compared for EX_NSE equity scripts without a blank check on the
                ' filter. A blank series filter therefore sets the flag for any script with a
                ' non-blank series.
                lblnExitLoop = True
            ElseIf Not pobjScript Is Nothing AndAlso pobjScript.MarketId > Constants.General.MKT_EQUITY_VALUE AndAlso
                 Not pobjScript.MarketId = Constants.General.MKT_EGR_VALUE Then
                ' Markets above equity, other than EGR, get field-level checks. These are separate
                ' Ifs, so every check runs and any one of them can set the flag.
                If pobjScript.MarketId = Constants.General.MKT_REPO_VALUE Then
                    Dim objRepoContract As Utilities.BSEREPOContract = CType(pobjScript, Utilities.BSEREPOContract)
                    ' Expiry is compared as display text, trimmed and case-insensitive, and only
                    ' when the expiry filter is non-blank.
                    If arrStrFilterValue(3) IsNot Nothing AndAlso arrStrFilterValue(3).Trim.Length > 0 AndAlso objRepoContract.DisplayExpiryDate.Trim.ToUpper <> arrStrFilterValue(3).Trim.ToUpper Then
                        lblnExitLoop = True
                    End If
                    ' The segment comes from the instrument name through
                    ' GetSegmentIDBasedonInstrument and is then turned into its display string for
                    ' comparison.
                    If arrStrFilterValue(5) IsNot Nothing AndAlso arrStrFilterValue(5).Trim.Length > 0 AndAlso
                      UCase(arrStrFilterValue(5)) <> GeneralClass.GetAllString AndAlso
                      GeneralClass.objUtilityEMS.GetSegmentString(CStr(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objRepoContract.InstrumentName, GeneralClass.GetContractGroupString, CStr(pobjScript.ExchangeId)))).ToString.Trim.ToUpper <> arrStrFilterValue(5).Trim.ToUpper Then
                        lblnExitLoop = True
                    End If

                    'Begin--- REPO Field Buyin

                    If arrStrFilterValue(4) IsNot Nothing AndAlso arrStrFilterValue(4).Trim.Length > 0 AndAlso IsNumeric(arrStrFilterValue(4)) Then
                        ' IsNumeric guards CDec. With Option Strict Off, the tenure string is
                        ' compared numerically with the decimal, so filter "7.0" matches tenure 7.
                        If Not objRepoContract.RepoTenure.ToString.Trim.ToUpper = CDec(arrStrFilterValue(4).Trim.ToUpper) Then
                            lblnExitLoop = True
                        End If
                    End If

                    If arrStrFilterValue(7) IsNot Nothing AndAlso arrStrFilterValue(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objRepoContract.SettlementType) Then
                        ' Only the first character of SettlementType matters: the filter must
                        ' start with it.
                        If Not (arrStrFilterValue(7).Trim.StartsWith(objRepoContract.SettlementType.ToCharArray()(0))) Then
                            lblnExitLoop = True
                        End If
                    End If
                    'End---
                Else
                    ' Non-repo contracts get the same checks, using DisplayStrikePrice and
                    ' OptionType in place of tenure and settlement.
                    Dim lobjScript As ContractBase = CType(pobjScript, ContractBase)
                    If arrStrFilterValue(3) IsNot Nothing AndAlso arrStrFilterValue(3).Trim.Length > 0 AndAlso lobjScript.DisplayExpiryDate.Trim.ToUpper <> arrStrFilterValue(3).Trim.ToUpper Then
                        lblnExitLoop = True
                    End If
                    If arrStrFilterValue(5) IsNot Nothing AndAlso arrStrFilterValue(5).Trim.Length > 0 AndAlso
                        UCase(arrStrFilterValue(5)) <> GeneralClass.GetAllString AndAlso
                        GeneralClass.objUtilityEMS.GetSegmentString(CStr(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(lobjScript.InstrumentName, GeneralClass.GetContractGroupString, CStr(lobjScript.ExchangeId)))).ToString.Trim.ToUpper <> arrStrFilterValue(5).Trim.ToUpper Then
                        lblnExitLoop = True
                    End If
                    If arrStrFilterValue(4) IsNot Nothing AndAlso arrStrFilterValue(4).Trim.Length > 0 AndAlso IsNumeric(arrStrFilterValue(4)) Then
                        ' Compared numerically, as for tenure: filter "100" matches a display
                        ' strike of 100.0.
                        If Not lobjScript.DisplayStrikePrice.ToString.Trim.ToUpper = CDec(arrStrFilterValue(4).Trim.ToUpper) Then
                            lblnExitLoop = True
                        End If
                    End If
                    If arrStrFilterValue(7) IsNot Nothing AndAlso arrStrFilterValue(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(lobjScript.OptionType) Then
                        ' The filter must start with the first character of OptionType, so filter
                        ' "C" matches option type "CE".
                        If Not (arrStrFilterValue(7).Trim.StartsWith(lobjScript.OptionType.ToCharArray()(0))) Then
                            lblnExitLoop = True
                        End If
                    End If
                End If
            End If
            ' Exit Function keeps the False assignment after the Try from overwriting this result.
            CheckFilterData = lblnExitLoop
            Exit Function
        Catch ex As Exception
            ' After logging, control falls through to return False, so a script that raised an
            ' error during filtering counts as passing.
            Logger.WriteLog(GeneralClass.GetFilterErrorString & ex.Message)
        End Try
        CheckFilterData = False
    End Function

End Class
