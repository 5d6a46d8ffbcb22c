' Loads a list of blocked users from a service into ctlInheritedList and lets the operator act on
' the checked rows: unblock them, open the net position screen for one account, or send a
' square-off request. UpdateBlockedUserList sends the list request and passes RefreshForm as the
' callback that receives the response text. The same reload runs on form load, on the refresh
' button, and from AutoRefresh when a pushed value is not yet in the list. Square-off requests are
' parallel name and value arrays laid out in seven-slot blocks per row plus a two-entry footer.
' They are built either from checked list rows or from a net position response handed to the
' public SquareOff callback. Service replies are read as record text or pipe-separated text whose
' first field is a status.
Imports ProductTypeConstants
Imports Constants
Imports RecordSplitter

Public Class FrmMTMBlockedUser

    ''' <summary>
    ''' Seven-element array, indexes 0 to 6.
    ''' </summary>
    Private alstrCBoption() As String = New String(6) {}

    ''' <summary>
    ''' Field positions within a net position record, used as column indexes for getField; only
    ''' Exchange is read in this form.
    ''' </summary>
    Public Enum Net_Pos_Parameters
        Exchange = 0
        Market = 1
        Segment = 2
        Symbol = 3
        Series = 4
        IntraDay = 5
        InstrumentType = 6
        OptionType = 7
        Account = 8
        Group = 9
        Aggregate = 10
        Token = 11
        BroughtForward = 12
        CarryForward = 13
        DaysPosition = 14
        USID = 15
        StrikePrice = 16
        SIZE = 17
    End Enum

    ''' <summary>
    ''' Field positions in a net position response row that the SquareOff callback reads to fill
    ''' each block; the values are scattered positions, not a sequence, so each must match the
    ''' record layout exactly.
    ''' </summary>
    Public Enum SquareOff_Parameters
        OETOKEN = 0
        OEUSID = 24
        OEADMINUSID = 25
        OEDestination = 32
        OEMarket = 34
        OESegment = 33
    End Enum

    ''' <summary>
    ''' Twenty-element arrays, indexes 0 to 19.
    ''' </summary>
    Private astrPinID(19) As String
    Private astrUSStatus(19) As String

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub FrmMTMBlockedUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateBlockedUserList()
    End Sub

    ''' <summary>
    ''' Sends the list request with empty three-element parameter arrays and hands RefreshForm over
    ''' as the callback, so the list is filled when the response arrives. True only means that
    ''' sending did not throw; on an exception the message is logged and False is returned.
    ''' </summary>
    Private Function UpdateBlockedUserList() As Boolean
        Try
            Dim fparam() As String = New String(2) {}
            Dim fparamval() As String = New String(2) {}
            Dim pCallBackFunction As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            SendDataByServiceName(a.fn.큱퀆(), fparam, fparamval, False, pCallBackFunction, False, a.fn.퀈())
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.큱큠() & ex.Message)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Callback for UpdateBlockedUserList that turns the response text into rows for
    ''' ctlInheritedList, showing a wait cursor while it works.
    ''' </summary>
    Public Sub RefreshForm(ByVal lstrResult As String)
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim lobjRecordHelper As New RecordHelper(lstrResult)
            ' Data rows start at ROW_DATA_START. Fields 5 to 7 of each row get the same value
            ' substitution before display.
            For lint As Integer = General.ROW_DATA_START To lobjRecordHelper.records.Length - 1
                If lobjRecordHelper.getField(lint, 5) = a.fn.퀈() Then
                    lobjRecordHelper.setField(lint, 5, a.fn.퀈쿿())
                End If
                If lobjRecordHelper.getField(lint, 6) = a.fn.퀈() Then
                    lobjRecordHelper.setField(lint, 6, a.fn.퀈쿿())
                End If
                If lobjRecordHelper.getField(lint, 7) = a.fn.퀈() Then
                    lobjRecordHelper.setField(lint, 7, a.fn.퀈쿿())
                End If
            Next
            ' Field 0 of row 0 is a status. Zero passes the whole record helper, including the
            ' replacements made above, to the list; any other number shows field 1 of row 0 as an
            ' error. A non-numeric status makes Convert.ToInt16 throw, which the Catch absorbs, so
            ' the list stays unchanged.
            If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = 0 Then
                ctlInheritedList.SetMessage(lobjRecordHelper)
            Else
                CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Critical)
            End If

        Catch lobjexp As Exception


        End Try
        ' The cursor is reset after the Try block, so it returns to default whether or not parsing
        ' failed.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, sends the IDs from column 1 of every checked row to the unblock
    ''' service in one call. On success it removes those rows from the list.
    ''' </summary>
    Private Sub btnUnblock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnblock.Click
        'UnBlock the selected pin.
        Dim strResult As String
        Dim strParaName() As String = New String(3) {}
        Dim strParaValue() As String = New String(3) {}
        Dim pobjRecordHelper As RecordHelper

        Dim str As System.Text.StringBuilder = Nothing
        If Me.ctlInheritedList.Items.Count > 0 Then

            If ctlInheritedList.CheckedItems.Count = 0 Then
                CommonDialog.MyMessage.Show(a.fn.큱쿾(), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else
                Try
                    If CommonDialog.MyMessage.Show(a.fn.큱퀔(), GetByKeepinginConfigVals, GUI.Constants.MY_TITLE, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.Question) = CommonDialog.CustomDialogResults.Yes Then
                        If ctlInheritedList.CheckedItems.Count > 0 Then
                            str = New System.Text.StringBuilder
                            ' Each ID is followed by the separator, including the last one.
                            For Each lvItem As ListViewItem In ctlInheritedList.CheckedItems
                                str.Append(lvItem.SubItems(1).Text).Append(a.fn.퀘큱())
                            Next
                        End If

                        strParaName(0) = Constants.TradingRights.f_Id
                        ' Substring removes the final character of the joined text, which is the
                        ' tail of the separator appended after the last ID.
                        strParaValue(0) = str.ToString.Substring(0, str.ToString.Length - 1)
                        ' Synchronous call with no callback, so the returned text is parsed right
                        ' here.
                        strResult = SendDataByServiceName(a.fn.큱퀚(), strParaName, strParaValue, False, Nothing, False, a.fn.퀈())
                        pobjRecordHelper = New RecordHelper(strResult)
                        ' The status in field 0 of row 0 is compared with SUCCESS_FLAG. For any
                        ' other value, field 1 of row 0 is shown as the error and the checked rows
                        ' stay in the list.
                        If CInt(pobjRecordHelper.getField(0, 0)) = Constants.General.SUCCESS_FLAG Then
                            CommonDialog.MyMessage.Show(a.fn.큱퀎(), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Information)
                            If ctlInheritedList.CheckedItems.Count > 0 Then
                                For Each lvItem As ListViewItem In ctlInheritedList.CheckedItems
                                    Me.ctlInheritedList.Items.Remove(lvItem)
                                Next
                            End If
                        Else
                            CommonDialog.MyMessage.Show(pobjRecordHelper.getField(0, 1), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Critical)
                        End If
                    End If
                Catch ex As Exception
                    ' Failures in the confirmation, send or parse steps are only logged, with the
                    ' current time appended.
                    Infrastructure.Logger.WriteLog(a.fn.큱퀿() & ex.Message.ToString & a.fn.퀈퀉() & DateTime.Now.ToString)
                End Try

                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub FrmMTMBlockedUser_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the net position view for the account in column 2 of exactly one checked row. If no
    ''' row is checked, or more than one, a message is shown and nothing else happens.
    ''' </summary>
    Private Sub btnOpenPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPosition.Click
        If Me.ctlInheritedList.Items.Count <= 0 Then Exit Sub

        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show(a.fn.큱큆(), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        ElseIf ctlInheritedList.CheckedItems.Count > 1 Then
            CommonDialog.MyMessage.Show(a.fn.큱큤(), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        Dim strAccountNo As String = String.Empty
        ' The guards above leave exactly one checked item, so this loop only reads that item's
        ' account.
        If ctlInheritedList.CheckedItems.Count > 0 Then
            For Each lvItem As ListViewItem In ctlInheritedList.CheckedItems
                strAccountNo = lvItem.SubItems(2).Text
            Next
        End If
        ' A new net position form is created only when no instance is registered under this key.
        ' Otherwise the registered instance is reused, and only OpenNetPosition runs on it,
        ' without the setup, prefix and refresh steps.
        If ModGlobalVariables.FormInstanceNetPosition Is Nothing OrElse ModGlobalVariables.FormInstanceNetPosition(a.fn.큰퀥()) Is Nothing Then
            Dim objfrmListNetPosition As New frmListNetPosition
            ' With tab-control hotkeys enabled, the new form is owned by the shared order info
            ' form, unless it already has an owner.
            If ModGlobalVariables.IsTabControlHotkeyEnabled = True Then
                If objfrmListNetPosition.Owner Is Nothing Then
                    objfrmListNetPosition.Owner = ModGlobalVariables.ConinuousOnOrderInfoForm
                End If
            End If
            ' Failures in setup or showing are ignored, so the prefix, refresh and open steps
            ' below still run.
            Try
                objfrmListNetPosition.SetFormDetails()
                objfrmListNetPosition.Show()
            Catch ex As Exception
            End Try
            objfrmListNetPosition.SetPrefix(True)
            objfrmListNetPosition.RefreshControls()
            ' Only when ConsolidatedScreenEnabled is set does the call pass the consolidated
            ' screen constant in place of one Nothing argument; the reuse branch below always
            ' passes Nothing there.
            If ConsolidatedScreenEnabled = True Then
                objfrmListNetPosition.OpenNetPosition(strAccountNo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Constants.ScreenConstants.SCREEN_LIST_NETPOSITION_CONSOLIDATED, Nothing)
            Else
                objfrmListNetPosition.OpenNetPosition(strAccountNo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
            objfrmListNetPosition.objPositionCtrl.Focus()
        Else
            CType(FormInstanceNetPosition(a.fn.큰퀥()), frmListNetPosition).OpenNetPosition(strAccountNo, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Builds one square-off request covering every checked row and sends it in a single call. Each
    ''' row adds seven name/value pairs whose names end with the row number. A footer then adds the
    ''' row count and one more pair.
    ''' </summary>
    Private Sub btnSquareOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSquareOff.Click
        Dim strAccount As String = String.Empty
        Dim strExchange As String = String.Empty
        Dim strMarketType As String = String.Empty
        Dim strShortCode As String = String.Empty

        Dim AdditionalInfoparam_count As Integer = 0
        Dim AdditionalInfoParams() As String
        Dim AdditionalInfoParamsVal() As String
        Dim counter As Integer
        If ctlInheritedList.Items.Count <= 0 Then Exit Sub
        If ctlInheritedList.CheckedItems.Count = 0 Then
            CommonDialog.MyMessage.Show(a.fn.큱퀙(), GetByKeepinginConfigVals, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        If ctlInheritedList.CheckedItems.Count > 1 Then
        End If
        If ctlInheritedList.CheckedItems.Count > 0 Then
            For Each objListView As ListViewItem In ctlInheritedList.CheckedItems
                strAccount = objListView.SubItems(2).Text.Trim
                strExchange = objListView.SubItems(6).Text.Trim
                strMarketType = objListView.SubItems(7).Text.Trim
                strShortCode = objListView.SubItems(8).Text.Trim
                ' The first row sizes both arrays to eight slots, and each later row adds eight
                ' more, which leaves room for its seven entries.
                If AdditionalInfoParams Is Nothing Then
                    ReDim Preserve AdditionalInfoParams(7)
                    ReDim Preserve AdditionalInfoParamsVal(7)
                Else
                    ReDim Preserve AdditionalInfoParams(AdditionalInfoParams.Length + 7)
                    ReDim Preserve AdditionalInfoParamsVal(AdditionalInfoParamsVal.Length + 7)
                End If

                ' The slot index is the row number plus counter. Within a row, counter rises by
                ' six; after the row, the row number rises by one. So row 0 fills slots 0 to 6,
                ' row 1 fills 7 to 13, and row n starts at 7n.
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.쿼퀂() & AdditionalInfoparam_count

                ' The exchange text from column 6 is stored as the id returned by GetExchangeId.
                AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = objExchangeManager.GetExchangeId(strExchange)
                counter = counter + 1

                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.쿼큓() & AdditionalInfoparam_count
                counter = counter + 1
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.큱큙() & AdditionalInfoparam_count
                counter = counter + 1
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.쿼클() & AdditionalInfoparam_count
                ' The market text from column 7 is replaced by its id before it is stored.
                strMarketType = objExchangeManager.GetMarketId(strMarketType)
                AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = strMarketType
                counter = counter + 1
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.큱큡() & AdditionalInfoparam_count
                AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = strShortCode
                counter = counter + 1
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.큱큳() & AdditionalInfoparam_count
                AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = a.fn.큚()
                counter = counter + 1
                AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.큱큪() & AdditionalInfoparam_count
                AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = a.fn.큱퀽()
                ' The row count doubles as the suffix for the next row's names.
                AdditionalInfoparam_count = AdditionalInfoparam_count + 1
            Next
        End If
        If Not AdditionalInfoParams Is Nothing Then
            ' After n rows, the footer needs slots 7n and 7n+1. The arrays hold 8n slots at this
            ' point, and the extra five always leave room.
            ReDim Preserve AdditionalInfoParams(AdditionalInfoParams.Length + 4)
            ReDim Preserve AdditionalInfoParamsVal(AdditionalInfoParamsVal.Length + 4)
            AdditionalInfoParams(AdditionalInfoparam_count + counter) = a.fn.큱큈()
            ' The value slot receives the row count, converted to text when it is stored in the
            ' String array.
            AdditionalInfoParamsVal(AdditionalInfoparam_count + counter) = AdditionalInfoparam_count
            AdditionalInfoParams(AdditionalInfoparam_count + counter + 1) = a.fn.큱큘()
            AdditionalInfoParamsVal(AdditionalInfoparam_count + counter + 1) = a.fn.큩()
            Dim strRes As String
            ' UseAlternateService selects which sender carries the same service name and arrays.
            If UseAlternateService Then
                strRes = SendDataByAlternateService(a.fn.큱퀕(), AdditionalInfoParams, AdditionalInfoParamsVal, False, Nothing, False, a.fn.퀈())
            Else
                strRes = SendDataByServiceName(a.fn.큱퀕(), AdditionalInfoParams, AdditionalInfoParamsVal, False, Nothing, False, a.fn.퀈())
            End If

            ' The reply is split on the pipe character. When field 0 equals the value from
            ' a.fn.큈(), field 1 is shown as a warning; otherwise nothing is shown.
            Dim tbstrRes() As String = strRes.Split("|"c)
            If (tbstrRes(0) = a.fn.큈()) Then
                ShowMessageBox(Me, tbstrRes(1).ToString, GetByKeepinginConfigVals, Me.Text, MessageBoxIcon.Exclamation)
            End If
        Else
            ' Reached when no block was built, so no request is sent.
            ShowMessageBox(Me, a.fn.큱퀡(), GetByKeepinginConfigVals, Me.Text, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnBlockedUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBlockedUsers.Click
        ' Manual refresh re-runs the same asynchronous list request used on load.
        UpdateBlockedUserList()
    End Sub

    ''' <summary>
    ''' Called with a pushed value that is matched against the column found by name. The list is
    ''' reloaded only when no row's trimmed cell in that column equals the trimmed message, so a
    ''' value already listed causes no request.
    ''' </summary>
    Public Sub AutoRefresh(ByVal pstrMessage As String)
        Dim lintTotalColumns As Integer = Me.ctlInheritedList.Columns.Count
        Dim lintUSIDColumnIndex As Integer = Me.ctlInheritedList.GetColumnIndex(a.fn.퀵큑())
        Dim lblnExist As Boolean = False
        Dim lshtCounter As Int16
        For lshtCounter = 0 To Me.ctlInheritedList.Items.Count - 1
            If pstrMessage.Trim = Me.ctlInheritedList.Items.Item(lshtCounter).SubItems(lintUSIDColumnIndex).Text.Trim Then
                lblnExist = True
            End If
        Next

        If lblnExist = False Then
            UpdateBlockedUserList()
        End If
    End Sub

    ''' <summary>
    ''' Requests net positions for one account, exchange and market using seventeen parameter names,
    ''' of which only names 0, 1 and 8 get values. The response goes through the
    ''' ResponseReturnedForOrder delegate, which binds to the SquareOff overload matching its
    ''' signature. True only means that sending did not throw.
    ''' </summary>
    Private Function SquareOff(ByVal strAccountNo As String, ByVal strExchangeId As String, ByVal strMarket As String) As Boolean
        Try
            Dim fparam() As String = New String(20) {}
            Dim fparamval() As String = New String(20) {}
            fparam(0) = a.fn.큱퀴()
            fparam(1) = a.fn.큱큛()
            fparam(2) = a.fn.큱퀜()
            fparam(3) = a.fn.큃퀔()
            fparam(4) = a.fn.큃퀚()
            fparam(5) = a.fn.큱큹()
            fparam(6) = a.fn.큱퀒()
            fparam(7) = a.fn.큱퀝()
            fparam(8) = a.fn.큃퀺()
            fparam(9) = a.fn.큱퀠()
            fparam(10) = a.fn.큱큐()
            fparam(11) = a.fn.큱퀤()
            fparam(12) = a.fn.큱퀛()
            fparam(13) = a.fn.큱퀗()
            fparam(14) = a.fn.큱큂()
            fparam(15) = a.fn.큱퀧()
            fparam(16) = a.fn.큱큖()
            fparamval(0) = objExchangeManager.GetExchangeId(strExchangeId)
            fparamval(1) = objExchangeManager.GetMarketId(strMarket)
            fparamval(8) = strAccountNo
            Dim pCallBackFunction As New HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder(AddressOf SquareOff)
            SendDataByServiceName(a.fn.큱퀁(), fparam, fparamval, False, pCallBackFunction, True, a.fn.퀈())
            Return True
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(a.fn.큱큢() & ex.Message)
            Return False
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Callback that turns a net position response into the same seven-entries-per-row request
    ''' format used by btnSquareOff_Click, filling values from the row fields named by
    ''' SquareOff_Parameters, and then sends it.
    ''' </summary>
    Public Sub SquareOff(ByVal lstrResults As String, ByVal pstrKey As String)
        Dim AdditionalInfoParam_count As Integer = 0
        Dim AdditionalInfoParams() As String
        Dim AdditionalInfoParamsVal() As String
        Dim strResult As String
        Dim pAstrResult() As String
        Dim ExchangeId As String = a.fn.퀈()
        Dim MarketType As Byte = 0
        Dim Segment As String = a.fn.퀈()
        Dim OEToken As String = a.fn.퀈()
        Dim Destination As String = a.fn.퀈()
        Dim Market As String = a.fn.퀈()
        Dim param_count As Integer = 0
        Dim counter As Integer
        Try
            Dim objRecordHelper As New RecordHelper(lstrResults)
            ' Reads rows ROW_DATA_START + 2 through ROW_DATA_START + numberOfRecords - 2. A row
            ' whose Exchange field is Nothing or equals the value from a.fn.퀈() is skipped and
            ' takes no block, so the row numbers in the names stay consecutive.
            For lint As Integer = 2 To objRecordHelper.numberOfRecords - 2
                If Not objRecordHelper.getField(General.ROW_DATA_START + lint, Net_Pos_Parameters.Exchange) Is Nothing Then
                    If objRecordHelper.getField(General.ROW_DATA_START + lint, Net_Pos_Parameters.Exchange) <> a.fn.퀈() Then
                        If AdditionalInfoParams Is Nothing Then
                            ReDim Preserve AdditionalInfoParams(7)
                            ReDim Preserve AdditionalInfoParamsVal(7)
                        Else
                            ReDim Preserve AdditionalInfoParams(AdditionalInfoParams.Length + 7)
                            ReDim Preserve AdditionalInfoParamsVal(AdditionalInfoParamsVal.Length + 7)
                        End If

                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.쿼퀂() & AdditionalInfoParam_count
                        ' Here the first slot of each block holds the destination field from the
                        ' response, not an exchange id looked up by name.
                        Destination = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OEDestination)
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = Destination
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.쿼큓() & AdditionalInfoParam_count
                        OEToken = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OETOKEN)
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = OEToken
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.큱큙() & AdditionalInfoParam_count
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OESegment)
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.쿼클() & AdditionalInfoParam_count
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OEMarket)
                        ' The market value is also kept in a local copy.
                        Market = AdditionalInfoParamsVal(AdditionalInfoParam_count + counter)
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.큱큡() & AdditionalInfoParam_count
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OEUSID)
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.큱큳() & AdditionalInfoParam_count
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = objRecordHelper.getField(General.ROW_DATA_START + lint, SquareOff_Parameters.OEADMINUSID)
                        counter = counter + 1
                        AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.큱큪() & AdditionalInfoParam_count
                        AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = a.fn.큱퀽()
                        ' Incrementing the count here, while counter has advanced by six, places
                        ' the next block at 7 times the new count, as in btnSquareOff_Click.
                        AdditionalInfoParam_count = AdditionalInfoParam_count + 1
                    End If
                End If
            Next

            If Not AdditionalInfoParams Is Nothing Then
                ' Same footer layout as btnSquareOff_Click: the count at slot 7n and a second pair
                ' at 7n+1, whose value differs from the one sent there.
                ReDim Preserve AdditionalInfoParams(AdditionalInfoParams.Length + 4)
                ReDim Preserve AdditionalInfoParamsVal(AdditionalInfoParamsVal.Length + 4)
                AdditionalInfoParams(AdditionalInfoParam_count + counter) = a.fn.큱큈()
                AdditionalInfoParamsVal(AdditionalInfoParam_count + counter) = AdditionalInfoParam_count
                AdditionalInfoParams(AdditionalInfoParam_count + counter + 1) = a.fn.큱큘()
                AdditionalInfoParamsVal(AdditionalInfoParam_count + counter + 1) = a.fn.퀘퀥()

                If UseAlternateService Then
                    strResult = SendDataByAlternateService(a.fn.큱퀦(), AdditionalInfoParams, AdditionalInfoParamsVal, False, Nothing, False, a.fn.퀈())
                Else
                    strResult = SendDataByServiceName(a.fn.큱퀦(), AdditionalInfoParams, AdditionalInfoParamsVal, False, Nothing, False, a.fn.퀈())
                End If
                ' The reply is read the same way as in btnSquareOff_Click: field 1 is shown when
                ' field 0 matches the value from a.fn.큈().
                pAstrResult = strResult.Split("|"c)
                If (pAstrResult(0) = a.fn.큈()) Then
                    ShowMessageBox(Me, pAstrResult(1).ToString, GetByKeepinginConfigVals, Me.Text, MessageBoxIcon.Exclamation)
                End If

            Else
                ' Shown when no response row passed the filter, so nothing is sent.
                ShowMessageBox(Me, a.fn.큱퀡(), GetByKeepinginConfigVals, Me.Text, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Errors while parsing or sending are only logged; the user sees no message.
            Infrastructure.Logger.WriteLog(a.fn.큱퀖() & ex.Message)
        End Try
    End Sub
End Class
