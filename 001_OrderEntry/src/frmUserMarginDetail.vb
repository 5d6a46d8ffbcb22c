' Shows a user's deposit and margin data fetched from a back-office server. ListMargin or
' OpenMargin fills the request key, SendRequest issues the call with ProcessResponse as the
' callback, and ProcessResponse splits the "~"-separated reply into a summary section for
' lvwDepositDetails and a detail section for lvwMarginDetails. The detail records are kept in
' arrAccount so that selecting a deposit row can filter the margin list without another request.
' Closing only hides the form and cancels the close, so the same instance is reused, and WndProc
' adjusts how minimising, caption clicks, the close button and the system menu behave.
Imports System.ComponentModel
Imports RecordSplitter
Imports CommonDialog
Imports GUI
Imports InheritedList
Imports Constants
Imports HTTPRequestHelper
Imports Utilities

Public Class frmUserMarginDetail
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Values are used as indexes into strAccountDetails: BackOfficeId is slot 0 and LoginId is
    ''' slot 1.
    ''' </summary>
    Enum MarginDetail
        BackOfficeId
        LoginId
        SIZE
    End Enum

    ''' <summary>
    ''' Matches ProcessResponse's signature so the callback can queue itself onto the UI thread
    ''' through BeginInvoke.
    ''' </summary>
    Private Delegate Sub Delegate_ResponseReturned(ByVal s As String)

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Detail records from the last successful response, used by ShowMarginDetails and
    ''' btnShowAllDetails_Click; reset to Nothing at the start of every ProcessResponse call and
    ''' left Nothing on an error reply or a short response.
    ''' </summary>
    Private arrAccount() As String
    ''' <summary>
    ''' Parser for the latest response; field (0,0) is read as an error code and field (0,1) as its
    ''' message.
    ''' </summary>
    Private recordAccounts As RecordHelper
    'Common Constants
    Const COLUMNS_ARRAY_INDEX As Integer = 4
    ''' <summary>
    ''' Five slots (indexes 0 to 4); GetAccount fills only slots 0 and 1, and the whole array is
    ''' sent with every request.
    ''' </summary>
    Private strAccountDetails(4) As String
    ''' <summary>
    ''' Request key of five slots; SetAccountObject blanks all of them and then sets slot 0 to the
    ''' back office id and slot 1 to the login id.
    ''' </summary>
    Private strAccountKey(4) As String
    ''' <summary>
    ''' Reset to False when the form is closed; the F5 handler reads it to choose between focusing
    ''' the back office control and activating the form.
    ''' </summary>
    Private blnScreenLinked As Boolean
    ''' <summary>
    ''' Shared instance whose fit preferences ProcessResponse copies into the auto-fit flags.
    ''' </summary>
    Private utility As UtilitiesHelper.UtilityEMS = UtilitiesHelper.UtilityEMS.GetInstance
    Dim blnMinimized As Boolean = False
    ''' <summary>
    ''' Set when a minimize system command arrives and cleared after the next non-client left click,
    ''' so it marks a minimize that is still pending.
    ''' </summary>
    Dim bln_Alt_F4Pressed As Boolean = False

