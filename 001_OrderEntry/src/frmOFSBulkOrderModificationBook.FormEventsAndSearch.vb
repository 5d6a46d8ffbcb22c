' Runs the bulk order modification book form: keyboard handling inside the MDI workspace, and
' turning the selector control's state into positional search arrays before the order list is
' reloaded. SearchClick and both OpenOrderBook overloads feed CallSearch, which fills
' arrSearchDataTypes and snapshots the selector into arrSelectedContract. When chkTotals is
' checked, they also feed CallTotalsSearch, which fills arrOrderStatus. Both fillers clear their
' array first, so each search replaces the previous one rather than merging with it. The
' 17-argument OpenOrderBook asks CheckContract about the last snapshot and skips the reload when
' the requested contract already lies inside the current selection.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Constants
Imports Constants.General
Imports Constants.SearchConstants
Imports Infrastructure
Imports LoginBackOfficeIdControl
Imports Utilities

Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Positional arrays. arrSearchControls holds field names whose slots line up with the values
    ''' CallSearch writes into arrSearchDataTypes (0 exchange, 1 segment, 2 symbol, 15 token, 17
    ''' order number, 20 strike price). arrBooking does the same for arrOrderStatus, with token at
    ''' 14 and strike price at 18. None is sized here, so they must be allocated before
    ''' InitializeAggregates or a search writes to them.
    ''' </summary>
    Private arrSearchControls(), arrSearchDataTypes(), arrInstrumentTypes(), arrBooking() As String
    ''' <summary>
    ''' Values for the totals search, written by CallTotalsSearch; SearchClick also resets slot 7 to
    ''' the login user id.
    ''' </summary>
    Private arrOrderStatus As String()
    ''' <summary>
    ''' Snapshot of the selector taken at the start of each CallSearch: 0 exchange, 1 account, 2
    ''' symbol, 3 display expiry, 4 display strike, 5 segment, 6 market, 7 option type.
    ''' CheckContract compares contracts against it.
    ''' </summary>
    Private arrSelectedContract As String()
    ''' <summary>
    ''' Passed to frmMDI.SetMaximize on F5 and read right after to choose where focus goes; OnClosed
    ''' resets it to False.
    ''' </summary>
    Dim booIsMaximumised As Boolean
#Region "declarations"


#End Region


