' Opens and refreshes a trade book view inside the trade list form. OpenTradeBook takes an
' instrument and account selection from a caller, copies it into the left filter panel and looks
' up contract details for the expiry, strike and repo fields. It then hands everything to
' LoadBook, which fills two form-level string arrays: mstrHistoryArguments describes the chosen
' filter, and mstrArguments holds the positional filter arguments for the book. ApplySearchFilter
' rebuilds those arrays from the panel's current state, and AssignOrderByColumn applies the
' own-user column filter and the default sort to lstOrders. OpenTradeBook runs LoadBook before
' FindTrade, and the date pickers are checked only around that sequence.
Imports System.Runtime.InteropServices
Imports System.Web
Imports Constants
Imports FasTradeListview
Imports ZALRORO
Imports fn = a.fn
Imports Utilities
Imports GUI
Imports Infrastructure

Partial Public Class frmListTrades
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Win32 SendMessageW import with 32-bit wParam and lParam values and an Int32 result.
    ''' </summary>
    <DllImport("user32.dll")> _
    Private Shared Function SendMessageW( _
    ByVal p0 As System.IntPtr, ByVal p1 As UInteger, _
    ByVal p2 As Int32, ByVal p3 As Int32) As Int32
    End Function

#Region " Private Member Variables "
    ''' <summary>
    ''' Positional filter arguments, 23 slots (indexes 0 to 22); LoadBook clears every slot before
    ''' refilling it, so nothing carries over between loads.
    ''' </summary>
    Private mstrArguments(22) As String
    ''' <summary>
    ''' Nine slots (0 to 8) that describe the current selection as display text; in the repo branch
    ''' LoadBook writes only slots 0 to 7, so slot 8 keeps its previous value.
    ''' </summary>
    Private mstrHistoryArguments(8) As String
    ''' <summary>
    ''' When True, LoadBook blanks mstrArguments(7) instead of writing the user id, then resets this
    ''' flag to False, so it affects one load only.
    ''' </summary>
    Private mblnIsCheckedForTrader As Boolean
    ''' <summary>
    ''' Column index that AssignOrderByColumn filters to the logged-in user's login id.
    ''' </summary>
    Private mintOrderByColumn As Short
    ''' <summary>
    ''' Column index that AssignOrderByColumn sorts descending, despite the name.
    ''' </summary>
    Private mintOrderSortStyle As Short
    ''' <summary>
    ''' One-shot flag: the first exception in AssignOrderByColumn sets it, and nothing shown clears
    ''' it, so later failures are neither logged nor saved.
    ''' </summary>
    Dim _blnErrorCheck As Boolean
#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Every id parameter arrives as a string; "-1" as exchange, market or segment id means no
    ''' selection and puts an empty string in the panel.
    ''' </summary>
    Public Overloads Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pobjStartTime As Date, ByVal pobjEndTime As Date)
        txtOrderId.Text = fn.EMPTY_STRING
        cmbExchange.SelectedIndex = 0

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        If pstrExchangeId = fn.NEGATIVE_ONE_STRING Then
            mLeftPnlCtrl.SelectedExchange = fn.EMPTY_STRING
        Else
            mLeftPnlCtrl.SelectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = fn.NEGATIVE_ONE_STRING Then
            mLeftPnlCtrl.SelectedMarket = fn.EMPTY_STRING
        Else
            mLeftPnlCtrl.SelectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If


        If pstrSegmentId = fn.NEGATIVE_ONE_STRING Then
            mLeftPnlCtrl.SelectedSegment = fn.EMPTY_STRING
        Else
            mLeftPnlCtrl.SelectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        mLeftPnlCtrl.SelectedSymbol = pstrSymbol
        mLeftPnlCtrl.SelectedDisplayExpiryDate = fn.EMPTY_STRING
        mLeftPnlCtrl.SelectedDisplayStrikePrice = fn.EMPTY_STRING
        mLeftPnlCtrl.SelectedOptionType = fn.EMPTY_STRING

        ' Repo contracts come from the script cache as BSEREPOContract and fill the repo-specific
        ' panel fields instead of expiry, strike and option type.
        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            ' The string is compared with a number, so VB converts it to Double; a non-numeric
            ' exchange id or token throws here.
            If pstrExchangeId > 0 AndAlso pstrToken > 0 Then
                Dim objBSEREPOContractBase As BSEREPOContract = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), BSEREPOContract)


                If Not objBSEREPOContractBase Is Nothing Then
                    mLeftPnlCtrl.SelectedSymbol = fn.EMPTY_STRING
                    mLeftPnlCtrl.SelectedSecurityType = objBSEREPOContractBase.SecurityType

                    mLeftPnlCtrl.SelectedRepoSymbol = pstrSymbol

                    mLeftPnlCtrl.SelectedSettlementType = objBSEREPOContractBase.SettlementType
                    mLeftPnlCtrl.SelectedRepoType = objBSEREPOContractBase.Transferable
                    mLeftPnlCtrl.SelectedRepoTenure = objBSEREPOContractBase.RepoTenure
                    mLeftPnlCtrl.SelectedMaturityDate = objBSEREPOContractBase.DisplayMaturityDate
                End If

            End If
        Else
            If Not pstrExchangeId = fn.EMPTY_STRING AndAlso Not pstrMarketId = fn.EMPTY_STRING Then
                ' Market ids 0 and 1 are excluded, so no contract lookup happens for them and
                ' expiry, strike and option type stay blank.
                If pstrExchangeId > 0 AndAlso pstrMarketId > 1 AndAlso pstrToken > 0 Then
                    Dim objCB As ContractBase
                    ' The token range overrides the market id passed to GetScript. For example,
                    ' token 60000000 looks up market 200, token 80000000 looks up market 400, and
                    ' token 123 uses pstrMarketId itself.
                    If pstrToken > 50000000 AndAlso pstrToken <= 70000000 Then
                        objCB = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 200), ContractBase)
                    ElseIf pstrToken > 70000000 Then
                        objCB = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), 400), ContractBase)
                    Else
                        objCB = CType(gobjUtilityScript.GetScript(CInt(pstrExchangeId), CLng(pstrToken), CInt(pstrMarketId)), ContractBase)
                    End If

                    If Not objCB Is Nothing Then
                        mLeftPnlCtrl.SelectedDisplayExpiryDate = objCB.DisplayExpiryDate
                        mLeftPnlCtrl.SelectedOptionType = objCB.OptionType

                        ' Strike price is copied only when the contract has one, so the blank set
                        ' earlier remains for contracts without a strike.
                        If Not objCB.DisplayStrikePrice = fn.NULL_STRING AndAlso Not objCB.DisplayStrikePrice = fn.EMPTY_STRING Then
                            mLeftPnlCtrl.SelectedDisplayStrikePrice = CStr(objCB.DisplayStrikePrice)
                        End If
                    End If
                End If
            End If
        End If

        mLeftPnlCtrl.LoginDetails = gobjUtilityLoginDetails

        ' Normalises Nothing or whitespace to the empty-string constant, so the Trim calls below
        ' cannot fail on Nothing.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = fn.EMPTY_STRING
        End If

        mLeftPnlCtrl.SelectedAccount = pstrBackOfficeId

        ' With no account given, the login's account prefix is preselected if it has one.
        ' Otherwise the value is read back from the panel, so LoadBook receives whatever the panel
        ' holds after the assignment.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                mLeftPnlCtrl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = mLeftPnlCtrl.SelectedAccount
        End If

        ' The pickers are checked only while the book loads and FindTrade runs; the last two
        ' statements uncheck them, so later ApplySearchFilter calls send empty times unless the
        ' user checks them.
        dtpToDateTime.Checked = True
        dtpToDateTime.Value = pobjEndTime

        dtpFromDateTime.Checked = True
        dtpFromDateTime.Value = pobjStartTime

        ' In the repo call, the security type, repo type, maturity date, tenure and settlement
        ' type go into the parameter slots that normally carry series, instrument, expiry, strike
        ' and option type.
        If pstrMarketId = Constants.General.MKT_REPO_VALUE Then
            LoadBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, mLeftPnlCtrl.SelectedRepoLongExpiryDate, Nothing, fn.EMPTY_STRING, pobjStartTime.ToString, pobjEndTime.ToString)
        Else
            LoadBook(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, mLeftPnlCtrl.SelectedLongExpiryDate, Nothing, fn.EMPTY_STRING, pobjStartTime.ToString, pobjEndTime.ToString)
        End If
        Me.Visible = True
        'Add in tile dictionary
        If glstOpenForms Is Nothing = False Then
            ' Removing before adding keeps a single entry for this form and moves it to the end of
            ' the list.
            If glstOpenForms.Contains(Me) = True Then
                glstOpenForms.Remove(Me)
            End If
            glstOpenForms.Add(Me)
        End If

        ' The map is keyed by the form's Name; removing any existing entry under that name first
        ' lets the Add replace it.
        If 큕.Globals.ghtOpenForms Is Nothing = False Then
            If 큕.Globals.ghtOpenForms.Contains(Me.Name) = True Then
                큕.Globals.ghtOpenForms.Remove(Me.Name)
            End If
            큕.Globals.ghtOpenForms.Add(Me.Name, Me)
        End If
        ' Lets pending window messages, including painting of the now visible form, be handled
        ' before FindTrade starts.
        Application.DoEvents()
        FindTrade(False, False, fn.EMPTY_STRING, fn.EMPTY_STRING, fn.EMPTY_STRING, fn.EMPTY_STRING, fn.EMPTY_STRING, Nothing)

        dtpToDateTime.Checked = False

        dtpFromDateTime.Checked = False
    End Sub

#End Region

#Region " Private Methods "

#Region " For Setting Parameters "

    ''' <summary>
    ''' Picks one of four LoadBook calls. Repo and non-repo markets differ in which panel fields
    ''' fill the instrument slots. With search text, the passed account, exchange, token and
    ''' square-off value are used with the trimmed text; without it, the panel's account and
    ''' exchange are used and txtOrderId.Text goes into the square-off slot.
    ''' </summary>
    Private Sub ApplySearchFilter(Optional ByVal pstrSearchText As String = "", Optional ByVal pstrAccount As String = "", Optional ByVal pstrExchange As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrSquareOff As String = "")
        If mLeftPnlCtrl.SelectedMarketId = Constants.General.MKT_REPO_VALUE Then
            If pstrSearchText.Length > 0 Then
                LoadBook(pstrAccount, pstrExchange, mLeftPnlCtrl.SelectedMarketId, fn.EMPTY_STRING, pstrToken, mLeftPnlCtrl.SelectedRepoSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, mLeftPnlCtrl.SelectedGroup, mStrBookType(cmbExchange.SelectedIndex, 0), mLeftPnlCtrl.SelectedAggregate, Nothing, mLeftPnlCtrl.SelectedRepoLongExpiryDate, pstrSquareOff, pstrSearchText.Trim, IIf(dtpFromDateTime.Checked, dtpFromDateTime.Value.ToLongTimeString, fn.EMPTY_STRING), IIf(dtpToDateTime.Checked, dtpToDateTime.Value.ToLongTimeString, fn.EMPTY_STRING))
            Else
                LoadBook(mLeftPnlCtrl.SelectedAccount, mLeftPnlCtrl.SelectedExchangeId, mLeftPnlCtrl.SelectedMarketId, fn.EMPTY_STRING, fn.EMPTY_STRING, mLeftPnlCtrl.SelectedRepoSymbol, mLeftPnlCtrl.SelectedSecurityType, mLeftPnlCtrl.SelectedRepoType, mLeftPnlCtrl.SelectedMaturityDate, mLeftPnlCtrl.SelectedRepoTenure, mLeftPnlCtrl.SelectedSettlementType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, mLeftPnlCtrl.SelectedGroup, mStrBookType(cmbExchange.SelectedIndex, 0), mLeftPnlCtrl.SelectedAggregate, Nothing, mLeftPnlCtrl.SelectedRepoLongExpiryDate, txtOrderId.Text, fn.EMPTY_STRING, IIf(dtpFromDateTime.Checked, dtpFromDateTime.Value.ToLongTimeString, fn.EMPTY_STRING), IIf(dtpToDateTime.Checked, dtpToDateTime.Value.ToLongTimeString, fn.EMPTY_STRING))
            End If
        Else
            If pstrSearchText.Length > 0 Then
                LoadBook(pstrAccount.Trim, pstrExchange.Trim, mLeftPnlCtrl.SelectedMarketId, mLeftPnlCtrl.SelectedSegmentId, pstrToken, mLeftPnlCtrl.SelectedSymbol, mLeftPnlCtrl.SelectedSeries, mLeftPnlCtrl.SelectedInstrumentName, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, mLeftPnlCtrl.SelectedGroup, mStrBookType(cmbExchange.SelectedIndex, 0), mLeftPnlCtrl.SelectedAggregate, Nothing, mLeftPnlCtrl.SelectedLongExpiryDate, pstrSquareOff, pstrSearchText.Trim, IIf(dtpFromDateTime.Checked, dtpFromDateTime.Value.ToLongTimeString, fn.EMPTY_STRING), IIf(dtpToDateTime.Checked, dtpToDateTime.Value.ToLongTimeString, fn.EMPTY_STRING))
            Else
                ' A non-empty exchange name is converted to an id and stored in the panel first,
                ' because the LoadBook call below reads SelectedExchangeId.
                If pstrExchange <> fn.EMPTY_STRING Then
                    mLeftPnlCtrl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(pstrExchange)
                End If
                LoadBook(mLeftPnlCtrl.SelectedAccount, mLeftPnlCtrl.SelectedExchangeId, mLeftPnlCtrl.SelectedMarketId, mLeftPnlCtrl.SelectedSegmentId, fn.EMPTY_STRING, mLeftPnlCtrl.SelectedSymbol, mLeftPnlCtrl.SelectedSeries, mLeftPnlCtrl.SelectedInstrumentName, mLeftPnlCtrl.SelectedDisplayExpiryDate, mLeftPnlCtrl.SelectedStrikePrice, mLeftPnlCtrl.SelectedOptionType, mLeftPnlCtrl.SelectedBuySell, mLeftPnlCtrl.SelectDay, mLeftPnlCtrl.SelectedGroup, mStrBookType(cmbExchange.SelectedIndex, 0), mLeftPnlCtrl.SelectedAggregate, Nothing, mLeftPnlCtrl.SelectedLongExpiryDate, txtOrderId.Text, fn.EMPTY_STRING, IIf(dtpFromDateTime.Checked, dtpFromDateTime.Value.ToLongTimeString, fn.EMPTY_STRING), IIf(dtpToDateTime.Checked, dtpToDateTime.Value.ToLongTimeString, fn.EMPTY_STRING))
            End If
        End If
        ' Runs after LoadBook, so slot 7 always ends up with the user id here, replacing the blank
        ' LoadBook writes when the trader flag is set.
        mstrArguments(7) = gobjUtilityLoginDetails.UserId
    End Sub

    ''' <summary>
    ''' Takes the selection as strings and produces only form state: the two argument arrays,
    ''' mblnIsCheckedForTrader, lstOrders.MaxID, PrevFilter and the caption. The strExpiryDate and
    ''' strStatus parameters are not read in this method.
    ''' </summary>
    Private Sub LoadBook(ByVal strMemberId As String, ByVal strExchangeId As String, ByVal strMarketId As String, ByVal strSegmentId As String, ByVal strToken As String, ByVal strSymbol As String, ByVal strSeries As String, ByVal strInstrument As String, ByVal strExpiryDate As String, ByVal StrikePrice As String, ByVal strOptionType As String, ByVal BuySell As String, ByVal IntraDayTrd As String, ByVal Group As String, ByVal BookType As String, ByVal BookAggregate As String, ByVal strStatus As String, ByVal strLongExpiryDate As String, ByVal pstrIsSquareOff As String, ByVal txtSearchText As String, ByVal pstrStartTime As String, ByVal pstrEndTime As String)
        ' setting values for form global variables 
        mstrHistoryArguments(0) = mLeftPnlCtrl.selectedExchange
        ' Slots 0, 1 and 6 hold exchange, account and market in both branches; slots 2 to 5, 7 and
        ' 8 depend on whether the market is repo.
        mstrHistoryArguments(1) = mLeftPnlCtrl.SelectedAccount

        If (strMarketId = Constants.General.MKT_REPO_VALUE) Then
            mstrHistoryArguments(2) = mLeftPnlCtrl.SelectedRepoSymbol
            mstrHistoryArguments(3) = mLeftPnlCtrl.SelectedMaturityDate
            mstrHistoryArguments(4) = mLeftPnlCtrl.SelectedRepoTenure
            mstrHistoryArguments(5) = fn.EMPTY_STRING
            mstrHistoryArguments(6) = mLeftPnlCtrl.selectedMarket
            mstrHistoryArguments(7) = mLeftPnlCtrl.SelectedSettlementType
        Else
            mstrHistoryArguments(2) = mLeftPnlCtrl.SelectedSymbol
            mstrHistoryArguments(3) = mLeftPnlCtrl.SelectedDisplayExpiryDate
            mstrHistoryArguments(4) = mLeftPnlCtrl.SelectedDisplayStrikePrice

            ' For a cash segment, slot 5 is set only for three intraday values: Nothing,
            ' DIRTY_SPECIAL and MILD_CORRECTION. Any other value leaves slot 5 as it was.
            If mLeftPnlCtrl.selectedSegment = PublicFunctions.LangTable("Common", fn.CASH) Then
                If IntraDayTrd = Nothing Then
                    mstrHistoryArguments(5) = PublicFunctions.LangTable("Common", fn.CASH)

                ElseIf IntraDayTrd = fn.DIRTY_SPECIAL Then
                    mstrHistoryArguments(5) = PublicFunctions.LangTable("Common", fn.SPECIAL)

                ElseIf IntraDayTrd = fn.MILD_CORRECTION Then
                    mstrHistoryArguments(5) = PublicFunctions.LangTable("Common", fn.TRADE_TODAY_SO)


                End If

            Else
                mstrHistoryArguments(5) = mLeftPnlCtrl.selectedSegment

            End If

            mstrHistoryArguments(6) = mLeftPnlCtrl.selectedMarket

            ' Put and call codes are replaced by their long localized text; any other option type
            ' is kept unchanged.
            If mLeftPnlCtrl.SelectedOptionType = PublicFunctions.LangTable("Common", fn.PUT) Then
                mstrHistoryArguments(7) = PublicFunctions.LangTable("Common", fn.PUTTXT)

            ElseIf mLeftPnlCtrl.SelectedOptionType = PublicFunctions.LangTable("Common", fn.CALL) Then
                mstrHistoryArguments(7) = PublicFunctions.LangTable("Common", fn.CALLTXT)
            Else
                mstrHistoryArguments(7) = mLeftPnlCtrl.SelectedOptionType
            End If

            mstrHistoryArguments(8) = mLeftPnlCtrl.SelectedSeries

        End If

        ' setting values for argument array to pass to Books for data filtering
        Dim intArgLoopCount As Integer

        ' Clears all 23 slots so that values from a previous load cannot leak into this one.
        For intArgLoopCount = 0 To mstrArguments.Length - 1
            mstrArguments(intArgLoopCount) = fn.EMPTY_STRING
        Next
        ' An empty group or aggregate is replaced by the default start and end times from
        ' PublicFunctions, so slots 11 and 13 are never left empty.
        If Group Is Nothing OrElse Group.Trim.Length = 0 Then
            Group = PublicFunctions.DefStartTime
        End If


        If BookAggregate Is Nothing OrElse BookAggregate.Trim.Length = 0 Then
            BookAggregate = PublicFunctions.DefEndTime
        End If

        If Not mstrArguments(0) Is Nothing Then
            If mstrArguments(0).Length = 0 Then
                mstrArguments(0) = strExchangeId
            End If
        Else
            mstrArguments(0) = strExchangeId
        End If

        mstrArguments(1) = strSegmentId
        mstrArguments(14) = strToken

        ' The symbol is URL-encoded; a space, for example, becomes "+".
        mstrArguments(2) = HttpUtility.UrlEncode(strSymbol)
        mstrArguments(4) = strSeries
        mstrArguments(3) = strMarketId
        mstrArguments(5) = strInstrument
        mstrArguments(6) = strOptionType

        mstrArguments(9) = IntraDayTrd

        ' The SUM_AGGREGATE buy/sell value is sent as "0".
        If BuySell = fn.SUM_AGGREGATE Then
            mstrArguments(10) = CStr(0)
        Else
            mstrArguments(10) = BuySell
        End If
        mstrArguments(11) = Group
        mstrArguments(12) = BookType
        mstrArguments(13) = BookAggregate

        If mblnIsCheckedForTrader = True Then
            mstrArguments(7) = fn.EMPTY_STRING
        Else
            mstrArguments(7) = gobjUtilityLoginDetails.UserId
        End If

        ' Slot 8 holds the member filter. Employees and administrators get either their own user
        ' id, the id found for the given member through ZALRORO.User.GetUserId when they have
        ' sub-users, or, with no member given, their own id only for an own-filtered employee.
        If (CInt(gobjUtilityLoginDetails.UserType) = UserBean.USER_TYPE_EMPLOYEE) OrElse (CInt(gobjUtilityLoginDetails.UserType) = UserBean.USER_TYPE_ADMINISTRATOR) Then
            If Not strMemberId Is Nothing AndAlso strMemberId.Trim.Length > 0 Then
                If gobjUtilityLoginDetails.HasSubUsers = False Then
                    mstrArguments(8) = gobjUtilityLoginDetails.UserId
                Else
                    mstrArguments(8) = ZALRORO.User.GetUserId(strMemberId)
                End If
            Else
                If Me.IsOwnFiltered AndAlso gobjUtilityLoginDetails.UserType = UserBean.USER_TYPE_EMPLOYEE Then
                    mstrArguments(8) = gobjUtilityLoginDetails.UserId
                End If
            End If
        Else
            If Not mstrArguments(8) Is Nothing AndAlso mstrArguments(8).Length > 0 Then
                If mstrArguments(8).Length = 0 Then
                    mstrArguments(8) = strMemberId
                End If
            Else
                ' Both sub-branches store the member id, because the first runs only when it
                ' equals UserLoginId.
                If Not strMemberId Is Nothing AndAlso strMemberId.Trim.Length > 0 AndAlso strMemberId = gobjUtilityLoginDetails.UserLoginId Then
                    mstrArguments(8) = gobjUtilityLoginDetails.UserLoginId
                Else
                    mstrArguments(8) = strMemberId
                End If
            End If
        End If


        If Me.IsOwnFiltered Then
            mstrArguments(22) = fn.EMPTY_STRING
        End If


        ' strLongExpiryDate must be numeric text, because CDbl throws otherwise; a zero value
        ' leaves slot 15 blank.
        If Not CDbl(strLongExpiryDate) = 0 Then
            mstrArguments(15) = strLongExpiryDate
        End If

        mstrArguments(16) = pstrIsSquareOff
        mstrArguments(17) = txtSearchText
        mstrArguments(18) = pstrStartTime
        mstrArguments(19) = pstrEndTime

        ' Slot 21 is blank in every branch. lstOrders.MaxID is reset to 0 when the trader flag was
        ' set, or whenever all-schema is checked or the columns changed, and the trader flag is
        ' cleared in either case.
        If Not chkAllSchema.Checked AndAlso Not lstOrders.ColumnsChanged Then
            If mblnIsCheckedForTrader Then
                mstrArguments(21) = fn.EMPTY_STRING
                lstOrders.MaxID = 0
                mblnIsCheckedForTrader = False
            Else
                mstrArguments(21) = fn.EMPTY_STRING
            End If
        Else
            If mblnIsCheckedForTrader Then
                mstrArguments(21) = fn.EMPTY_STRING
                mblnIsCheckedForTrader = False
            Else
                mstrArguments(21) = fn.EMPTY_STRING

            End If
            lstOrders.MaxID = 0
        End If

        ' PrevFilter records 2 for the own-user view and 1 for the full view; AssignOrderByColumn
        ' uses the same rule.
        If Me.IsOwnFiltered Then
            PrevFilter = 2
        Else
            PrevFilter = 1
        End If
        If Me.IsOwnFiltered Then
            Me.MyText = PublicFunctions.TradeBookFormText
        Else
            Me.MyText = PublicFunctions.LangTable("Tradebook", fn.LIST_TRADES_W)
        End If

        ' The strike price reaches slot 20 only when it is neither ALL nor OUT; otherwise slot 20
        ' stays blank.
        If StrikePrice <> fn.ALL Then
            If StrikePrice <> fn.OUT Then
                mstrArguments(20) = StrikePrice
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lstOrders filtering from scratch. It resets column filters, may set an own-user
    ''' prefix filter, applies the filter array, calls AddFilterData, and then sorts descending.
    ''' </summary>
    Private Sub AssignOrderByColumn()
        Try
            Dim objColumnFIlter As FasTradeListview.OLVColumn

            lstOrders.ResetColumnFiltering()
            ' Four filter slots are passed to FilterData, but only slot 2 is ever set, and only in
            ' the own-user cases below.
            Dim tmf(3) As TextMatchFilter

            ' With no columns, the indexes below would be out of range, so the method returns
            ' after resetting the filters.
            If lstOrders.Columns.Count = 0 Then
                Return
            End If
            If IsOwnFiltered Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If

            If IsOwnFiltered Then
                Me.MyText = PublicFunctions.TradeBookFormText
            Else
                Me.MyText = PublicFunctions.LangTable("Tradebook", fn.LIST_TRADES_W)
            End If
            ' On a normal refresh, any own-filtered view restricts the column to the login id.
            ' After an Enter-key search, the restriction applies only to normal users who have
            ' sub-users.
            If mblnSearchOnEnterPressed = False Then
                If IsOwnFiltered Then
                    objColumnFIlter = CType(lstOrders.Columns(mintOrderByColumn), OLVColumn)
                    Dim value As New ArrayList
                    value = New ArrayList
                    value.Add(gobjUtilityLoginDetails.UserLoginId)
                    objColumnFIlter.ValuesChosenForFiltering = value
                    objColumnFIlter.Searchable = True
                    ' Prefix matching on the login id, so "AB" matches "AB" and also "ABC".
                    tmf(2) = TextMatchFilter.Prefix(lstOrders, New String() {gobjUtilityLoginDetails.UserLoginId})
                End If
            Else
                If IsOwnFiltered AndAlso CDbl(gobjUtilityLoginDetails.UserType) = UserBean.USER_TYPE_NORMAL AndAlso gobjUtilityLoginDetails.HasSubUsers Then
                    objColumnFIlter = CType(lstOrders.Columns(mintOrderByColumn), OLVColumn)
                    Dim value As New ArrayList
                    value = New ArrayList
                    value.Add(gobjUtilityLoginDetails.UserLoginId)
                    objColumnFIlter.ValuesChosenForFiltering = value
                    objColumnFIlter.Searchable = True
                    tmf(2) = TextMatchFilter.Prefix(lstOrders, New String() {gobjUtilityLoginDetails.UserLoginId})
                End If
            End If

            If IsOwnFiltered Then
                PrevFilter = 2
            Else
                PrevFilter = 1
            End If
            lstOrders.FilterData(tmf)
            AddFilterData()
            Try
                ' A sort failure is swallowed on its own, so the filters applied above still
                ' stand.
                lstOrders.Sort(CType(lstOrders.Columns(mintOrderSortStyle), FasTradeListview.OLVColumn), Windows.Forms.SortOrder.Descending)


            Catch ex As Exception
            End Try
        Catch Exce As Exception
            ' Only the first failure saves the column settings and writes the log entry; see
            ' _blnErrorCheck.
            If Not _blnErrorCheck Then
                _blnErrorCheck = True
                lstOrders.SaveColumnsettingsWithoutOpenForm()
                Logger.WriteLog(PublicFunctions.ListTradeErrorMsg)
            End If
        End Try
    End Sub
#End Region

#End Region

End Class