#Region "Form Event Handlers"

    ''' <summary>
    ''' Order matters: the account prefix fills the back office box first, then a non-empty
    ''' HttpBean.senderBackOfficeId overwrites it, so the id from the last search wins.
    ''' </summary>
    Private Sub frmUserMarginDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim obj As New System.Configuration.AppSettingsReader()
        If System.IO.File.Exists(Application.StartupPath & PATH_IMAGE_BACKGROUND) Then
            pnlHeader.BackgroundImage = New Bitmap(Application.StartupPath & PATH_IMAGE_BACKGROUND)
            pnlMarginHeader.BackgroundImage = New Bitmap(Application.StartupPath & PATH_IMAGE_BACKGROUND)
        End If
        GetAccount()
        Me.lvwMarginDetails.ScreenId = ScreenConstants.SCREEN_LIST_USERMARGINDETAILS
        Try
            ' AppSettingsReader.GetValue throws when the key is missing or cannot be converted, so
            ' the error is logged and the button stays visible.
            If (CType(obj.GetValue("HideRefresh", GetType(Boolean)), Boolean) = True) Then
                Me.btnDepositDetails.Visible = False
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmUserMarginDetail : Form Load " & ex.Message)
        End Try
        'Set Login BackOffice Id Object
        Me.ctlBackOffice.LoginDetails = HttpBean.LoginBOLTuserDetail
        If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then
            Me.ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
        End If
        ' SetAccountDetails stores the id searched last here, so a reopened form starts with that
        ' id.
        If HttpBean.senderBackOfficeId.Length > 0 Then
            Me.ctlBackOffice.SetTxtBackOfficeId = HttpBean.senderBackOfficeId
        End If
        Me.ctlBackOffice.Focus()
        'Linked Screens Issue
        SetFormScreenWithFormCollection(Me, pnlSearch, ScreenConstants.SCREEN_LIST_USERMARGINDETAILS, 3, pnldetails, dockmanger)
        HttpBean.WTaddToDockForm(dockmanger, blnScreenLinked)
    End Sub

    ''' <summary>
    ''' Uses ListMargin's default, so the request key is rebuilt from the back office control before
    ''' sending.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Send the request to the backOffice
        'and bring back the response
        'Then process the result.
        ListMargin()
    End Sub

    ''' <summary>
    ''' Refresh stays disabled and the wait cursor stays on until the Finally block in
    ''' ProcessResponse runs. Returns True once the request has been issued; on an exception it
    ''' restores the cursor and the button and returns False.
    ''' </summary>
    Private Function SendRequest() As Boolean
        Try
            Dim RH As HTTPHelper.ResponseReturned
            RH = New HTTPHelper.ResponseReturned(AddressOf ProcessResponse)
            'We pass the arguments as arrays
            'They are serialized and deserialized at the back end
            GetDataFromServer(Constants.RequestFunction.GDlist_onlinemardetFunc, strAccountDetails, strAccountKey, False, RH, False, "")
            btnRefresh.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.CDIcon_Error)
            btnRefresh.Enabled = True
            Return False
        End Try
    End Function

    Private Sub ProcessResponse(ByVal s As String)
        ' The callback can arrive on a worker thread. It is then queued to the UI thread, and this
        ' thread polls every 5 ms until the UI thread has handled the response, so the caller is
        ' blocked for that whole time.
        If (Me.InvokeRequired) Then
            Dim oResult As IAsyncResult = Me.BeginInvoke(New Delegate_ResponseReturned(AddressOf ProcessResponse), New Object() {(s)})
            While Not oResult.IsCompleted
                System.Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(oResult)
            Return
        End If
        ' Serialises response handling with any other code that locks on this form.
        SyncLock (Me)
            Try
                Dim strTmp() As String
                Dim strTotalDeposit As String
                Dim strDetailDeposit As String
                Dim strField() As String
                Dim strRecordCount As Integer
                arrAccount = Nothing
                recordAccounts = New RecordHelper(s)
                ' A positive error code shows the server message and clears both lists. Exit Sub
                ' inside the Try still runs Finally, so Refresh is enabled again.
                If (CType(recordAccounts.getField(0, 0), Integer) > 0) Then
                    Me.Cursor = Cursors.Default
                    MyMessage.Show(recordAccounts.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.CDIcon_Information)
                    Me.lvwDepositDetails.Items.Clear()
                    Me.lvwMarginDetails.Items.Clear()
                    Exit Sub 'if error code is greator than zero
                End If
                ' The first record holds "|"-separated fields and field 2 is the record count N; N
                ' stays 0 when the header has fewer than three fields. With N = 2, records 0 to 6
                ' go to the summary list, records 7 to the last go to the margin list, and records
                ' 12 to the last become arrAccount, skipping the detail section's first five
                ' records.
                strTmp = s.Split("~"c)
                If strTmp.Length > 0 Then
                    strField = strTmp(0).Split("|"c)
                    If strField.Length >= 3 Then
                        strRecordCount = CInt(strField(2))
                    End If
                    ' JoinString returns an empty string whenever its end index is not below the
                    ' array length, so a section outside the reply reaches SetMessage as "".
                    If strTmp.Length >= (strRecordCount + COLUMNS_ARRAY_INDEX) Then
                        strTotalDeposit = JoinString(strTmp, delimiterRecords.ToString, 0, strRecordCount + COLUMNS_ARRAY_INDEX)
                        Me.lvwDepositDetails.SetMessage(strTotalDeposit)
                        strDetailDeposit = JoinString(strTmp, delimiterRecords.ToString, strRecordCount + COLUMNS_ARRAY_INDEX + 1, strTmp.Length - 1)
                        Me.lvwMarginDetails.SetMessage(strDetailDeposit)
                        strDetailDeposit = JoinString(strTmp, delimiterRecords.ToString, strRecordCount + (COLUMNS_ARRAY_INDEX * 2) + 2, strTmp.Length - 1)
                        ' The joined detail text is split again on "~" so that each element is one
                        ' record for ShowMarginDetails.
                        arrAccount = strDetailDeposit.Split("~"c)
                    End If
                End If
                ' Each of the four checks that matches replaces both flags with the utility's
                ' current preferences. A combination that none of them matches keeps the existing
                ' flags, for example column fit on, header fit off and the utility's header fit
                ' off.
                If blnFitColWidth = False Then
                    If blnAutoFitColWidth = True AndAlso blnAutoFitHdrWidth = True Then
                        blnAutoFitColWidth = utility.UtilityblnfitColumn
                        blnAutoFitHdrWidth = utility.UtilityblnfitHeader
                    End If
                    If blnAutoFitColWidth = True AndAlso utility.UtilityblnfitHeader = True Then
                        blnAutoFitColWidth = utility.UtilityblnfitColumn
                        blnAutoFitHdrWidth = utility.UtilityblnfitHeader
                    End If
                    If blnAutoFitHdrWidth = True AndAlso utility.UtilityblnfitColumn = True Then
                        blnAutoFitColWidth = utility.UtilityblnfitColumn
                        blnAutoFitHdrWidth = utility.UtilityblnfitHeader
                    End If
                    If blnAutoFitColWidth = False AndAlso blnAutoFitHdrWidth = False Then
                        blnAutoFitColWidth = utility.UtilityblnfitColumn
                        blnAutoFitHdrWidth = utility.UtilityblnfitHeader
                    End If
                End If
                blnFitColWidth = False
                ' Column fitting takes precedence, and header fitting is applied only when column
                ' fitting is off.
                If blnAutoFitColWidth Then
                    Me.lvwDepositDetails.FitToColumn()
                    Me.lvwMarginDetails.FitToColumn()
                Else
                    If (blnAutoFitHdrWidth = True) Then
                        Me.lvwDepositDetails.FitToHeaderData()
                        Me.lvwMarginDetails.FitToHeaderData()
                    End If
                End If
                RowHighLight()
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.CDIcon_Error)
            Finally
                ' Runs on every path, including the error-code exit, so Refresh is never left
                ' disabled after a response.
                btnRefresh.Enabled = True
            End Try
            Me.Cursor = Cursors.Default
        End SyncLock
    End Sub

    ''' <summary>
    ''' Example: records {"a","b","c"} with delimiter "~", start 0 and end 1 give "a~b". The array
    ''' is only read.
    ''' </summary>
    Private Shared Function JoinString(ByRef pstrRecords() As String, ByVal delimiter As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer) As String
        Dim strTempMessage As New System.Text.StringBuilder
        Dim intCnt As Integer
        ' The end index is inclusive. If the start is past the end, or the end is past the last
        ' record, the result is an empty string.
        If pstrRecords.Length > pintEndIndex Then
            For intCnt = pintStartIndex To pintEndIndex
                ' The delimiter is added only after the builder holds text, so empty leading
                ' records produce no leading delimiter: {"","b"} from 0 to 1 gives "b".
                If (strTempMessage.Length > 0) Then
                    strTempMessage.Append(delimiter)
                End If
                strTempMessage.Append(pstrRecords(intCnt))
            Next
        End If
        Return strTempMessage.ToString
    End Function

    ''' <summary>
    ''' The margin list is cleared first, so an empty flag or key leaves it empty. For each stored
    ''' record, the text before the first column delimiter is used as the key. Records whose
    ''' delimiter is missing or at position 0 are skipped.
    ''' </summary>
    Private Sub ShowMarginDetails(ByVal pstrFlag As String, ByVal pstrColumnName As String)
        'fetch deposit id from the selected row and load data in margin area
        lvwMarginDetails.Items.Clear()
        If Not (pstrFlag Is Nothing) AndAlso pstrFlag.Trim.Length > 0 AndAlso Not (pstrColumnName Is Nothing) AndAlso pstrColumnName.Trim.Length > 0 Then
            If Not (arrAccount Is Nothing) Then
                Dim strMarginDetail As String
                For i As Integer = 0 To arrAccount.Length - 1
                    strMarginDetail = ""
                    If (arrAccount(i).Trim.Length > 0) Then
                        If arrAccount(i).IndexOf(delimiterColumns) > 0 Then
                            ' The Substring length is IndexOf minus one, so the character just
                            ' before the first column delimiter is not part of the compared key.
                            strMarginDetail = (arrAccount(i).Substring(0, arrAccount(i).IndexOf(delimiterColumns) - 1))

                            If CompareAccountDetails(pstrFlag, pstrColumnName, strMarginDetail) = True Then
                                Me.lvwMarginDetails.AddRow(arrAccount(i))
                            End If
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares "^"-separated fields position by position, only where the flag character
    ''' upper-cases to Constants.General.YESNO_Y. It returns True only if at least one position is
    ''' flagged and every flagged position matches after trimming. Example: flags "YNY", "A^B^C"
    ''' against "A^Z^C" compares positions 0 and 2 and returns True.
    ''' </summary>
    Private Shared Function CompareAccountDetails(ByVal pstrFlagChar As String, ByVal pstrAccountDetails As String, ByVal pstrMatchFrom As String) As Boolean
        'paramters=>
        'flagChar =>Flag values implying which fields to match
        'accountDetails => contains fields of account to be matched
        'matchTo => contains account fields to be matched against
        Dim blnEqual As Boolean = False
        Dim strFlag() As Char
        Dim arrMatch() As String
        Dim arrMatchTo() As String
        strFlag = pstrFlagChar.ToCharArray
        arrMatch = pstrAccountDetails.Split("^"c)
        arrMatchTo = pstrMatchFrom.Split("^"c)
        For intCount As Integer = 0 To strFlag.Length - 1
            If strFlag.GetValue(intCount).ToString.ToUpper = Constants.General.YESNO_Y Then
                ' A flagged position past the end of either field list throws
                ' IndexOutOfRangeException, which reaches the caller.
                If (arrMatch(intCount).Trim = arrMatchTo(intCount).Trim) Then
                    blnEqual = True
                    Continue For
                Else
                    blnEqual = False
                    Exit For
                End If
            End If
        Next
        Return blnEqual
    End Function

    ''' <summary>
    ''' Handles the form's KeyDown event. Ctrl+Tab is checked before the branch that ignores Alt,
    ''' Shift and Ctrl combinations, so it still moves to the next screen. Delete does nothing.
    ''' Escape closes the form only when SetMultiFrmOnwer is Nothing, and in transfer mode it moves
    ''' to the next screen instead.
    ''' </summary>
    Private Sub pnlMarginDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If Not e.KeyCode = Keys.Escape AndAlso Not e.KeyCode = Keys.Delete Then
            If e.Control = True AndAlso e.KeyCode = Keys.Tab Then
                HttpBean.TraverseToNextScreen(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ' F5 re-runs the docking call, then focuses the search control when the screen is
                ' linked or activates the form otherwise.
                HttpBean.WTaddToDockForm(dockmanger, blnScreenLinked)
                If blnScreenLinked = True Then
                    ctlBackOffice.Focus()
                Else 'selecting margin details tab from bottom dock
                    Me.Activate()
                End If
            ElseIf (e.Alt = True AndAlso e.KeyCode = Keys.Menu) OrElse e.Shift = True OrElse e.Control = True Then
            Else
                HttpBean.ObjKeyMaps.CallKeyMappedFunction(e)
            End If
        ElseIf e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
            If HttpBean.IStransferMng = False Then
                Me.Close()
                HttpBean.CloseMWForm(True)
            Else
                HttpBean.TraverseToNextScreen(True)
            End If
        End If
    End Sub

    Private Sub lvwDepositDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDepositDetails.SelectedIndexChanged
        If Not Me.lvwDepositDetails.SelectedItems Is Nothing AndAlso Me.lvwDepositDetails.SelectedItems.Count > 0 Then
            ' Subitem 1 of the selected row supplies the flag characters and subitem 2 the
            ' "^"-separated values that the margin records are matched against.
            ShowMarginDetails(lvwDepositDetails.SelectedItems(0).SubItems(1).Text, lvwDepositDetails.SelectedItems(0).SubItems(2).Text)
        End If
    End Sub

    ''' <summary>
    ''' Needs a selected summary row. The deposit id is read from the column titled COLVIEWDETAILS,
    ''' and if no such column exists the handler returns without a message.
    ''' </summary>
    Private Sub btnDepositDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDepositDetails.Click
        Dim intColIndex As Integer
        Dim objDepositDetail As frmDepositDetails
        Dim lngDepositId As Long
        If lvwDepositDetails.Items.Count > 0 AndAlso Not Me.lvwDepositDetails.SelectedItems Is Nothing AndAlso Me.lvwDepositDetails.SelectedItems.Count > 0 Then
            intColIndex = GetColumnIndexForDetail()
            If intColIndex < 0 Then
                Exit Sub
            End If
            ' CLng runs outside the Try, so a non-numeric cell throws to the event's caller.
            lngDepositId = CLng(Me.lvwDepositDetails.SelectedItems(0).SubItems(intColIndex).Text.Trim)
        Else
            Dim strMessage As String
            If lvwDepositDetails.Items.Count = 0 Then
                strMessage = "No Records Found"
            Else
                strMessage = "Please select an entry and press the Deposit Details Button"

            End If
            MyMessage.Show(strMessage, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.CDIcon_Information)
            Exit Sub
        End If
        Try
            objDepositDetail = New frmDepositDetails
            objDepositDetail.Owner = Me
            objDepositDetail.UserDepositId = CStr(lngDepositId)
            objDepositDetail.BackOfficeId = ctlBackOffice.SubUserBackOfficeId
            ' Each detail window opened here gets its own subscription, and its OnTransferComplete
            ' event triggers onTransferComplete.
            Dim onTranscfr As New frmDepositDetails.OnTransferCompleteEventHandler(AddressOf onTransferComplete)
            AddHandler objDepositDetail.OnTransferComplete, onTranscfr
            objDepositDetail.Show()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.CDIcon_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Function to get a index of Show Details Column 
    ''' and return Integer
    ''' </summary>
    ''' <returns></returns>
    Private Function GetColumnIndexForDetail() As Integer
        Dim intDepositDetailColIndex As Integer = -1
        If Not Me.lvwDepositDetails Is Nothing Then
            Dim objChildListViewCol As ColumnHeader
            For Each objChildListViewCol In Me.lvwDepositDetails.Columns
                ' The first column whose trimmed, upper-cased header equals COLVIEWDETAILS wins;
                ' -1 means none matched.
                If Not objChildListViewCol.Text Is Nothing AndAlso objChildListViewCol.Text.Trim.Length > 0 AndAlso objChildListViewCol.Text.Trim.ToUpper = COLVIEWDETAILS Then
                    intDepositDetailColIndex = objChildListViewCol.Index
                    Exit For
                End If
            Next
        End If
        Return intDepositDetailColIndex
    End Function

    ''' <summary>
    ''' Re-sends the current strAccountKey without reading the controls again, so the list is
    ''' refreshed for the account already shown.
    ''' </summary>
    Private Sub onTransferComplete(ByVal pFoundRecord As Boolean)
        If pFoundRecord = True Then
            SendRequest()
        End If
    End Sub

    Private Sub btnShowAllDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Undoes the selection filter by adding every stored detail record back to the margin
        ' list.
        lvwMarginDetails.Items.Clear()
        If Not arrAccount Is Nothing AndAlso arrAccount.Length > 0 Then
            For intcnt As Integer = 0 To arrAccount.Length - 1
                lvwMarginDetails.AddRow(arrAccount(intcnt))
            Next
        End If
    End Sub