#Region "Form Events"
    ''' <summary>
    ''' Escape closes the form, or only moves to the next form when the workspace is active, and
    ''' does nothing while SetMultiFrmOnwer is set; Delete is swallowed without action. Ctrl+Tab
    ''' cycles forms, F5 toggles maximize, and any other key pressed without Shift or Ctrl goes to
    ''' the MDI window's own key handler.
    ''' </summary>
    Private Sub FormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso (Me.SetMultiFrmOnwer Is Nothing) Then
                If frmMDI.IsActiveWorkSpace = False Then
                    frmMDI.openedForms.Remove(Me)
                    frmMDI.ShowNextForm(True)
                    Me.Close()
                Else
                    frmMDI.SwitchToNextForm(True)
                End If
            End If
            ' Set for both Escape and Delete, including the cases where no branch acted, so
            ' neither key is processed further.
            e.Handled = True
        Else
            ' Select Case on a Boolean acts as an If/Else: Ctrl+Tab versus every other key.
            Select Case (e.Control AndAlso e.KeyCode = Keys.Tab)
                Case True
                    frmMDI.SwitchToNextForm(True)
                Case False
                    Select Case e.KeyCode
                        Case Keys.F5
                            frmMDI.SetMaximize(Me.dockmanger, Me.booIsMaximumised)
                            ' When the toggle left the form maximised, focus goes to the
                            ' selector's exchange field; otherwise the form is reactivated.
                            If (Me.booIsMaximumised) Then
                                Me.DefaultControl.setFocusOnExchange()
                            Else
                                Me.Activate()
                            End If
                            e.Handled = True
                        Case Else
                            ' Shift and Ctrl combinations are not forwarded, so MDI shortcuts fire
                            ' only on bare keys.
                            If Not e.Shift AndAlso Not e.Control Then
                                frmMDI.objfrmMDI.frmMDI_KeyDown(sender, e)
                            End If
                    End Select
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Deregisters the form from openedForms and clears the maximise flag so the next F5 starts
    ''' from the unmaximised state.
    ''' </summary>
    Private Sub OnClosed(ByVal sender As Object, ByVal e As CancelEventArgs)
        frmMDI.openedForms.Remove(Me)
        Me.booIsMaximumised = False
    End Sub
    Private Sub QuitClicked(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub
#End Region


#Region "methods"
    ''' <summary>
    ''' Off the UI thread the call is re-posted with BeginInvoke and returns at once, before the
    ''' four controls change; on the UI thread their Enabled state is set directly.
    ''' </summary>
    Private Sub ControlsEnable(ByVal booVal As Boolean)
        If Me.InvokeRequired Then
            Dim CD As New DelControlsEnable(AddressOf ControlsEnable)
            Me.BeginInvoke(CD, New Object() {booVal})
        Else
            ucSearchQuotes.Enabled = booVal
            btnSearch.Enabled = booVal
            grpSearch.Enabled = booVal
            ucBOOkRadios.Enabled = booVal

        End If
    End Sub
    ''' <summary>
    ''' Refreshes the selector first, then resets the status combo to its first entry; SelectedIndex
    ''' 0 needs at least one item in the list or ArgumentOutOfRangeException follows.
    ''' </summary>
    Public Overloads Sub RefreshControls()
        DefaultControl.RefreshControls()
        cmbOrderStatus.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Returns True when at least one of the four controls that ControlsEnable toggles is disabled,
    ''' and False only when all four are enabled.
    ''' </summary>
    Private Function ControlsAreEnable() As Boolean
        If Not ucSearchQuotes.Enabled Or Not btnSearch.Enabled Or Not grpSearch.Enabled Or Not ucBOOkRadios.Enabled Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Writes parameter names into fixed slots. The index, not the statement order, defines the
    ''' layout, so token sits at 15 here but at 14 in arrBooking. Slot 17 of arrBooking is not
    ''' written. Slots 18 and 19 of arrSearchControls take BLANKASTERIX, where CallSearch may place
    ''' IOC and SIP values. An array shorter than the highest index used throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Sub InitializeAggregates()
        arrSearchControls(0) = PARAMEXCHANGE
        arrSearchControls(1) = PARAMSEGMENT
        arrSearchControls(2) = PARAMSYMBOL
        arrSearchControls(15) = PARAMTOKEN
        arrSearchControls(3) = PARAMMARKET
        arrSearchControls(4) = PARAMSERIES
        arrSearchControls(5) = PARAMINSTRUMENTTYPE
        arrSearchControls(6) = PARAMOPTIONTYPE
        arrSearchControls(7) = PARAMUSER
        arrSearchControls(8) = PARAMACCOUNT
        arrSearchControls(9) = PARAMINTRADAY
        arrSearchControls(10) = PARAMBUYSELLINDICATOR
        arrSearchControls(11) = PARAMGROUP
        arrSearchControls(12) = OrderBean.f_BookType
        arrSearchControls(13) = PARAMAGGREGATE
        arrSearchControls(14) = OrderBean.f_Status
        arrSearchControls(16) = PARAMEXPIRYDATE
        arrSearchControls(17) = PARAMORDERNUMBER
        arrSearchControls(18) = BLANKASTERIX
        arrSearchControls(19) = BLANKASTERIX
        arrSearchControls(20) = PARAMSTRIKEPRICE


        ' Both entries take the same column name.
        arrInstrumentTypes(0) = STR_INTCOLNAME
        arrInstrumentTypes(1) = STR_INTCOLNAME


        arrBooking(0) = PARAMEXCHANGE
        arrBooking(1) = PARAMSEGMENT
        arrBooking(14) = PARAMTOKEN
        arrBooking(2) = PARAMSYMBOL
        arrBooking(4) = PARAMSERIES
        arrBooking(3) = PARAMMARKET
        arrBooking(5) = PARAMINSTRUMENTTYPE
        arrBooking(6) = PARAMOPTIONTYPE
        arrBooking(7) = PARAMUSER
        arrBooking(8) = PARAMACCOUNT
        arrBooking(9) = PARAMINTRADAY
        arrBooking(10) = PARAMBUYSELLINDICATOR
        arrBooking(11) = PARAMGROUP
        arrBooking(12) = TradeBean.f_BookType
        arrBooking(13) = PARAMAGGREGATE
        arrBooking(15) = PARAMEXPIRYDATE
        arrBooking(16) = PARAMORDERNUMBER
        arrBooking(18) = PARAMSTRIKEPRICE

    End Sub
    ''' <summary>
    ''' With a search value, the optional arguments take CallSearch's account, exchange and token
    ''' slots, and the value itself becomes the order number. Without one, the selector supplies
    ''' account and exchange id, the token slot is blank and tbSSONumber.Text is the order number.
    ''' Book type and status come from column 0 of mStrBookType and mStrStatus at the combos'
    ''' selected indices, so a combo with no selection (index -1) throws.
    ''' </summary>
    Private Sub SearchClick(Optional ByVal strSearchValue As String = "", Optional ByVal strSearchField As String = "", Optional ByVal strControlData As String = "", Optional ByVal strExactSearchValue As String = "", Optional ByVal strExchangeSearchValue As String = "")
        If strSearchValue.Length > 0 Then
            Me.CallSearch(strSearchField, strControlData, Me.DefaultControl.SelectedMarketId, Me.DefaultControl.SelectedSegmentId, strExactSearchValue, Me.DefaultControl.SelectedSymbol, Me.DefaultControl.SelectedSeries, Me.DefaultControl.SelectedInstrumentName, Me.DefaultControl.SelectedDisplayExpiryDate, Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, Me.DefaultControl.SelectedBuySell, Me.DefaultControl.SelectDay, Me.DefaultControl.SelectedGroup, mStrBookType(cmbBookType.SelectedIndex, 0), Me.DefaultControl.SelectedAggregate, mStrStatus(cmbOrderStatus.SelectedIndex, 0), Me.DefaultControl.SelectedLongExpiryDate, strSearchValue, BLANK_STRING, BLANK_STRING)
        Else
            Me.CallSearch(Me.DefaultControl.SelectedAccount, Me.DefaultControl.SelectedExchangeId, Me.DefaultControl.SelectedMarketId, Me.DefaultControl.SelectedSegmentId, BLANK_STRING, Me.DefaultControl.SelectedSymbol, Me.DefaultControl.SelectedSeries, Me.DefaultControl.SelectedInstrumentName, Me.DefaultControl.SelectedDisplayExpiryDate, Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, Me.DefaultControl.SelectedBuySell, Me.DefaultControl.SelectDay, Me.DefaultControl.SelectedGroup, mStrBookType(cmbBookType.SelectedIndex, 0), Me.DefaultControl.SelectedAggregate, mStrStatus(cmbOrderStatus.SelectedIndex, 0), Me.DefaultControl.SelectedLongExpiryDate, tbSSONumber.Text, BLANK_STRING, BLANK_STRING)
        End If
        ' The totals search always takes account and exchange from the selector. With an exchange
        ' search value it also gets the search value and passes the exchange value into its IOC
        ' slot; otherwise it uses tbSSONumber.Text with a blank IOC slot.
        If Me.chkTotals.Checked Then
            If strExchangeSearchValue.Length > 0 Then
                Me.CallTotalsSearch(Me.DefaultControl.SelectedAccount, Me.DefaultControl.SelectedExchangeId, Me.DefaultControl.SelectedMarketId, Me.DefaultControl.SelectedSegmentId, BLANK_STRING, Me.DefaultControl.SelectedSymbol, Me.DefaultControl.SelectedSeries, Me.DefaultControl.SelectedInstrumentName, Me.DefaultControl.SelectedDisplayExpiryDate, Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, Me.DefaultControl.SelectedBuySell, Me.DefaultControl.SelectDay, Me.DefaultControl.SelectedGroup, mStrBookType(cmbBookType.SelectedIndex, 0), Me.DefaultControl.SelectedAggregate, mStrStatus(cmbOrderStatus.SelectedIndex, 0), Me.DefaultControl.SelectedLongExpiryDate, strSearchValue, strExchangeSearchValue)
            Else
                Me.CallTotalsSearch(Me.DefaultControl.SelectedAccount, Me.DefaultControl.SelectedExchangeId, Me.DefaultControl.SelectedMarketId, Me.DefaultControl.SelectedSegmentId, BLANK_STRING, Me.DefaultControl.SelectedSymbol, Me.DefaultControl.SelectedSeries, Me.DefaultControl.SelectedInstrumentName, Me.DefaultControl.SelectedDisplayExpiryDate, Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, Me.DefaultControl.SelectedBuySell, Me.DefaultControl.SelectDay, Me.DefaultControl.SelectedGroup, mStrBookType(cmbBookType.SelectedIndex, 0), Me.DefaultControl.SelectedAggregate, mStrStatus(cmbOrderStatus.SelectedIndex, 0), Me.DefaultControl.SelectedLongExpiryDate, tbSSONumber.Text, BLANK_STRING)
            End If
        End If

        ' Both slot 7 values end up as the login user id, even when the totals search was skipped.
        arrSearchDataTypes(7) = frmMDI.LoginDetails.UserId
        arrOrderStatus(7) = frmMDI.LoginDetails.UserId
    End Sub
    ''' <summary>
    ''' Rebuilds arrSearchDataTypes for one search. ExchangeString, Market and ExpiryDate are not
    ''' read: the market slot is always MKT_OFS_VALUE and expiry comes from longExpiryDate. The
    ''' exchangeId argument fills token slot 15, which is why OpenOrderBook passes its token there.
    ''' searchByIOC and searchBySipRegnId must not be Nothing, since both are trimmed.
    ''' </summary>
    Private Sub CallSearch(ByVal AccountString As String, ByVal ExchangeString As String, ByVal Market As String, _
    ByVal segmentId As String, ByVal exchangeId As String, _
    ByVal Symbol As String, ByVal Series As String, ByVal productType As String, ByVal ExpiryDate As String, ByVal StrikePrice As String, _
ByVal OptionType As String, ByVal BuySellIndicator As String, ByVal intraday As String, _
ByVal Group As String, ByVal bookType As String, ByVal Aggregate As String, ByVal status As String, ByVal _
longExpiryDate As String, ByVal strSearchValue As String, Optional ByVal searchByIOC As String = "", Optional ByVal searchBySipRegnId As String = "")
        ' The snapshot comes from the selector, not from the arguments, so callers must update the
        ' selector before calling; CheckContract later reads this snapshot.
        arrSelectedContract(0) = Me.DefaultControl.selectedExchange
        arrSelectedContract(1) = Me.DefaultControl.SelectedAccount
        arrSelectedContract(2) = Me.DefaultControl.SelectedSymbol
        arrSelectedContract(3) = Me.DefaultControl.SelectedDisplayExpiryDate
        arrSelectedContract(4) = Me.DefaultControl.SelectedDisplayStrikePrice
        arrSelectedContract(5) = Me.DefaultControl.selectedSegment
        arrSelectedContract(6) = Me.DefaultControl.selectedMarket
        arrSelectedContract(7) = Me.DefaultControl.SelectedOptionType

        ' Clearing every slot keeps values from an earlier search out of this one; slots written
        ' only conditionally below (0, 8, 16, 18, 19, 20) keep BLANK_STRING when skipped.
        For index = 0 To arrSearchDataTypes.Length - 1
            arrSearchDataTypes(index) = BLANK_STRING
        Next
        ' Group and aggregate values that are Nothing or whitespace only become BLANK_STRING, so
        ' they are stored the same way.
        If Group Is Nothing OrElse Group.Trim().Length = 0 Then
            Group = BLANK_STRING
        End If
        If Aggregate Is Nothing OrElse Aggregate.Trim().Length = 0 Then
            Aggregate = BLANK_STRING
        End If
        ' Slot 0 gets EX_ZALVITRO_VALUE whenever it is Nothing or zero-length after the clear.
        If arrSearchDataTypes(0) IsNot Nothing Then
            If arrSearchDataTypes(0).Length = 0 Then
                arrSearchDataTypes(0) = EX_ZALVITRO_VALUE
            End If
        Else
            arrSearchDataTypes(0) = EX_ZALVITRO_VALUE
        End If
        arrSearchDataTypes(1) = segmentId
        arrSearchDataTypes(2) = Symbol
        arrSearchDataTypes(15) = exchangeId
        arrSearchDataTypes(3) = MKT_OFS_VALUE
        arrSearchDataTypes(4) = Series
        arrSearchDataTypes(5) = productType
        arrSearchDataTypes(6) = OptionType
        ' Strike prices equal to the sentinels gstrUnSolicitedTrade or gstrAll are not used as
        ' filters and leave slot 20 blank.
        If StrikePrice IsNot Nothing AndAlso StrikePrice <> gstrUnSolicitedTrade AndAlso StrikePrice <> gstrAll Then
            arrSearchDataTypes(20) = StrikePrice
        End If
        ' In MDI or terminal mode, a non-blank account is replaced by a user id: the login's own
        ' id when there are no sub-users, otherwise the id ZALRORO.User.GetUserId returns for that
        ' account. A blank account leaves slot 8 blank.
        If frmMDI.IsMDIMode OrElse frmMDI.IsTerminalMode Then
            If AccountString IsNot Nothing AndAlso AccountString.Trim.Length > 0 Then
                If Not frmMDI.LoginDetails.HasSubUsers Then
                    arrSearchDataTypes(8) = frmMDI.LoginDetails.UserId
                Else
                    arrSearchDataTypes(8) = ZALRORO.User.GetUserId(AccountString)
                End If
            End If
        Else
            If arrSearchDataTypes(8) IsNot Nothing AndAlso arrSearchDataTypes(8).Length > 0 Then
                If arrSearchDataTypes(8).Length = 0 Then
                    arrSearchDataTypes(8) = AccountString
                End If
            Else
                ' An account equal to gstrAll is replaced by the login id; any other account,
                ' Nothing included, is stored as given.
                If AccountString IsNot Nothing AndAlso AccountString.Trim.Length > 0 AndAlso AccountString = gstrAll Then
                    arrSearchDataTypes(8) = frmMDI.LoginDetails.UserLoginId
                Else
                    arrSearchDataTypes(8) = AccountString
                End If
            End If
        End If


        arrSearchDataTypes(9) = intraday
        arrSearchDataTypes(10) = BuySellIndicator
        arrSearchDataTypes(11) = Group
        arrSearchDataTypes(12) = bookType
        arrSearchDataTypes(13) = Aggregate
        arrSearchDataTypes(14) = status
        ' The string is compared numerically with zero, so "0" or "0.00" leaves slot 16 blank;
        ' text that cannot convert to Double throws InvalidCastException.
        If longExpiryDate <> CDbl(0) Then
            arrSearchDataTypes(16) = longExpiryDate
        End If
        arrSearchDataTypes(17) = strSearchValue
        arrSearchDataTypes(7) = frmMDI.LoginDetails.UserId
        ' Start and end times from the timed OpenOrderBook arrive here and fill slots 18 and 19
        ' only when non-blank.
        If searchByIOC.Trim.Length > 0 Then arrSearchDataTypes(18) = searchByIOC
        If searchBySipRegnId.Trim.Length > 0 Then arrSearchDataTypes(19) = searchBySipRegnId
    End Sub
    ''' <summary>
    ''' Rebuilds arrOrderStatus for the totals query. Unlike CallSearch, it stores the exchange and
    ''' market arguments as given and writes IOC slot 17 even when blank. It maps accounts only in
    ''' MDI or terminal mode and leaves arrSelectedContract untouched.
    ''' </summary>
    Private Sub CallTotalsSearch(ByVal AccountString As String, ByVal ExchangeString As String, ByVal Market As String, _
        ByVal segmentId As String, ByVal exchangeId As String, _
        ByVal Symbol As String, ByVal Series As String, ByVal productType As String, ByVal ExpiryDate As String, ByVal StrikePrice As String, _
 ByVal OptionType As String, ByVal BuySellIndicator As String, ByVal intraday As String, _
 ByVal Group As String, ByVal bookType As String, ByVal Aggregate As String, ByVal status As String, ByVal _
 longExpiryDate As String, ByVal strSearchValue As String, Optional ByVal searchByIOC As String = "")
        ' Clearing first keeps values from the previous totals search out of this one.
        For index = 0 To arrOrderStatus.Length - 1
            arrOrderStatus(index) = BLANK_STRING
        Next

        If Group Is Nothing OrElse Group.Trim().Length = 0 Then
            Group = BLANK_STRING
        End If
        If Aggregate Is Nothing OrElse Aggregate.Trim().Length = 0 Then
            Aggregate = BLANK_STRING
        End If
        arrOrderStatus(0) = ExchangeString
        arrOrderStatus(1) = segmentId
        arrOrderStatus(14) = exchangeId
        arrOrderStatus(2) = Symbol
        arrOrderStatus(4) = Series
        arrOrderStatus(3) = Market
        arrOrderStatus(5) = productType
        arrOrderStatus(6) = OptionType
        arrOrderStatus(9) = intraday
        arrOrderStatus(10) = BuySellIndicator
        arrOrderStatus(11) = Group
        arrOrderStatus(12) = bookType
        arrOrderStatus(13) = Aggregate
        arrOrderStatus(7) = frmMDI.LoginDetails.UserId
        ' Same account rule as CallSearch in MDI or terminal mode; otherwise the account is stored
        ' unchanged, with no gstrAll substitution.
        If frmMDI.IsMDIMode OrElse frmMDI.IsTerminalMode Then
            If AccountString IsNot Nothing AndAlso AccountString.Trim.Length > 0 Then
                If Not frmMDI.LoginDetails.HasSubUsers Then
                    arrOrderStatus(8) = frmMDI.LoginDetails.UserId
                Else
                    arrOrderStatus(8) = ZALRORO.User.GetUserId(AccountString)
                End If
            End If
        Else
            arrOrderStatus(8) = AccountString
        End If
        ' Same numeric zero test as in CallSearch: "0" leaves slot 15 blank and non-numeric text
        ' throws.
        If longExpiryDate <> CDbl(0) Then
            arrOrderStatus(15) = longExpiryDate
        End If
        arrOrderStatus(16) = strSearchValue
        arrOrderStatus(17) = searchByIOC
        ' Sentinel strike prices leave slot 18 blank.
        If StrikePrice IsNot Nothing AndAlso StrikePrice <> gstrUnSolicitedTrade AndAlso StrikePrice <> gstrAll Then
            arrOrderStatus(18) = StrikePrice
        End If
    End Sub

#Region "Aceesing the orderdetails"

    ''' <summary>
    ''' Posts the parameterless ListOrder to the UI thread through BeginInvoke. Only errors raised
    ''' while posting, such as a form without a window handle, reach the log; errors inside
    ''' ListOrder happen later on the UI thread, outside this Try.
    ''' </summary>
    Private Sub AccessOrders()
        Try
            Dim objOrderCount As New DelOrderCount(AddressOf ListOrder)
            Me.BeginInvoke(objOrderCount)
        Catch ex As Exception
            Logger.WriteLog(CLASS_ACCESSING_ORDER_DETAILS & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fixed-argument form usable by the DelOrderCount delegate. It passes True, True, six
    ''' BLANK_STRINGs and Nothing, while both OpenOrderBook overloads call the full overload with
    ''' False, False instead.
    ''' </summary>
    Private Sub ListOrder()
        ListOrder(True, True, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, Nothing)
    End Sub
    ''' <summary>
    ''' The key arguments are not read. Every filter is blank and ZALVITRO_STRING goes in as
    ''' exchange, market and segment id, so when the 17-argument OpenOrderBook searches, the
    ''' selector gets its wildcard values.
    ''' </summary>
    Public Sub OpenOrderList(ByVal pobjEvents As KeyEventArgs)
        Me.OpenOrderBook(BLANK_STRING, ZALVITRO_STRING, ZALVITRO_STRING, ZALVITRO_STRING, BLANK_STRING, BLANK_STRING, _
        BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING)
    End Sub

    ''' <summary>
    ''' This overload always selects EX_ZALVITRO and MKT_OFS, whatever ids are passed. The start and end
    ''' times become extra search values and are formatted as 24-hour time.
    ''' </summary>
    Public Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
        ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
        ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
        ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
        ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, _
        ByVal pobjStartTime As Date, _
        ByVal pobjEndTime As Date)


        ' This overload never calls CheckContract, so it always searches and reloads.
        ' pstrExpiryDate, pstrStrikePrice and pstrOptionType are not read; the selector's values
        ' are used instead.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        Me.DefaultControl.selectedExchange = Constants.General.EX_ZALVITRO
        Me.DefaultControl.selectedMarket = Constants.General.MKT_OFS
        ' Only the segment follows the argument, converted to its display string by emsObject.
        Me.DefaultControl.selectedSegment = frmMDI.emsObject.GetSegmentString(pstrSegmentId)
        Me.DefaultControl.SelectedSymbol = pstrSymbol
        ' Expiry, strike and option type are cleared first, so a contract that is not found leaves
        ' no values from the previous request.
        Me.DefaultControl.SelectedDisplayExpiryDate = BLANK_STRING
        Me.DefaultControl.SelectedDisplayStrikePrice = BLANK_STRING
        Me.DefaultControl.SelectedOptionType = BLANK_STRING
        Dim strStartTime, strEndTime As String
        ' The ids are strings compared numerically, so non-numeric text throws. The market must
        ' exceed 1, not just be nonzero: with exchange 1, market 1 and token 500, no lookup
        ' happens and the three fields stay blank.
        If pstrExchangeId > CDbl(0) AndAlso pstrMarketId > CDbl(1) AndAlso pstrToken > CDbl(0) Then
            Dim contract As ContractBase = frmMDI.IScriptMaster.GetScript(pstrExchangeId, pstrToken, pstrMarketId)


            If contract IsNot Nothing Then
                Me.DefaultControl.SelectedDisplayExpiryDate = contract.DisplayExpiryDate
                Me.DefaultControl.SelectedOptionType = contract.OptionType
                ' Strike prices equal to the gstrUnSolicitedTrade or gstrAll sentinels, compared
                ' as numbers, stay blank in the selector.
                If contract.DisplayStrikePrice <> CDbl(gstrUnSolicitedTrade) AndAlso contract.DisplayStrikePrice <> CDbl(gstrAll) Then
                    Me.DefaultControl.SelectedDisplayStrikePrice = contract.DisplayStrikePrice
                End If

            End If
        End If
        Me.DefaultControl.LoginDetails = frmMDI.LoginDetails
        ' A missing account becomes BLANK_STRING. When blank, the selector shows
        ' BackOffice.AccountPrefix if one is set, yet pstrBackOfficeId stays blank for the
        ' searches. Otherwise the id is read back from the selector, so the searches use the form
        ' the selector stored.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = BLANK_STRING
        End If
        Me.DefaultControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                Me.DefaultControl.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = Me.DefaultControl.SelectedAccount
        End If
        strStartTime = pobjStartTime.ToString(FORMAT_TIME_24)
        strEndTime = pobjEndTime.ToString(FORMAT_TIME_24)
        ' The formatted times are the last two CallSearch arguments, so they land in slots 18 and
        ' 19, while order number slot 17 receives Nothing.
        Me.CallSearch(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.DefaultControl.SelectedDisplayExpiryDate, _
        Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, _
        pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.DefaultControl.SelectedLongExpiryDate, _
        Nothing, strStartTime, strEndTime)
        ' The totals search gets no times: its IOC slot is BLANK_STRING.
        If Me.chkTotals.Checked Then
            Me.CallTotalsSearch(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.DefaultControl.SelectedDisplayExpiryDate, _
            Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, _
            pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.DefaultControl.SelectedLongExpiryDate, Nothing, BLANK_STRING)
        End If
        Me.Visible = True
        Me.Invalidate()
        ' Runs last, after both search arrays have been rebuilt for this request.
        Me.ListOrder(False, False, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, Nothing)
    End Sub

    ''' <summary>
    ''' Checks whether the requested contract already fits the current selection before doing any
    ''' work. A found contract for which CheckContract returns False only brings the form forward,
    ''' keeping the current list. Otherwise the selector is reset, and both searches and the reload
    ''' run as in the timed overload, without times.
    ''' </summary>
    Public Sub OpenOrderBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
        ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
        ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
        ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
        ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        Dim objContract As IScript = Nothing
        ' The lookup needs all three ids numerically nonzero; here the market only has to differ
        ' from 0, while the detail copy below needs it above 1.
        If pstrExchangeId <> CDbl(0) AndAlso pstrToken <> CDbl(0) AndAlso pstrMarketId <> CDbl(0) Then
            objContract = frmMDI.IScriptMaster.GetScript(pstrExchangeId, pstrToken, pstrMarketId)
        End If

        ' OrElse keeps CheckContract from ever receiving Nothing.
        If objContract Is Nothing OrElse Me.CheckContract(objContract) Then
            SetSymbol = pstrSymbol
            SetSeries = pstrSeries

            ' An id equal to ZALVITRO_STRING puts NSE_STRING into the control. CheckContract treats
            ' NSE_STRING in the exchange, market or segment slot as no restriction on that field.
            If pstrExchangeId = ZALVITRO_STRING Then
                Me.DefaultControl.selectedExchange = NSE_STRING
            Else
                Me.DefaultControl.selectedExchange = Constants.General.EX_ZALVITRO
            End If


            If pstrMarketId = ZALVITRO_STRING Then
                Me.DefaultControl.selectedMarket = NSE_STRING
            Else
                Me.DefaultControl.selectedMarket = Constants.General.MKT_OFS
            End If

            If pstrSegmentId = ZALVITRO_STRING Then
                Me.DefaultControl.selectedSegment = NSE_STRING
            Else
                ' Other segment ids are converted to their display string by emsObject.
                Me.DefaultControl.selectedSegment = frmMDI.emsObject.GetSegmentString(pstrSegmentId)
            End If

            Me.DefaultControl.SelectedSymbol = pstrSymbol
            Me.DefaultControl.SelectedDisplayExpiryDate = BLANK_STRING
            Me.DefaultControl.SelectedDisplayStrikePrice = BLANK_STRING
            Me.DefaultControl.SelectedOptionType = BLANK_STRING
            ' Reuses the contract fetched above. Example: exchange 1, market 1, token 500 gets a
            ' lookup and a CheckContract call, but since 1 is not above 1, expiry, strike and
            ' option type stay blank.
            If pstrExchangeId > CDbl(0) AndAlso pstrMarketId > CDbl(1) AndAlso pstrToken > CDbl(0) Then

                Dim contract As ContractBase = objContract

                If contract IsNot Nothing Then
                    Me.DefaultControl.SelectedDisplayExpiryDate = contract.DisplayExpiryDate
                    Me.DefaultControl.SelectedOptionType = contract.OptionType
                    If contract.DisplayStrikePrice <> CDbl(gstrUnSolicitedTrade) AndAlso contract.DisplayStrikePrice <> CDbl(gstrAll) Then
                        Me.DefaultControl.SelectedDisplayStrikePrice = contract.DisplayStrikePrice
                    End If

                End If
            End If
            Me.DefaultControl.LoginDetails = frmMDI.LoginDetails
            ' Account handling matches the timed overload: a blank id shows the prefix in the
            ' selector but reaches the searches blank.
            If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
                pstrBackOfficeId = BLANK_STRING
            End If
            Me.DefaultControl.SelectedAccount = pstrBackOfficeId
            If pstrBackOfficeId.Trim.Length = 0 Then
                If BackOffice.AccountPrefix.Trim.Length > 0 Then
                    Me.DefaultControl.SelectedAccount = BackOffice.AccountPrefix
                End If
            Else
                pstrBackOfficeId = Me.DefaultControl.SelectedAccount
            End If

            Me.CallSearch(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.DefaultControl.SelectedDisplayExpiryDate, _
            Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, _
            pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.DefaultControl.SelectedLongExpiryDate, _
            Nothing, BLANK_STRING, BLANK_STRING)
            If Me.chkTotals.Checked Then
                Me.CallTotalsSearch(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, Me.DefaultControl.SelectedDisplayExpiryDate, _
                Me.DefaultControl.SelectedStrikePrice, Me.DefaultControl.SelectedOptionType, _
                pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, Me.DefaultControl.SelectedLongExpiryDate, Nothing, BLANK_STRING)
            End If
            Me.Visible = True
            Me.Invalidate()
            Me.ListOrder(False, False, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, BLANK_STRING, Nothing)
        Else
            ' The contract already lies inside the current selection, so no search or reload runs;
            ' the existing list is brought to the front.
            Me.Visible = True
            Me.Activate()
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Decides whether the book must be re-filtered for a contract, comparing it with the
    ''' arrSelectedContract snapshot from the last CallSearch. Returns True when the snapshot is
    ''' open (exchange, market and symbol all blank, or exchange and market both NSE_STRING with no
    ''' symbol) or the contract differs in a checked field. Returns False when the contract fits, or
    ''' after a caught exception. The ElseIf chain stops at its first match. objCont must not be
    ''' Nothing, since it is read before the Try.
    ''' </summary>
    Private Function CheckContract(ByRef objCont As IScript) As Boolean
        Dim blnIsIncludeContract As Boolean = False
        Dim responseExchange As String = frmMDI.emsObject.GetExchangeString(objCont.ExchangeId)
        Dim responseMarket As String = frmMDI.emsObject.GetMarketString(objCont.MarketId)
        Try
            If String.IsNullOrWhiteSpace(Me.arrSelectedContract(0)) AndAlso String.IsNullOrWhiteSpace(Me.arrSelectedContract(6)) _
                        AndAlso String.IsNullOrWhiteSpace(Me.arrSelectedContract(2)) Then
                blnIsIncludeContract = True
            ElseIf UCase(Me.arrSelectedContract(0)) = NSE_STRING AndAlso UCase(Me.arrSelectedContract(6)) = NSE_STRING _
                AndAlso Me.arrSelectedContract(2).Trim.Length = 0 AndAlso objCont IsNot Nothing Then
                blnIsIncludeContract = True
            ElseIf Me.arrSelectedContract(0) IsNot Nothing AndAlso Me.arrSelectedContract(0).Trim.Length > 0 _
                AndAlso UCase(Me.arrSelectedContract(0)) <> NSE_STRING AndAlso responseExchange <> Me.arrSelectedContract(0).Trim.ToUpper Then
                ' Exchange and market compare the snapshot text, trimmed and upper-cased, with the
                ' strings emsObject returns for the contract's ids; NSE_STRING in the snapshot
                ' skips the comparison.
                blnIsIncludeContract = True
            ElseIf Me.arrSelectedContract(2) IsNot Nothing AndAlso Me.arrSelectedContract(2).Trim.Length > 0 _
                AndAlso objCont.Symbol.Trim.ToUpper.IndexOf(Me.arrSelectedContract(2).Trim.ToUpper) = -1 Then
                ' Symbol matching is a case-insensitive substring test: snapshot symbol "inf" fits
                ' contract symbol "INFY", so no difference is reported.
                blnIsIncludeContract = True
            ElseIf Me.arrSelectedContract(6) IsNot Nothing AndAlso Me.arrSelectedContract(6).Trim.Length > 0 _
                AndAlso UCase(Me.arrSelectedContract(6)) <> NSE_STRING AndAlso responseMarket.Trim.ToUpper <> Me.arrSelectedContract(6).Trim.ToUpper Then
                blnIsIncludeContract = True
            ElseIf objCont.MarketId > MKT_EQUITY_VALUE Then
                Dim objContractBase As ContractBase = objCont
                If Me.arrSelectedContract(3) IsNot Nothing AndAlso Me.arrSelectedContract(3).Trim.Length > 0 AndAlso objContractBase.DisplayExpiryDate.Trim.ToUpper <> Me.arrSelectedContract(3).Trim.ToUpper Then
                    blnIsIncludeContract = True
                End If

                ' The contract's segment is derived from its instrument name through
                ' GetSegmentIDBasedonInstrument, then turned into a display string to compare with
                ' snapshot slot 5.
                If Me.arrSelectedContract(5) IsNot Nothing AndAlso Me.arrSelectedContract(5).Trim.Length > 0 AndAlso UCase(Me.arrSelectedContract(5)) <> NSE_STRING AndAlso frmMDI.emsObject.GetSegmentString(UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objContractBase.InstrumentName, BLANK_STRING, objCont.ExchangeId)).ToString().Trim.ToUpper <> Me.arrSelectedContract(5).Trim.ToUpper Then
                    blnIsIncludeContract = True
                End If

                ' Compared numerically: a snapshot strike of "100" matches a contract strike of
                ' 100.00, and a non-numeric snapshot value skips the check.
                If Me.arrSelectedContract(4) IsNot Nothing AndAlso Me.arrSelectedContract(4).Trim.Length > 0 AndAlso IsNumeric(Me.arrSelectedContract(4)) Then
                    If objContractBase.DisplayStrikePrice.ToString.Trim.ToUpper <> CDec(Me.arrSelectedContract(4).Trim.ToUpper) Then
                        blnIsIncludeContract = True
                    End If
                End If

                ' Only the first character of the contract's option type is checked: contract "PE"
                ' against snapshot "CE" mismatches, while "CE" against "CALL" matches.
                If Me.arrSelectedContract(7) IsNot Nothing AndAlso Me.arrSelectedContract(7).Trim.Length > 0 AndAlso Not String.IsNullOrWhiteSpace(objContractBase.OptionType) AndAlso Not Me.arrSelectedContract(7).Trim.StartsWith(objContractBase.OptionType.ToCharArray()(0)) Then
                    blnIsIncludeContract = True
                End If
            End If
            Return blnIsIncludeContract
        Catch ex As Exception
            Logger.WriteLog(FILTER_ORDERBOOK_BY_INSTRUMENT & ex.Message)
        End Try
        ' Reached only after a logged exception; the caller then treats the contract as fitting
        ' and skips the reload.
        Return False
    End Function


#End Region

#End Region

End Class
