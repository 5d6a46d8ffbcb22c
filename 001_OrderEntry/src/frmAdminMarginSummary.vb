' A Windows Forms screen that lists per-user margin positions from the server in ctlInheritedList.
' It lets an operator filter them, cancel or square off orders for checked or all rows, and open a
' user's deposit form by double-click. A search starts in SendDepositRequest, which packs the
' filter controls into mstrSearchParams, pairing each slot with the name at the same index of
' mstrColumns. It posts them either for a full reload, answered by HandleUserDepositResponse and
' then AdjustAvgPrcDecimal, or for an incremental update answered by HandleAsynchronousResponse.
' Trade records pushed into AutoRefresh are checked against the filter snapshot saved by
' SaveInProcCbosState, batched for two seconds, and turned into incremental requests by
' CallAutoRefresh. Replies and background calls are marshalled onto the UI thread before they
' touch controls, and Load must run first, since it sizes the parameter arrays and sets the flag
' AutoRefresh waits for.
Imports Constants.General
Imports GUI
Imports InheritedList
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper
Imports System.Threading
Imports System.Runtime.InteropServices
Imports RecordSplitter
Imports Infrastructure
Imports CommonDialog

Partial Public Class frmAdminMarginSummary
    Implements IBaseForm

#Region "Dll Imports"
    ''' <summary>
    ''' Win32 SendMessageW import with integer wParam and lParam; used to send bare messages to the
    ''' grid's tab handle on Ctrl+F and to the form itself from WndProc.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")> _
    Private Shared Function SendMessageW(ByVal hwnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function
#End Region

#Region "Global variables"
    ''' <summary>
    ''' Raised only for the span of the grid double-click handler, so SendUserDepositPreeditRequest
    ''' sends its request only when reached from a double-click.
    ''' </summary>
    Public UserDepFlag As Boolean = False

#End Region

#Region "Enumaration"
    ''' <summary>
    ''' Values match the slot positions that Load fills in mstrColumns and SendDepositRequest fills
    ''' in mstrSearchParams, e.g. Category = 7 is the slot that receives the category number; the
    ''' code itself indexes those arrays with literals.
    ''' </summary>
    Enum SummaryParameters
        Id = 0
        LoginId = 1
        BackOfficeId = 2
        Exchange = 3
        Market = 4
        DepositLevel = 5
        Intraday = 6
        Category = 7
        Segment = 8
        MTMPFilterType = 9
        MTMPFilterValue = 10
        MTMMinRange = 11
        MTMMaxRange = 12
        ExcludeBuyOption = 13
        SIZE = 14
    End Enum

    ''' <summary>
    ''' Stored as the value of each cboCategory item and sent as an integer by SendDepositRequest,
    ''' so choosing All sends -1; User and All also disable the exchange, market and segment combos,
    ''' which drops those filters from the request.
    ''' </summary>
    Enum CATEGORY
        ALL = -1
        User = 0
        Securities = 1
        Commodotity = 2
        SIZE = 4
    End Enum

    Enum DEPOSIT_LEVEL
        User = 0
        Category = 1
        Exchange = 2
        Exchange_Market = 3
        Exchange_Market_Segment = 4
        Market = 5
        Market_Segment = 6
        Size = 7
    End Enum

    Enum DepositLevelParameters
        Id = 0
        LoginId = 1
        BackOfficeId = 2
        SIZE = 3
    End Enum

#End Region

#Region "Private members"

    ''' <summary>
    ''' Values for a margin summary search; each slot pairs with the name at the same index of
    ''' mstrColumns. Sized in Load, so SendDepositRequest cannot fill it before Load has run.
    ''' </summary>
    Private mstrSearchParams() As String
    ''' <summary>
    ''' Request parameter names for the summary search, filled once in Load in SummaryParameters
    ''' order.
    ''' </summary>
    Private mstrColumns() As String
    ''' <summary>
    ''' Name half of the margin details request: slot 0 holds the turnover summary key, and the
    ''' matching mstrDeailsParams slot receives the selected row's first-column value at request
    ''' time.
    ''' </summary>
    Private mstrSummaryParams() As String
    Private mstrDeailsParams() As String
    Private mstrDeailsParams2(4) As String
    Private mstrUserResultData(4) As String
    Private mblnHTTPRequestFlag As Boolean

    ''' <summary>
    ''' Callback for the user deposit pre-edit request; its handler opens the deposit form when the
    ''' reply reports success.
    ''' </summary>
    Private mobjCallBackForOpenDepositScreen As HTTPHelper.ResponseReturned = New HTTPHelper.ResponseReturned(AddressOf HandleUserDepositSubscribeResponse)
    ''' <summary>
    ''' Created on first use for incremental (non-reload) searches and routes their replies to
    ''' HandleAsynchronousResponse.
    ''' </summary>
    Private mobjResponseParams As HTTPHelper.ResponseReturned
    ''' <summary>
    ''' Delegate to SendDepositRequest itself, created on the first call from a non-UI thread and
    ''' reused to re-post later calls onto the UI thread.
    ''' </summary>
    Private statusCallback As SendDepositRequestDelegate
    Private stateInfo(1) As Object
    ''' <summary>
    ''' Mirrors chkAutoRefresh and gates both the five-minute full reload and the trade-driven
    ''' incremental refresh in AutoRefresh.
    ''' </summary>
    Private mblnAutoRefreshOn As Boolean
    ''' <summary>
    ''' One-shot batching timer for trade-driven refresh; Nothing means no batch is pending, so the
    ''' next matching trade opens a new two-second window.
    ''' </summary>
    Private tmrAutoRefresh As System.Threading.Timer
    ''' <summary>
    ''' Distinct back-office ids seen during the current batch window; created together with the
    ''' timer and cleared by CallAutoRefresh.
    ''' </summary>
    Private lstofStrAutoRefreshSymbol As List(Of String)
    ''' <summary>
    ''' Callback for full reload searches; HandleUserDepositResponse rebuilds the whole grid from
    ''' its result.
    ''' </summary>
    Private mobjSearchParams As HTTPHelper.ResponseReturned = New HTTPHelper.ResponseReturned(AddressOf HandleUserDepositResponse)
    ''' <summary>
    ''' Snapshot of the filters used by the last full reload, written by SaveInProcCbosState and
    ''' read by ValueTakenCareByAutoRefresh: 0 exchange, 1 back office, 2 category text, 3 intraday,
    ''' 5 segment, 6 market.
    ''' </summary>
    Private mstrSummaryParams2(8) As String
    ''' <summary>
    ''' Set when WndProc restores the form from the minimized state.
    ''' </summary>
    Private ResizeFromFromMin As Boolean = False

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Keyboard shortcuts: Alt+R runs the same validated search as the Find button, and Ctrl+F
    ''' toggles the grid's filter mode.
    ''' </summary>
    Private Sub frmAdminMarginSummary_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Alt = True AndAlso e.KeyCode = System.Windows.Forms.Keys.R Then
            btnFind_Click(Me, New EventArgs)
        End If

        If e.Modifiers = System.Windows.Forms.Keys.Control AndAlso e.KeyCode = System.Windows.Forms.Keys.F Then
            ' BeginUpdate and EndUpdate bracket the toggle so the grid redraws once, and
            ' Invalidate(True) also repaints its child controls.
            ctlInheritedList.BeginUpdate()
            If ctlInheritedList.Filtered = False Then
                ctlInheritedList.Filtered = True
                ctlInheritedList.setTimeOut = g_blnSetTimeOut
            Else
                ctlInheritedList.Filtered = False
                ctlInheritedList.setTimeOut = g_blnSetTimeOut
            End If
            ctlInheritedList.EndUpdate()
            ctlInheritedList.Invalidate(True)
            If ctlInheritedList.Filtered = True Then
                ' Sent only when filtering has just been switched on; switching it off sends
                ' nothing.
                SendMessageW(ctlInheritedList.handleForTab, &H1217UI, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares parameter arrays, combo contents and initial control states. It must finish before
    ''' any search, since SendDepositRequest writes into arrays sized here and AutoRefresh waits for
    ''' mblnHTTPRequestFlag, which is set at the end.
    ''' </summary>
    Private Sub frmUserDeposit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ObjAppSetting As New System.Configuration.AppSettingsReader
        ctlInheritedList.CheckBoxes = True
        ctlDetailInheritedList.CheckBoxes = True
        ' ReDim with 16 gives 17 slots, 0 to 16; only slots 0 to 13 receive names below.
        ReDim mstrColumns(16)
        ReDim mstrSearchParams(16)
        ReDim mstrSummaryParams(2)
        ReDim mstrDeailsParams(2)
        cboMTMPFilterType.SelectedIndex = 0

        mstrDeailsParams2(0) = Constants.UserBean.f_Id
        mstrDeailsParams2(1) = Constants.UserBean.f_LoginId
        mstrDeailsParams2(2) = Constants.UserBean.f_BackOfficeId

        mstrColumns(0) = Constants.UserBean.f_Id
        mstrColumns(1) = Constants.UserBean.f_LoginId
        mstrColumns(2) = Constants.UserBean.f_BackOfficeId
        mstrColumns(3) = Constants.SearchConstants.PARAMEXCHANGE
        mstrColumns(4) = Constants.SearchConstants.PARAMMARKET
        mstrColumns(8) = Constants.UserDepositBean.f_Segment
        mstrColumns(5) = Constants.UserDepositBean.f_DepositLevel
        mstrColumns(7) = Constants.UserDepositBean.f_Category
        mstrColumns(6) = Constants.SearchConstants.PARAMINTRADAY
        mstrColumns(9) = Constants.UserDepositBean.f_MTMPFilterTypeName
        mstrColumns(10) = Constants.UserDepositBean.f_MTMPFilterTypeValue
        mstrColumns(11) = Constants.UserDepositBean.f_MTMMinRange
        mstrColumns(12) = Constants.UserDepositBean.f_MTMMaxRange
        mstrColumns(13) = Constants.UserDepositBean.f_ExcludeBuyOption

        ' Only the name slot is set here; SendUserDepositDetailRequest writes the value into
        ' mstrDeailsParams(0) when it sends.
        mstrSummaryParams(0) = Constants.RmsConstants.PARAMTURNOVERSUMMARYKEY
        ctlUSBackOfficeId.LoginDetails = g_LoginDetails

        ' Keeps mstrUserResultData in step with the sub-user chosen in the back-office picker.
        AddHandler ctlUSBackOfficeId.cboBackofficeSelectedIndexChanged, AddressOf cboBackOfficeIDSelectedIndexChanged

        AddHandler txtMTMPFilterTypeValue.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_withMinusPlusSign
        ' Item order matters: SelectedIndex 0 below makes All the default, which also keeps
        ' exchange, market and segment disabled.
        cboCategory.Items.Add(New ComboBoxValues(GetAllName, CATEGORY.ALL))
        cboCategory.Items.Add(New ComboBoxValues(GetUser, CATEGORY.User))
        cboCategory.Items.Add(New ComboBoxValues(GetSecurity, CATEGORY.Securities))
        cboCategory.Items.Add(New ComboBoxValues(GetCommodities, CATEGORY.Commodotity))
        cboCategory.SelectedIndex = 0
        cboCategory.Visible = True
        cboDepositLevel.Visible = False
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_SUMMARY
        ctlDetailInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_MARGIN_DETAILS

        Me.txtUSID.Enabled = False
        Me.txtUSID.Visible = False

        ' A true EXCLUDE_BUY_OPTION app setting hides both square-off buttons; if the key is
        ' missing or not a Boolean, AppSettingsReader throws, the message is logged and the
        ' buttons stay visible.
        Try
            If CBool(ObjAppSetting.GetValue(Constants.UserDepositBean.EXCLUDE_BUY_OPTION, GetType(Boolean))) Then
                Me.btnSquareOff.Visible = False
                Me.btnSquareOffAll.Visible = False
            End If
        Catch abc As Exception
            Logger.WriteLog(GetPositionSummaryMarginException & abc.Message)
        End Try
        ' Disabled to match the default All category; while disabled, SendDepositRequest sends
        ' empty exchange, market and segment values.
        cboExchange.Enabled = False
        cboMarket.Enabled = False
        cboSegment.Enabled = False
        objUtil.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        objUtil.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        objUtil.FillMarketCombo(CType(cboMarket, ComboBox), True)
        objUtil.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
        ShowForm(Me, pnlSearch, "Position Summary", 3, SplitContainer1, dockmanger)
        ctlInheritedList.Height = Me.Height
        ' Applies the range checkbox's initial state to the filter inputs and clears their text.
        chkrange_CheckedChanged(Nothing, Nothing)
        AddHandler tmrRefresh.Tick, AddressOf tmrRefresh_OnTick

        ' 300000 ms is five minutes between full reloads; the timer runs only while auto refresh
        ' is on.
        tmrRefresh.Interval = 300000
        If mblnAutoRefreshOn Then
            tmrRefresh.Enabled = True
        Else
            tmrRefresh.Enabled = False
        End If
        ' From here on AutoRefresh accepts pushed trade records.
        mblnHTTPRequestFlag = True
    End Sub

    ''' <summary>
    ''' For non-administrators only: puts the given back-office id into the picker and immediately
    ''' runs a full reload for that sub-user; administrators get no automatic search.
    ''' </summary>
    Public Sub OpenMarginSummary(Optional ByVal pstrBackOfficeID As String = Nothing)
        If g_LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
            ctlUSBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeID
            SendDepositRequest(ctlUSBackOfficeId.SubUserBackOfficeId, True)
        End If
    End Sub

    ''' <summary>
    ''' Unregisters the form from SmartOrderScriptsUpdateCollection under its Name and stops the
    ''' periodic reload so no tick runs against a closing form.
    ''' </summary>
    Private Sub frmUserDeposit_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SmartOrderScriptsUpdateCollection.Remove(Me.Name)
        tmrRefresh.Enabled = False
        g_blnIsOpenSummaryWindow = False
    End Sub

    ''' <summary>
    ''' Caches the login id and back office of the sub-user picked in the back-office control.
    ''' </summary>
    Private Sub cboBackOfficeIDSelectedIndexChanged()
        mstrUserResultData(1) = ctlUSBackOfficeId.SubUserLoginId
        mstrUserResultData(2) = ctlUSBackOfficeId.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' The Enabled state of the three combos decides whether their values are sent, so this handler
    ''' is what adds or drops those filters.
    ''' </summary>
    Private Sub cboCategory_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedValueChanged
        If cboCategory.SelectedItem.Value = frmAdminMarginSummary.CATEGORY.User _
            OrElse cboCategory.SelectedItem.Value = frmAdminMarginSummary.CATEGORY.ALL Then
            cboExchange.Enabled = False
            cboMarket.Enabled = False
            cboSegment.Enabled = False
        Else
            cboExchange.Enabled = True
            cboMarket.Enabled = True
            cboSegment.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Passes all three location combos to objUtil on every exchange change; the market handler
    ''' below does the same for market changes.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        objUtil.OnExchangesChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), True, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        objUtil.OnMarketChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), True, Nothing, False)
    End Sub

#End Region

#Region "Requests"

    ''' <summary>
    ''' Validates the MTM filters before a full reload. In range mode both bounds must be numeric
    ''' and min strictly below max, e.g. min 500 with max 100, or min 100 with max 100, is rejected
    ''' with focus on the max box. Otherwise a non-All filter type needs a numeric value, so an
    ''' empty value is rejected here even though SendDepositRequest would send 0 for it.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        If Me.chkrange.Checked = True Then
            If (Not IsNumeric(txtMinRange.Text)) Then
                ShowMessageBox(Me, EnterNumericVal, g_MessageCaption, Me.Text, MessageBoxIcon.Asterisk)
                txtMinRange.Focus()
                Exit Sub
            End If
            If (Not IsNumeric(txtMaxRange.Text)) Then
                ShowMessageBox(Me, EnterNumericVal, g_MessageCaption, Me.Text, MessageBoxIcon.Asterisk)
                txtMaxRange.Focus()
                Exit Sub
            End If
            If (Double.Parse(txtMinRange.Text) >= Double.Parse(txtMaxRange.Text)) Then
                ShowMessageBox(Me, Max_Should_be_greater_than_Min, g_MessageCaption, Me.Text, MessageBoxIcon.Asterisk)
                txtMaxRange.Focus()
                Exit Sub
            End If
        Else
            If Not cboMTMPFilterType.SelectedItem.Trim.ToUpper = GetAllName Then
                If Not IsNumeric(txtMTMPFilterTypeValue.Text) Then
                    ShowMessageBox(Me, EnterNumericVal, g_MessageCaption, Me.Text, MessageBoxIcon.Asterisk)
                    txtMTMPFilterTypeValue.Focus()
                    Exit Sub
                End If
            End If
        End If
        SendDepositRequest(ctlUSBackOfficeId.SubUserBackOfficeId, True)
    End Sub

    ''' <summary>
    ''' Clears the column filters, then flips Filtered twice so the grid re-applies filtering while
    ''' ending in the state it started in.
    ''' </summary>
    Private Sub btnResetFilters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResetFilters.Click
        ctlInheritedList.ResetColumnFiltering()
        ctlInheritedList.BeginUpdate()
        If ctlInheritedList.Filtered = True Then
            ctlInheritedList.Filtered = False
            ctlInheritedList.Filtered = True
        Else
            ctlInheritedList.Filtered = True
            ctlInheritedList.Filtered = False
        End If
        ctlInheritedList.EndUpdate()
        Logger.WriteLog(MarginSummaryResetFilters)
    End Sub

    ''' <summary>
    ''' Cancels orders for the checked rows after confirmation. The Tag set below tells
    ''' CreateBatchRequestString to read checked rows rather than all rows, so it must be set before
    ''' that call. The cursor is reset on every path, including No at the prompt.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim strParam(5) As String
        Dim strValue(5) As String
        Me.Cursor = Cursors.WaitCursor
        If ctlInheritedList.CheckedObjects.Count = 0 Then
            MyMessage.Show(MarginSummarySelectRecord, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
            Me.Cursor = Cursors.Default
        Else
            ' Only the first checked row is tested; a placeholder row whose first cell is
            ' NonDisplayString counts as no selection.
            If ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(0), 0) = NonDisplayString Then
                MyMessage.Show(MarginSummarySelectRecord, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                Me.Cursor = Cursors.Default
            Else
                If MyMessage.Show(MarginSummaryAreYouSure, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Exclamation) = CommonDialog.CustomDialogResults.Yes Then
                    btnCancel.Tag = UserAction.Cancel.ToUpper

                    strParam(0) = Constants.SearchConstants.PARAMUSERID

                    strValue(0) = CreateBatchRequestString()

                    Try
                        Me.EnableCancelCloseButtons(False)
                        ' The reply is pipe-delimited: field 0 is the status flag, and field 1 is
                        ' the message shown when the status is anything but SUCCESS_FLAG.
                        Dim strAdminDeleteOrderResponse As String = SendRequestToServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParam, strValue, False, Nothing, False, Constants.EMPTY_STRING)
                        Dim strAdminDeleteOrderResponseSplit() As String = strAdminDeleteOrderResponse.Split("|"c)
                        If strAdminDeleteOrderResponseSplit(0) <> Constants.General.SUCCESS_FLAG Then
                            MyMessage.Show(strAdminDeleteOrderResponseSplit(1).ToString(), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(SquareOff & ex.Message)
                    End Try
                    ' Buttons and cursor are restored after the Try block, so a failed request
                    ' still leaves the form usable.
                    Me.EnableCancelCloseButtons(True)
                    Me.Cursor = Cursors.Default
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancels orders for every row. CreateBatchRequestString tests btnCancel.Tag first and every
    ''' build clears both tags, so the Cancel_All tag set here selects its all-rows branch, which
    ''' joins the first-column text of every item.
    ''' </summary>
    Private Sub btnCancelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelAll.Click

        Dim strParam(5) As String
        Dim strValue(5) As String
        ' A first cell equal to NonDisplayString means the grid holds only a placeholder row.
        If ctlInheritedList.GetItemAt(0, 0) = NonDisplayString Then
            MyMessage.Show(MarginSummarySelectRecord, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
        Else
            If MyMessage.Show(MarginSummaryCancelAll, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Exclamation) = CommonDialog.CustomDialogResults.Yes Then
                btnCancelAll.Tag = UserAction.Cancel_All.ToUpper
                strParam(0) = Constants.SearchConstants.PARAMUSERID

                strValue(0) = CreateBatchRequestString()

                Try
                    Me.Cursor = Cursors.Default
                    Me.EnableCancelCloseButtons(False)

                    Dim strAdminDeleteOrderResponse As String = SendRequestToServer(Constants.Orders.SERVLET_NAME_ADMINDELETE_ORDER, strParam, strValue, False, Nothing, False, Constants.EMPTY_STRING)
                    Dim strAdminDeleteOrderResponseSplit() As String = strAdminDeleteOrderResponse.Split("|"c)
                    If strAdminDeleteOrderResponseSplit(0) <> Constants.General.SUCCESS_FLAG Then
                        MyMessage.Show(strAdminDeleteOrderResponseSplit(1).ToString(), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                    End If
                Catch ex As Exception
                    Logger.WriteLog(SquareOffAll & ex.Message)
                End Try
                Me.EnableCancelCloseButtons(True)
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Squares off positions for the checked rows. Back-office ids are read from whichever column
    ''' is titled BACKOFFICE and joined with EXECUTED_QTY_SEPERATOR into the value of the only
    ''' parameter that is set.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim reader As Integer
        Dim strResponseSplit() As String
        Dim strResponse As String
        Dim ColumnCounter As Byte = 0
        Dim strParams() As String
        Dim strValues() As String
        Dim intCounter As Integer = 0
        Dim strReqString As String = Constants.EMPTY_STRING
        Dim iLineCounter As Integer
        ' Declared with Count as the upper bound, so it has one spare slot that the join skips;
        ' e.g. 3 checked rows give 4 slots, and the loop from 1 to 2 appends slots 1 and 2 to slot
        ' 0.
        Dim strBackOfficeIds(ctlInheritedList.CheckedObjects.Count) As String

        If ctlInheritedList.GetItemAt(0, 0) <> Constants.EMPTY_STRING Then
            If ctlInheritedList.CheckedObjects.Count = 0 Then
                MyMessage.Show(MarginSummaryNoOrderSelected, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                Exit Sub
            End If
        Else
            MyMessage.Show(MarginSummarySelectRecord, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
            Exit Sub
        End If
        Try
            ' Buttons are disabled before the confirmation prompt and re-enabled after the Try
            ' block, so answering No also restores them.
            Me.EnableCancelCloseButtons(False)
            Me.Cursor = Cursors.WaitCursor
            ' Sized from the checked count, but only slot 0 of each array is filled.
            strParams = New String(ctlInheritedList.CheckedObjects.Count * 6 + 3) {}
            strValues = New String(ctlInheritedList.CheckedObjects.Count * 6 + 3) {}
            intCounter = 0
            strParams(0) = Constants.SearchConstants.PARAMUSERID
            strValues(0) = Constants.EMPTY_STRING
            If MyMessage.Show(MarginSummaryReconfirm, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                For reader = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    With ctlInheritedList
                        For ColumnCounter = 0 To .Columns.Count - 1
                            If .Columns(ColumnCounter).Text = Constants.Orders.BACKOFFICE Then
                                strBackOfficeIds(intCounter) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(reader), ColumnCounter)
                                intCounter += 1
                            End If
                        Next
                    End With
                Next
                strReqString = strBackOfficeIds(0)
                For iLineCounter = 1 To strBackOfficeIds.GetLength(0) - 2
                    strReqString = strReqString & Constants.EXECUTED_QTY_SEPERATOR & strBackOfficeIds(iLineCounter)
                Next
                strValues(0) = strReqString
                strResponse = SendRequestToServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, strParams, strValues, False, Nothing, False, Constants.EMPTY_STRING)
                strResponseSplit = strResponse.Split("|"c)
                ' Unlike the cancel handlers, a message is shown only when the status equals
                ' Constants.Fail.
                If strResponseSplit(0) = Constants.Fail Then
                    MyMessage.Show(strResponseSplit(1).ToString(), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(SquareOffAll & ex.Message)
        End Try
        Me.EnableCancelCloseButtons(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Squares off every row without requiring checks. It sends the first-column text of all items
    ''' joined with EXECUTED_QTY_SEPERATOR, and its confirmation uses the cancel-all prompt.
    ''' </summary>
    Private Sub btnSquareOffAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOffAll.Click
        Dim strResponseSplit() As String
        Dim reader As Integer
        Dim ColumnCounter As Byte = 0
        Dim strParams() As String
        Dim strValues() As String
        Dim intCounter As Integer
        ' Items.Count as the upper bound leaves one spare slot that the join skips, e.g. rows A, B
        ' and C produce A, separator, B, separator, C.
        Dim strOrderID(ctlInheritedList.Items.Count) As String
        Dim iLineCounter As Integer
        Dim strReqString As String = Constants.EMPTY_STRING
        ' An empty first cell is treated as an empty grid.
        If ctlInheritedList.GetItemAt(0, 0) = Constants.EMPTY_STRING Then
            MyMessage.Show(MarginSummaryNoOrderSelected, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
        Else
            Try
                Me.EnableCancelCloseButtons(False)
                Me.Cursor = Cursors.WaitCursor
                strParams = New String(ctlInheritedList.Items.Count * 6 + 3) {}
                strValues = New String(ctlInheritedList.Items.Count * 6 + 3) {}
                strParams(0) = Constants.SearchConstants.PARAMUSERID
                intCounter = 0
                Dim strResponse As String
                If MyMessage.Show(MarginSummaryCancelAll, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                    For reader = 0 To ctlInheritedList.Items.Count - 1
                        strOrderID(intCounter) = ctlInheritedList.Items(reader).Text
                        intCounter += 1
                    Next
                    strReqString = strOrderID(0)
                    For iLineCounter = 1 To strOrderID.GetLength(0) - 2
                        strReqString = strReqString & Constants.EXECUTED_QTY_SEPERATOR & strOrderID(iLineCounter)
                    Next
                    strValues(0) = strReqString
                    strResponse = SendRequestToServer(Constants.Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, strParams, strValues, False, Nothing, False, Constants.EMPTY_STRING)
                    strResponseSplit = strResponse.Split("|"c)
                    If strResponseSplit(0) = Constants.Fail Then
                        MyMessage.Show(strResponseSplit(1).ToString(), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Information)
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(SquareOffAll & ex.Message)
            End Try
            Me.EnableCancelCloseButtons(True)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ctlInheritedList.ResetColumnFiltering()
        Me.Close()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Disables or enables every action button together, Find included, so no second request can be
    ''' started while one is being sent.
    ''' </summary>
    Private Sub EnableCancelCloseButtons(ByVal blnEnable As Boolean)
        btnCancel.Enabled = blnEnable
        btnCancelAll.Enabled = blnEnable
        btnFind.Enabled = blnEnable
        btnSquareOff.Enabled = blnEnable
        btnSquareOffAll.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Clears the action tags that CreateBatchRequestString uses to choose which rows to read.
    ''' </summary>
    Private Sub ResetActionTags()
        btnCancel.Tag = Constants.EMPTY_STRING
        btnCancelAll.Tag = Constants.EMPTY_STRING
    End Sub

    ''' <summary>
    ''' Builds the id list for an admin delete request, choosing rows by which button's Tag is set:
    ''' Cancel takes the BACKOFFICE column of checked rows, and Cancel_All takes the first-column
    ''' text of every row. Values are joined with EXECUTED_QTY_SEPERATOR, and both tags are cleared
    ''' after each build. Returns an empty string when no tag matches or when nothing is checked in
    ''' Cancel mode.
    ''' </summary>
    Private Function CreateBatchRequestString() As String
        ' Both arrays have one slot beyond their count; the joins stop at GetLength - 2 to leave
        ' it out.
        Dim strTempArray(ctlInheritedList.CheckedObjects.Count) As String
        Dim strOrderID(ctlInheritedList.Items.Count) As String
        Dim intTempArrayIndex As Integer = 0
        Dim strReqString As String = Constants.EMPTY_STRING
        Dim iLineCounter As Integer
        Dim ColumnCounter As Byte
        If btnCancel.Tag IsNot Nothing AndAlso btnCancel.Tag.ToUpper = UserAction.Cancel.ToUpper() Then
            If ctlInheritedList.CheckedObjects.Count = 0 Then
                Return Constants.EMPTY_STRING
            Else
                Dim intCheckedIndex As Integer = 0
                For iLineCounter = 0 To ctlInheritedList.CheckedObjects.Count - 1
                    With ctlInheritedList
                        For ColumnCounter = 0 To .Columns.Count - 1
                            If .Columns(ColumnCounter).Text = Constants.Orders.BACKOFFICE Then
                                strTempArray(intCheckedIndex) = ctlInheritedList.GetItemAt(ctlInheritedList.CheckedIndices(iLineCounter), ColumnCounter)
                                intCheckedIndex += 1
                            End If
                        Next
                    End With
                Next iLineCounter
                strReqString = strTempArray(0)
                For intTempArrayIndex = 1 To strTempArray.GetLength(0) - 2
                    strReqString = strReqString & Constants.EXECUTED_QTY_SEPERATOR & strTempArray(intTempArrayIndex)
                Next
                btnCancel.Tag = Constants.EMPTY_STRING
                btnCancelAll.Tag = Constants.EMPTY_STRING
                Return strReqString
            End If
        ElseIf btnCancelAll.Tag.ToUpper = UserAction.Cancel_All.ToUpper() Then
            For iLineCounter = 0 To ctlInheritedList.Items.Count - 1
                strOrderID(intTempArrayIndex) = ctlInheritedList.Items(iLineCounter).Text
                intTempArrayIndex += 1
            Next
            '   create request string now
            ColumnCounter = 0
            strReqString = strOrderID(0)
            For intTempArrayIndex = 1 To strOrderID.GetLength(0) - 2
                strReqString = strReqString & Constants.EXECUTED_QTY_SEPERATOR & strOrderID(intTempArrayIndex)
            Next
            btnCancel.Tag = Constants.EMPTY_STRING
            btnCancelAll.Tag = Constants.EMPTY_STRING
            Return strReqString
        Else
            Return Constants.EMPTY_STRING
        End If
    End Function

    ''' <summary>
    ''' IBaseForm lookup of a value from the selected grid row. The base GetValue maps pstrName to a
    ''' FormColumnMap, whose ActualColumnName names the grid column to read. Returns Nothing for a
    ''' blank name, a missing map table or map, the KEY name, or any exception, which is only
    ''' logged.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        'pstrName contains the keymap for the column header
        Dim objValueReturn As Object = Nothing
        Dim objKeyMap As KeyMaps.FormColumnMap
        Dim strColumnName As String = Constants.EMPTY_STRING
        Dim blnColumnNameFound As Boolean = False

        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                If Not g_htKeyToColumnKeyMaps Is Nothing Then
                    objKeyMap = CType(MyBase.GetValue(pstrName, Constants.EMPTY_STRING), KeyMaps.FormColumnMap)
                    If Not objKeyMap Is Nothing Then
                        strColumnName = objKeyMap.ActualColumnName
                        blnColumnNameFound = True
                    End If
                End If
                If blnColumnNameFound Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.KEY
                        Case Else
                            objValueReturn = ctlInheritedList.GetSelectedValue(strColumnName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(GetPositionSummaryValueException & ex.Message)
        End Try
        Return objValueReturn
    End Function

    ''' <summary>
    ''' Handles the grid's column-resize completion and is also called from WndProc; either way it
    ''' reruns the Find button's validation and full reload.
    ''' </summary>
    Private Sub AfterResize() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind_Click(Me, New EventArgs)
    End Sub

    Private Sub DoubleClickEventHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        UserDepFlag = True
        SendUserDepositPreeditRequest()
        UserDepFlag = False
    End Sub

    ''' <summary>
    ''' Fetches details for the first selected row, sending its first-column value under the
    ''' turnover summary key. A non-zero status field shows field 1 as an error; otherwise the
    ''' summary grid shrinks to 200 pixels high and the detail grid is filled and shown. Exceptions
    ''' are shown to the user rather than logged.
    ''' </summary>
    Private Sub SendUserDepositDetailRequest()
        Me.Cursor = Cursors.WaitCursor
        If ctlInheritedList.SelectedIndices.Count <> 0 Then
            mstrDeailsParams(0) = ctlInheritedList.GetItemAt(ctlInheritedList.SelectedIndices(0), 0)
            Try
                Dim objRecordHelper As RecordHelper
                Dim strResponse As String = SendRequestToServer(Constants.RmsConstants.URL_MARGIN_DETAILS, mstrSummaryParams, mstrDeailsParams, False, Nothing, False, Constants.EMPTY_STRING)
                objRecordHelper = New RecordHelper(strResponse)
                If Convert.ToInt16(objRecordHelper.getField(0, 0)) <> 0 Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(objRecordHelper.getField(0, 1), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                Else
                    ctlInheritedList.Height = 200
                    ctlDetailInheritedList.SetMessage(objRecordHelper)
                    ctlDetailInheritedList.Visible = True
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Information)
            End Try

        Else
            Me.Cursor = Cursors.Default
            MyMessage.Show(MarginSummarySelectRecord, g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Requests pre-edit data for the selected row, sending its back-office value under the f_Id
    ''' name; the reply goes to HandleUserDepositSubscribeResponse.
    ''' </summary>
    Private Sub SendUserDepositPreeditRequest()
        Try
            ' Passes for administrators, for the login formed by g_strAdminLoginPrefix and
            ' g_strAdminLoginSuffix, and for normal users who have sub-users; everyone else gets
            ' no request.
            If Not (g_LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso g_LoginDetails.UserLoginId <> g_strAdminLoginPrefix & g_strAdminLoginSuffix) OrElse _
                  (g_LoginDetails.UserType = Constants.UserBean.USER_TYPE_NORMAL AndAlso g_LoginDetails.HasSubUsers = True) Then

                Dim strParams(2) As String
                Dim strValues(2) As String

                If UserDepFlag Then
                    strParams(0) = Constants.UserDepositBean.f_Id
                    strValues(0) = ctlInheritedList.GetSelectedValue(Constants.UserDepositBean.f_BackOfficeId)
                    SendRequestToServer(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, strParams, strValues, False, mobjCallBackForOpenDepositScreen, False, Constants.EMPTY_STRING)
                End If
            End If
        Catch ex As Exception
            Logger.WriteLog(GetPositionSummaryException & ex.Message)
        End Try
    End Sub

#End Region

#Region "Responses"

    ''' <summary>
    ''' Marshals itself onto the UI thread and blocks the calling thread, polling every 5 ms, until
    ''' the UI-side call has finished, including the modal deposit form it may open. On the UI
    ''' thread a SUCCESS_FLAG status opens frmUserDeposit modally with values from the selected row.
    ''' </summary>
    Private Sub HandleUserDepositSubscribeResponse(ByVal pstrResult As String)
        If InvokeRequired = True Then
            Dim asynResult As IAsyncResult = BeginInvoke(Me.mobjCallBackForOpenDepositScreen, New Object() {pstrResult})
            While Not asynResult.IsCompleted
                Thread.Sleep(5)
            End While
            EndInvoke(asynResult)
        Else
            SyncLock Me
                Try
                    Dim orecordHelper As RecordHelper = New RecordHelper(pstrResult)
                    If orecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                        Dim strBackOfficeId As String = ctlInheritedList.GetSelectedValue(Constants.UserDepositBean.f_BackOfficeId)
                        If strBackOfficeId.Trim.Length = 0 Then
                            strBackOfficeId = Constants.General.ADD_MODE
                        End If
                        Dim omyUserDeposit As New frmUserDeposit
                        omyUserDeposit.BackOfficeId = Constants.UserDepositBean.f_Id
                        omyUserDeposit.Id = ctlInheritedList.GetSelectedValue(Constants.UserDepositBean.f_BackOfficeId)
                        omyUserDeposit.BackOfficeIdVal = ctlInheritedList.GetSelectedValue(Constants.UserDepositBean.f_LoginId)
                        omyUserDeposit.ShowDialog()
                    End If
                Catch ex As Exception
                    Logger.WriteLog(GetPositionSummaryResponse & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub
#End Region

#Region "Auto Refresh"

    ''' <summary>
    ''' Turning auto refresh on runs an immediate validated search and starts the five-minute
    ''' reload; turning it off stops the timer, and AutoRefresh then ignores trades too.
    ''' </summary>
    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        mblnAutoRefreshOn = chkAutoRefresh.Checked
        If mblnAutoRefreshOn Then
            btnFind_Click(Nothing, Nothing)
            tmrRefresh.Enabled = True
        Else
            tmrRefresh.Enabled = False
        End If
    End Sub

    'pass the trade record with margin summary columns and call this only when margin summary is visible
    Public Sub AutoRefresh(ByVal pobjTradeRecordHelper As RecordHelper)
        ' Nothing happens until Load has finished. Field 32 holds either a permission prefix or
        ' the back office; for the three listed prefixes the back office is taken from field 17
        ' instead.
        If mblnHTTPRequestFlag = True Then
            Try
                Dim strBackOffice As String
                If pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = Constants.EQ_PREFIX_PERMSSN OrElse pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = Constants.EQTY_PREFIX_PERMSSN OrElse pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper = Constants.EQ_EQTY_PREFIX_PERMSSN Then
                    strBackOffice = pobjTradeRecordHelper.getField(0, 17).Trim.ToUpper
                Else
                    strBackOffice = pobjTradeRecordHelper.getField(0, 32).Trim.ToUpper
                End If
                ' Only trades that fit the last full reload's filters join the batch. The first
                ' one creates the list and a one-shot timer due in 2000 ms with period 0; later
                ' ones in that window add their back office once, so five trades for BO1 and one
                ' for BO2 yield the list BO1, BO2.
                If mblnAutoRefreshOn AndAlso ValueTakenCareByAutoRefresh(pobjTradeRecordHelper, strBackOffice) Then
                    If tmrAutoRefresh Is Nothing Then
                        lstofStrAutoRefreshSymbol = New List(Of String)
                        tmrAutoRefresh = New System.Threading.Timer(New TimerCallback(AddressOf CallAutoRefresh), Nothing, 2000, 0)
                    End If
                    Try
                        ' If CallAutoRefresh has already cleared the list but not yet the timer,
                        ' the list is Nothing here; the exception is swallowed and that back
                        ' office misses this round.
                        If Not lstofStrAutoRefreshSymbol.Contains(strBackOffice) Then
                            lstofStrAutoRefreshSymbol.Add(strBackOffice)
                        End If
                    Catch ex As System.NullReferenceException
                    End Try
                End If
            Catch ex As Exception
                Logger.WriteLog(GetPositionSummaryAutorefreshException & ex.Message)
            End Try
        End If
    End Sub


#Region "Auto Refresh"
    ''' <summary>
    ''' Timer callback, running off the UI thread. More than two distinct back offices collapse into
    ''' one request with an empty back office; otherwise one request is sent per back office. All
    ''' use pblnReloadGrid False, so they are re-posted to the UI thread and answered by
    ''' HandleAsynchronousResponse. Clearing the list and the timer reference lets the next matching
    ''' trade start a fresh batch.
    ''' </summary>
    Private Sub CallAutoRefresh()
        Try
            If lstofStrAutoRefreshSymbol IsNot Nothing Then
                If lstofStrAutoRefreshSymbol.Count > 2 Then
                    SendDepositRequest(Constants.EMPTY_STRING, False)
                Else
                    For i As Integer = 0 To lstofStrAutoRefreshSymbol.Count - 1
                        SendDepositRequest(lstofStrAutoRefreshSymbol.Item(i), False)
                    Next
                End If
                lstofStrAutoRefreshSymbol = Nothing
            End If
            tmrAutoRefresh = Nothing
        Catch ex As Exception
            Logger.WriteLog(GetPositionSummaryCallAutorefreshException & ex.Message)
        End Try
    End Sub
#End Region

#Region "Send Request"
    Private Delegate Sub SendDepositRequestDelegate(ByVal pstrBackOfficeId As String, ByVal pblnReloadGrid As Boolean)

    ''' <summary>
    ''' Sends a margin summary search for one back office, written into both the login and the
    ''' back-office slots. Called off the UI thread, it re-posts itself with BeginInvoke and returns
    ''' at once. pblnReloadGrid True saves the filter snapshot and asks for a full grid rebuild;
    ''' False asks only for updates to rows already shown. The interop URL is used when
    ''' g_blnUseInteropSearch is set.
    ''' </summary>
    Private Sub SendDepositRequest(ByVal pstrBackOfficeId As String, ByVal pblnReloadGrid As Boolean)
        If InvokeRequired = True Then
            If statusCallback Is Nothing Then
                statusCallback = New SendDepositRequestDelegate(AddressOf SendDepositRequest)
            End If
            stateInfo(0) = pstrBackOfficeId
            stateInfo(1) = pblnReloadGrid
            BeginInvoke(statusCallback, New Object() {pstrBackOfficeId, pblnReloadGrid})
        Else
            Try

                mstrSearchParams(1) = pstrBackOfficeId
                mstrSearchParams(2) = pstrBackOfficeId
                ' A disabled combo means its filter is off, so an empty string is sent in its
                ' slot.
                If cboExchange.Enabled = True Then
                    mstrSearchParams(3) = objUtil.GetExchangeId(CType(cboExchange, ComboBox))
                Else
                    mstrSearchParams(3) = Constants.EMPTY_STRING
                End If
                If cboMarket.Enabled = True Then
                    mstrSearchParams(4) = objUtil.GetMarketId(CType(cboMarket, ComboBox))
                Else
                    mstrSearchParams(4) = Constants.EMPTY_STRING
                End If
                If cboSegment.Enabled = True Then
                    mstrSearchParams(8) = objUtil.GetSegmentId(CType(cboSegment, ComboBox))
                Else
                    mstrSearchParams(8) = Constants.EMPTY_STRING
                End If
                ' Category combo value as a number: -1 All, 0 User, 1 Securities, 2 Commodities.
                mstrSearchParams(7) = CInt(Convert.ToInt16(cboCategory.SelectedItem.Value))
                If chkIntraday.Checked = True Then
                    mstrSearchParams(6) = Constants.TradeIndicator_Y
                Else
                    mstrSearchParams(6) = Constants.TradeIndicator_N
                End If

                If chkbuyoption.Checked = True Then
                    mstrSearchParams(13) = Constants.TRUEFLAG
                Else
                    mstrSearchParams(13) = Constants.FALSEFLAG
                End If

                ' Range mode sends filter type 0 with the raw min and max text. Otherwise All or
                ' blank sends 0, the commodity category name 1 and the security name 2, each with
                ' an empty value sent as 0. Any other selection leaves slots 9 and 10 as the
                ' previous request left them.
                If Me.chkrange.Checked = True Then
                    mstrSearchParams(9) = 0
                    mstrSearchParams(10) = NonDisplayString
                    mstrSearchParams(11) = txtMinRange.Text
                    mstrSearchParams(12) = txtMaxRange.Text
                Else
                    mstrSearchParams(11) = Constants.EMPTY_STRING
                    mstrSearchParams(12) = Constants.EMPTY_STRING
                    If cboMTMPFilterType.SelectedItem.Trim.Length = 0 OrElse cboMTMPFilterType.SelectedItem.Trim.ToUpper = GetAllName Then
                        mstrSearchParams(9) = 0
                        mstrSearchParams(10) = NonDisplayString
                    ElseIf cboMTMPFilterType.SelectedItem.ToUpper = Constants.UserDepositBean.PARAMCATEGORYCOMMODITY.ToUpper Then
                        mstrSearchParams(9) = 1
                        If txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                            mstrSearchParams(10) = 0
                        Else
                            mstrSearchParams(10) = txtMTMPFilterTypeValue.Text
                        End If
                    ElseIf cboMTMPFilterType.SelectedItem.ToUpper = GetSecurity.ToUpper Then
                        mstrSearchParams(9) = 2
                        If txtMTMPFilterTypeValue.Text.Trim.Length = 0 Then
                            mstrSearchParams(10) = 0
                        Else
                            mstrSearchParams(10) = txtMTMPFilterTypeValue.Text
                        End If
                    End If
                End If

                If pblnReloadGrid Then
                    Try
                        Me.Cursor = Cursors.WaitCursor
                        ' The snapshot must match the request being sent, because
                        ' ValueTakenCareByAutoRefresh later judges pushed trades against it.
                        SaveInProcCbosState()
                        btnFind.Focus()
                        EnableCancelCloseButtons(False)
                        If g_blnUseInteropSearch Then
                            SendRequestToServer(Constants.RmsConstants.URL_MARGIN_SUMMARY_INTEROP, mstrColumns, mstrSearchParams, False, mobjSearchParams, False, Constants.EMPTY_STRING)
                        Else
                            SendRequestToServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, mstrColumns, mstrSearchParams, False, mobjSearchParams, False, Constants.EMPTY_STRING)
                        End If
                    Catch ex As Exception
                        Logger.WriteLog(ReloadGridException & ex.Message)
                    End Try
                    EnableCancelCloseButtons(True)
                    Me.Cursor = Cursors.Default
                Else
                    ' Incremental replies go to HandleAsynchronousResponse, which only updates
                    ' rows already in the grid.
                    If mobjResponseParams Is Nothing Then
                        mobjResponseParams = New HTTPHelper.ResponseReturned(AddressOf HandleAsynchronousResponse)
                    End If
                    If g_blnUseInteropSearch Then
                        SendRequestToServer(Constants.RmsConstants.URL_MARGIN_SUMMARY_INTEROP, mstrColumns, mstrSearchParams, False, mobjResponseParams, False, Constants.EMPTY_STRING)
                    Else
                        If SendRequestToServer(Constants.RmsConstants.URL_MARGIN_SUMMARY, mstrColumns, mstrSearchParams, False, mobjResponseParams, False, Constants.EMPTY_STRING) Then
                        End If
                    End If
                End If
            Catch ex As Exception
                Logger.WriteLog(SendMessageException & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Full-reload reply handler. From another thread it posts itself to the UI thread and waits,
    ''' polling every 5 ms. On the UI thread an error is shown only when the status is non-zero and
    ''' fewer than five records arrived; otherwise the grid is cleared, refilled and its first row
    ''' selected. AdjustAvgPrcDecimal then reformats the grid in every case.
    ''' </summary>
    Private Sub HandleUserDepositResponse(ByVal pstrResult As String)
        If InvokeRequired Then
            Dim asynResult As IAsyncResult = BeginInvoke(Me.mobjSearchParams, New Object() {pstrResult})
            While Not asynResult.IsCompleted
                Thread.Sleep(5)
            End While
            EndInvoke(asynResult)
        Else
            SyncLock Me
                Try

                    'if data is not passed then make it empty instead of object_Null
                    pstrResult = pstrResult.Replace(NullDataProvidedBySearch, NonDisplayString)
                    Dim objrecordHelper As RecordHelper = New RecordHelper(pstrResult)
                    ' A non-numeric status field makes Convert.ToInt16 throw before the grid is
                    ' cleared; the exception is logged and the old rows stay.
                    If Convert.ToInt16(objrecordHelper.getField(0, 0)) <> 0 And objrecordHelper.records.Length < 5 Then
                        MyMessage.Show(objrecordHelper.getField(0, 1), g_MessageCaption, Me.MyText, CommonDialog.CustomDialogIcons.Exclamation)
                    Else
                        ctlInheritedList.Clear()
                        ctlInheritedList.SetMessage(objrecordHelper)
                        If ctlInheritedList.Items.Count > 0 Then
                            ctlInheritedList.Items(0).Selected = True
                            ctlInheritedList.Items(0).Focused = True
                        End If
                    End If
                Catch ex As Exception
                    Logger.WriteLog(ReloadGridException & ex.Message)
                End Try
                AdjustAvgPrcDecimal()
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Rewrites every numeric cell except the back-office column to two decimals via
    ''' objMarginUtil.TruncateNumber and FormatNumber, with digit grouping when g_blnUseComma is
    ''' set. E.g. if TruncateNumber returns 1234.5, the cell shows 1,234.50 with grouping or 1234.50
    ''' without. Empty cells in the average price, last trade price, LTP and LTQ columns get
    ''' g_strNoDataToDisplay, then the grid's caches are cleared. Always returns True.
    ''' </summary>
    Public Function AdjustAvgPrcDecimal() As Boolean
        Dim objbase As Object
        Dim strValue As String = ZeroString
        Dim strVoidColValue As String = NonDisplayString
        Dim strFoundVoidColName As String = ZeroString
        Dim shtFoundColIdx As Short = -999
        Dim shtLTPColoumIndx As Short = -999
        Dim shtLTQColoumIndx As Short = -999
        Dim shtFoundMKTPriceColIdx As Short = -999
        Dim shtBOColIdx As Short = -999
        Dim shtFoundAvgPrcColIdx As Short = -999

        shtFoundColIdx = CShort(ctlInheritedList.GetColumnIndex(Constants.PriceFeed.last_trade_price))
        shtLTPColoumIndx = CShort(ctlInheritedList.GetColumnIndex(Constants.Trade.LAST_TRADED_PRICE_LTP))
        shtLTQColoumIndx = CShort(ctlInheritedList.GetColumnIndex(Constants.Trade.LAST_TRADED_QTY_LTQ))
        shtBOColIdx = CShort(ctlInheritedList.GetColumnIndex(Constants.Orders.BACKOFFICE))
        shtFoundAvgPrcColIdx = CShort(ctlInheritedList.GetColumnIndex(Constants.AVGPRICE))
        Dim objMember As System.Reflection.FieldInfo()
        For iLineCounter As Integer = 0 To ctlInheritedList.GetItemCount() - 1
            With ctlInheritedList
                objbase = .GetModelObject(iLineCounter)
                objMember = objbase.GetType.GetFields()
                For ColumCount As Integer = 0 To ctlInheritedList.Columns.Count - 1
                    'skip backoffice column
                    If shtBOColIdx <> 999 AndAlso shtBOColIdx = ColumCount Then
                        Continue For
                    End If

                    ' Cell text is read from the row's model object rather than from the rendered
                    ' item.
                    strValue = .GetValueOfObjectAt(objbase, ColumCount).Trim
                    If IsNumeric(strValue) Then

                        Dim strMsg As String = objMarginUtil.TruncateNumber(CDbl(strValue), 2)

                        Dim strPriceDisplay As String = NonDisplayString
                        If IsNumeric(strMsg) Then
                            If g_blnUseComma Then
                                strPriceDisplay = FormatNumber(strMsg, 2, TriState.True, TriState.UseDefault, TriState.True)
                            Else
                                strPriceDisplay = FormatNumber(strMsg, 2, TriState.True, TriState.UseDefault, TriState.False)
                            End If

                            ctlInheritedList.SetModifiedValueToRecord(strPriceDisplay, iLineCounter, ColumCount, False, True)
                        Else
                            ctlInheritedList.SetModifiedValueToRecord(strMsg, iLineCounter, ColumCount, False, True)
                        End If

                    Else
                        If strValue = Constants.EMPTY_STRING Then

                            ' Only these four price and quantity columns get the no-data text;
                            ' other empty cells stay blank.
                            If (shtFoundAvgPrcColIdx <> -999 AndAlso shtFoundAvgPrcColIdx = ColumCount) OrElse _
                                (shtLTQColoumIndx <> -999 AndAlso shtLTQColoumIndx = ColumCount) OrElse _
                                (shtFoundColIdx <> -999 AndAlso shtFoundColIdx = ColumCount) OrElse _
                                (shtLTPColoumIndx <> -999 AndAlso shtLTPColoumIndx = ColumCount) Then
                                ctlInheritedList.SetModifiedValueToRecord(g_strNoDataToDisplay, iLineCounter, ColumCount, False, True)
                            End If
                        End If
                    End If
                Next
            End With
        Next
        ctlInheritedList.ClearCachedInfo()
        ctlInheritedList.ClearCache()


        Return True

    End Function

    ''' <summary>
    ''' Applies an incremental response to rows already in the grid; returned rows with no match are
    ''' not added. Calls from other threads are posted to the UI thread.
    ''' </summary>
    Public Sub HandleAsynchronousResponse(ByVal pstrResult As String)
        Dim objRecordHelper As RecordSplitter.RecordHelper
        ' Posts without waiting, unlike the full-reload handler, so the calling thread is not held
        ' up.
        If InvokeRequired Then
            BeginInvoke(New HTTPHelper.ResponseReturned(AddressOf HandleAsynchronousResponse), New Object() {pstrResult})
            Exit Sub
        End If
        SyncLock Me
            If Not String.IsNullOrWhiteSpace(pstrResult) Then
                Dim scolAver As Integer = -1
                Dim scolBO As Integer = -1
                Dim scolExch As Integer = -1
                Dim sc As Integer = -1
                Dim arrOrdIndex() As Integer
                objRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

                If objRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    If objRecordHelper.getRecords.Length > 4 Then ' the margin quotes were not coming when the margin quotes grid was empty
                        ctlInheritedList.BeginUpdate()
                        ctlInheritedList.SuspendLayout()
                        Try

                            scolAver = ctlInheritedList.GetColumnIndex(Constants.AVGPRICE)
                            scolBO = ctlInheritedList.GetColumnIndex(Constants.Orders.BACKOFFICE)
                            scolExch = ctlInheritedList.GetColumnIndex(Constants.SearchConstants.PARAMEXCHANGE)
                            ' Candidate grid rows are those whose average-price cell equals the
                            ' average price of the returned row. Each returned row is then
                            ' matched only among its candidates, by back office and exchange,
                            ' ignoring case and surrounding spaces.
                            For iLineCounter As Integer = 0 To objRecordHelper.getField(0, 2) - 1
                                ' SetModifiedValueToRecord reads record 5, so the row is put there.
                                objRecordHelper.records(5) = objRecordHelper.records(5 + iLineCounter)
                                ' With a count of 2 in field 2, returned rows sit in records 5 and
                                ' 6; on the second pass record 6 is read here by name and, through
                                ' the copy above, by SetModifiedValueToRecord.
                                arrOrdIndex = ctlInheritedList.FindTextMatchsInRange(objRecordHelper.getFieldByName(5 + iLineCounter, Constants.AVGPRICE, 1), 0, scolAver, False)
                                For ifindcount As Integer = 0 To arrOrdIndex.Length - 1
                                    If objRecordHelper.getFieldByName(5 + iLineCounter, Constants.Orders.BACKOFFICE, 1).Trim.ToUpper = ctlInheritedList.GetItemAt(arrOrdIndex(ifindcount), scolBO).Trim.ToUpper AndAlso _
                                  objRecordHelper.getFieldByName(5 + iLineCounter, Constants.SearchConstants.PARAMEXCHANGE, 1).Trim.ToUpper = ctlInheritedList.GetItemAt(arrOrdIndex(ifindcount), scolExch).Trim.ToUpper Then
                                        ' Updates that grid row from the helper, redraws it and
                                        ' selects it; if several grid rows match the same returned
                                        ' row, each of them is updated.
                                        ctlInheritedList.SetModifiedValueToRecord(objRecordHelper, arrOrdIndex(ifindcount))
                                        ctlInheritedList.RefreshRow(arrOrdIndex(ifindcount))
                                        ctlInheritedList.SetFocusNSelection(arrOrdIndex(ifindcount), True)

                                    End If
                                Next
                            Next
                        Catch ex As Exception
                            Logger.WriteLog(MarginSummaryRefreshMarketDataException & ex.Message)
                        End Try
                        ' Layout and updates resume even after an exception, because the Catch
                        ' sits inside the BeginUpdate block.
                        ctlInheritedList.ResumeLayout()
                        ctlInheritedList.EndUpdate()
                    End If
                Else
                    ' A non-success status is only logged, with field 1 as the message.
                    Logger.WriteLog(CouldNotLogonToServer & objRecordHelper.getField(0, 1))
                End If
            End If
        End SyncLock
    End Sub

#End Region

    ''' <summary>
    ''' Records the combos' display text rather than ids, so ValueTakenCareByAutoRefresh compares
    ''' trade fields against what the combos showed at the last full reload.
    ''' </summary>
    Private Sub SaveInProcCbosState()
        mstrSummaryParams2(0) = cboExchange.Text
        mstrSummaryParams2(1) = ctlUSBackOfficeId.SubUserBackOfficeId
        mstrSummaryParams2(2) = cboCategory.Text
        mstrSummaryParams2(3) = chkIntraday.Checked
        mstrSummaryParams2(5) = cboSegment.Text
        mstrSummaryParams2(6) = cboMarket.Text
    End Sub

    ''' <summary>
    ''' Decides whether a pushed trade fits the last full reload's filters; any exception counts as
    ''' no match. Exchange (field 3), segment (field 4) and market, derived from the segment id and
    ''' the instrument name in field 35, must equal the saved text unless that text was blank or
    ''' ALL_EXCHANGE. The back office must equal the saved one when set. Commodity-market trades
    ''' pass only under All, User or Commodities, and others only under All, User or Securities, so
    ''' a saved Securities filter rejects a commodity trade.
    ''' </summary>
    Private Function ValueTakenCareByAutoRefresh(ByVal pobjRecordHelper As RecordHelper, ByVal pstrBackOffice As String) As Boolean
        Dim strValueTakenCareByAutoRefresh As Boolean = True
        Try
            If mstrSummaryParams2(0) IsNot Nothing AndAlso mstrSummaryParams2(0).Length > 0 AndAlso UCase(mstrSummaryParams2(0)) <> ALL_EXCHANGE AndAlso _
            pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrSummaryParams2(0).Trim.ToUpper Then
                strValueTakenCareByAutoRefresh = False
            End If
            If mstrSummaryParams2(1) IsNot Nothing AndAlso mstrSummaryParams2(1).Trim.Length > 0 AndAlso _
            pstrBackOffice.Trim.ToUpper <> mstrSummaryParams2(1).Trim.ToUpper Then
                strValueTakenCareByAutoRefresh = False
            End If
            Dim strSegment As String = objUtil.GetSegmentId(pobjRecordHelper.getField(0, 4).Trim)
            Dim strMarket As String = objUtil.GetMarketIDBasedOnSegmentNInstrumentName(strSegment, pobjRecordHelper.getField(0, 35).Trim)
            If mstrSummaryParams2(5) IsNot Nothing AndAlso mstrSummaryParams2(5).Trim.Length > 0 AndAlso UCase(mstrSummaryParams2(5)) <> ALL_EXCHANGE AndAlso _
                pobjRecordHelper.getField(0, 4).Trim.ToUpper <> mstrSummaryParams2(5).Trim.ToUpper Then
                strValueTakenCareByAutoRefresh = False
            End If
            If mstrSummaryParams2(6) IsNot Nothing AndAlso mstrSummaryParams2(6).Trim.Length > 0 AndAlso UCase(mstrSummaryParams2(6)) <> ALL_EXCHANGE AndAlso _
                objUtil.GetMarketString(strMarket).Trim.ToUpper <> mstrSummaryParams2(6).Trim.ToUpper Then
                strValueTakenCareByAutoRefresh = False
            End If

            If mstrSummaryParams2(2) IsNot Nothing AndAlso mstrSummaryParams2(2).Trim.Length > 0 AndAlso strMarket = Constants.General.MKT_COMMODITIES_VALUE AndAlso _
              (mstrSummaryParams2(2).Trim <> GetAllName AndAlso mstrSummaryParams2(2).Trim <> GetUser AndAlso _
               mstrSummaryParams2(2).Trim <> GetCommodities) Then
                strValueTakenCareByAutoRefresh = False
            End If
            If mstrSummaryParams2(2) IsNot Nothing AndAlso mstrSummaryParams2(2).Trim.Length > 0 AndAlso strMarket <> Constants.General.MKT_COMMODITIES_VALUE AndAlso _
               (mstrSummaryParams2(2).Trim <> GetAllName AndAlso mstrSummaryParams2(2).Trim <> GetUser AndAlso _
               mstrSummaryParams2(2).Trim <> GetSecurity) Then
                strValueTakenCareByAutoRefresh = False
            End If
        Catch ex As Exception
            Return False
        End Try
        Return strValueTakenCareByAutoRefresh
    End Function

    ''' <summary>
    ''' Switches between range mode (min and max boxes) and filter-type mode, enabling one set and
    ''' disabling the other. All three text boxes are cleared on every toggle, so values typed for
    ''' the other mode are not sent.
    ''' </summary>
    Private Sub chkrange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkrange.CheckedChanged
        If Me.chkrange.Checked = True Then
            Me.txtMinRange.Enabled = True
            Me.txtMaxRange.Enabled = True
            Me.cboMTMPFilterType.Enabled = False
            Me.txtMTMPFilterTypeValue.Enabled = False

        Else
            Me.txtMinRange.Enabled = False
            Me.txtMaxRange.Enabled = False
            Me.cboMTMPFilterType.Enabled = True
            Me.txtMTMPFilterTypeValue.Enabled = True
        End If
        Me.txtMaxRange.Text = NonDisplayString
        Me.txtMinRange.Text = NonDisplayString
        Me.txtMTMPFilterTypeValue.Text = NonDisplayString
    End Sub

    ''' <summary>
    ''' Periodic full reload for the sub-user in the picker; any error is swallowed.
    ''' </summary>
    Private Sub tmrRefresh_OnTick(ByVal pSender As Object, ByVal e As System.EventArgs)
        Try
            SendDepositRequest(ctlUSBackOfficeId.SubUserBackOfficeId, True)
        Catch ex As Exception

        End Try
    End Sub
#Region "-----Draging Move Functionality-----"
    ''' <summary>
    ''' Set when the window is minimized through the system menu; apart from the close case, the
    ''' next message 161 then reloads the grid whatever its wParam.
    ''' </summary>
    Private IsResize As Boolean = False

    ''' <summary>
    ''' Runs the default handling first, then reacts to three messages. Minimizing through the
    ''' system menu switches to a fixed tool-window border. Message 161 with wParam 2 restores a
    ''' minimized form to a normal, sizable window, and wParam 20 closes it, through
    ''' CloseFromTaskTray when g_blnIsMinimizedToTray is set. After wParam 2, wParam 17, the tray
    ''' close, or any 161 that follows a minimize, AfterResize reloads the grid; other 161 messages
    ''' are ignored.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case 274 'WM_SYSCOMMAND = &H112
                If m.WParam.ToInt32 = 61472 Then 'SC_MINIMIZE = &HF020
                    IsResize = True
                    MyBase.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            Case 161
                If m.WParam = 2 Then
                    If MyBase.WindowState = FormWindowState.Minimized Then
                        ResizeFromFromMin = True
                        MyBase.WindowState = FormWindowState.Normal
                        MyBase.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        MyBase.Focus()
                    End If
                ElseIf m.WParam = 20 Then
                    If g_blnIsMinimizedToTray Then
                        g_blnIsMinimizedToTray = True
                        CloseFromTaskTray(True)
                    Else
                        ' The form is removed from the parent frame before closing, and Exit Sub
                        ' skips the reload below.
                        Me.ParentFrame.RemoveFromForms(Me)
                        MyBase.Close()
                        MyBase.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        Exit Sub
                    End If
                ElseIf m.WParam <> 17 AndAlso IsResize = False AndAlso m.WParam <> 2 Then
                    Exit Sub
                End If
                IsResize = False
                AfterResize()
            Case 279
                ' A high word of LParam equal to 1 starts the check; when the cursor is to the
                ' right of the system menu button's width, message 31 is sent to the form itself,
                ' and the result is zeroed in either case.
                If m.LParam.ToInt32 >> 16 = 1 Then
                    ' check xPosition, just right of System menu icon
                    Dim xPos As Integer = System.Windows.Forms.Control.MousePosition.X - MyBase.Bounds.X
                    If xPos > SystemInformation.MenuButtonSize.Width Then
                        SendMessageW(MyBase.Handle, Convert.ToUInt32(31), 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero
        End Select
    End Sub
#End Region
#End Region

End Class