#End Region

#Region "AllProcedure"

    ''' <summary>
    ''' These two slots identify the logged-in user in every request, while strAccountKey names the
    ''' account being queried.
    ''' </summary>
    Private Sub GetAccount()
        strAccountDetails(MarginDetail.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        strAccountDetails(MarginDetail.LoginId) = Constants.UserBean.f_LoginId
    End Sub

    ''' <summary>
    ''' Also stores the id in HttpBean.senderBackOfficeId, which the Load handler reads to prefill
    ''' the next opening.
    ''' </summary>
    Private Sub SetAccountDetails()
        'This function sets the Parameters as per User Selection in the combos etc...
        HttpBean.senderBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
        SetAccountObject(Me.ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
    End Sub

    Private Sub SetAccountObject(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        Dim intCount As Integer
        ' Clearing every slot first keeps values from an earlier call out of slots 2 to 4.
        For intCount = 0 To strAccountKey.Length - 1
            strAccountKey(intCount) = ""
        Next intCount
        strAccountKey(0) = pstrBackOfficeId
        strAccountKey(1) = pstrLoginId
    End Sub

#End Region

    ''' <summary>
    ''' When a default account prefix exists, it overwrites both the control text and the caller's
    ''' variable through ByRef. Otherwise the caller's value is left unchanged.
    ''' </summary>
    Public Sub SetPrefix(ByRef pstrBackOfficeId As String)
        If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then 'sets value from default Account Prefix(when From all screen call)
            Me.ctlBackOffice.SetTxtBackOfficeId = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            pstrBackOfficeId = ctlBackOffice.SubUserBackOfficeId
        End If

    End Sub

    ''' <summary>
    ''' Nothing or blank becomes "". The prefix may then replace the id, the key is built from the
    ''' resulting id, and ListMargin(False) sends it without re-reading the controls, so
    ''' HttpBean.senderBackOfficeId is not updated on this path.
    ''' </summary>
    Public Sub OpenMargin(ByVal pstrBackOfficeId As String, ByVal pstrLoginId As String)
        If (pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0) Then
            pstrBackOfficeId = ""
        End If
        Me.ctlBackOffice.SetTxtBackOfficeId = pstrBackOfficeId
        SetPrefix(pstrBackOfficeId)
        SetAccountObject(pstrBackOfficeId, pstrLoginId)
        ListMargin(False)
    End Sub

    ''' <summary>
    ''' True rebuilds the key from the back office control and records the id before sending, while
    ''' False sends whatever key is already stored.
    ''' </summary>
    Public Sub ListMargin(Optional ByVal pblnGetValuesFromControl As Boolean = True)
        If pblnGetValuesFromControl = True Then
            'This function sets the Parameters as per User Selection in the combos etc...
            SetAccountDetails()
        End If
        SendRequest()
    End Sub

    ''' <summary>
    ''' Returns Nothing for any name.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return Nothing
    End Function

    ''' <summary>
    ''' The close is always cancelled and the form hidden, so Me.Close elsewhere only hides it.
    ''' Unless OptimizeonClose is set, the form's FormCollection entry is removed, CurFindCriteria
    ''' is decremented and lastId is cleared, but only if the entry was present.
    ''' </summary>
    Private Sub frmUserMarginDetail_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Visible = False
        If HttpBean.OptimizeonClose = False Then
            If HttpBean.FormCollection IsNot Nothing AndAlso HttpBean.FormCollection.Count > 0 AndAlso HttpBean.FormCollection.ContainsKey("frmUserMarginDetail") Then
                HttpBean.FormCollection.Remove("frmUserMarginDetail")
                HttpBean.CurFindCriteria = HttpBean.CurFindCriteria - 1
                HttpBean.lastId = ""
            End If
        End If
        blnScreenLinked = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Records this form as lastId, which Closing clears. When minimised it restores the sizable
    ''' border that a minimize command had replaced with FixedToolWindow.
    ''' </summary>
    Private Sub frmUserMarginDetail_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        HttpBean.lastId = "frmUserMarginDetail"
        If Me.WindowState = FormWindowState.Minimized Then
            'if window minimized, on reopening it from Window within App
            Me.WindowState = FormWindowState.Normal
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        End If
    End Sub

    'S20140505-Resolution start

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Default processing runs first, so the cases below react to each message after Windows
        ' has already handled it.
        MyBase.WndProc(m)

        Const WM_SYSCOMMAND As Int32 = &H112
        Const SC_MINIMIZE As Int32 = &HF020
        Const WM_NCLBUTTONDOWN As Int32 = &HA1
        Const HT_CAPTION As Int32 = 2
        Const HT_CLOSE As Int32 = 20
        Const SW_MESSAGE As Int32 = 10
        Const WM_INITMENUPOPUP As Int32 = &H117
        Const WM_CANCELMODE As Int32 = &H1F

        Select Case m.Msg
            ' A minimize command sets the pending flag and switches to a tool-window border until
            ' the form is restored.
            Case WM_SYSCOMMAND
                If m.WParam.ToInt32() = SC_MINIMIZE Then
                    bln_Alt_F4Pressed = True
                    'Resolution change header issue
                    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
                End If
            ' Every non-client left click ends by clearing the pending-minimize flag, whichever
            ' branch ran.
            Case WM_NCLBUTTONDOWN
                If Not bln_Alt_F4Pressed AndAlso m.WParam <> CType(HT_CAPTION, IntPtr) AndAlso m.WParam <> CType(HT_CLOSE, IntPtr) Then
                    ' Dont allow movement if the the mouse is
                    ' clicked in anything other than the caption bar
                    If ((m.WParam.ToInt32() >= SW_MESSAGE) AndAlso (m.WParam.ToInt32() <= (SW_MESSAGE + 7))) Then
                        Exit Sub
                    End If
                ElseIf m.WParam = CType(HT_CLOSE, IntPtr) Then
                    If HttpBean.IStransferMng = False Then
                        HttpBean.ArrScreens.Remove(Me)
                        Me.Close()
                    Else
                        HttpBean.TraverseToNextScreen(True)
                    End If
                ElseIf m.WParam = CType(HT_CAPTION, IntPtr) Then
                    If Me.WindowState = FormWindowState.Minimized Then
                        blnMinimized = True
                        Me.WindowState = FormWindowState.Normal
                        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()
                    End If
                End If
                'Resolution change header issue
                bln_Alt_F4Pressed = False
            Case WM_INITMENUPOPUP
                ' In Win32 a high word of 1 in lParam marks the window's system menu. That menu is
                ' cancelled unless the pointer is within one menu-button width of the form's left
                ' edge.
                If m.LParam.ToInt32 >> 16 = 1 Then
                    If MousePosition.X - Me.Bounds.X > SystemInformation.MenuButtonSize.Width Then
                        SendMessage(Me.Handle, WM_CANCELMODE, 0, 0)
                    End If
                End If
                m.Result = IntPtr.Zero
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' Win32 SendMessageW, used here only to send WM_CANCELMODE to this form.
    ''' </summary>
    Private Declare Unicode Function SendMessage Lib "user32" Alias "SendMessageW" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    'S20140505-Resolution end

    Private Sub spliedDeposit_ColumnResizePositionComplete() Handles lvwMarginDetails.ColumnResizePositionComplete
        ' Resizing a margin column re-sends the request with values read from the controls, so
        ' both lists are reloaded.
        ListMargin()
    End Sub

End Class
