' Lets an operator pick an employee, search for users and sub-users, stage users to add and
' sub-users to remove, and send both sets to the server. Each Find handler fills parallel
' field-name and field-value arrays, sends them with HTTPRequestHelper.MyHTTPRequest.sendRequest,
' wraps the reply in RecordSplitter.RecordHelper, and hands it to FillInList, which turns each row
' into a strUSER item in a list box. The Add, RemoveUser, Remove and Back handlers move selected
' items between a result list and a staging list (lstrAddUser or lstRemoveSubUsers). Before each
' move they call CheckDuplicateSubUsers, which reports its answer through the shared
' blnIsUserExistedInSubUser field. The sub-user search and Save both refuse to run unless an
' employee is selected in lstEmployees, so the employee search comes first.
Imports CommonDialog

Public Class frmEmployeeUsers

#Region "Variables"

    ''' <summary>
    ''' Holds the Id of the selected employee, set by the sub-user search and sent as the
    ''' PARAMEMPLOYEEUSERID value of that request.
    ''' </summary>
    Private startRowCounter As Long
    ''' <summary>
    ''' These five fields are scratch space shared by the move handlers, which copy an item's values
    ''' into them before building a new strUSER; they carry no meaning between clicks.
    ''' </summary>
    Private subuserid As String
    Private SubFirstname As String
    Private SubLastnam As String
    Private subloginid As String
    Private SubBackOfficeID As String
    ''' <summary>
    ''' Result of the last CheckDuplicateSubUsers call; callers must read it right after the call,
    ''' because every call resets it.
    ''' </summary>
    Private blnIsUserExistedInSubUser As Boolean
#End Region

#Region "Events"

#Region "Button Related Events"

    ''' <summary>
    ''' Searches users of type PARAMUSER by one chosen field and replaces the contents of lstUsers
    ''' with the matches. The selected employee's Id is sent along; when no employee is selected,
    ''' lngEmployeeId keeps its default of 0 and that is sent instead.
    ''' </summary>
    Private Sub btnUserFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim arrKeyFieldNames(4) As String
        Dim arrKeyFieldValues(4) As String
        Dim strOutputString As String = Nothing
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Dim strRowDelimiter As String
        Dim udtUser As strUSER
        Dim lngEmployeeId As Long
        If rbUserFirstName.Checked = False And rbUserLoginID.Checked = False And rbUserBackOfficeId.Checked = False And rbUserOwnerId.Checked = False Then
            MyMessage.Show(LoginMSg044, Me.Text, 0)
            Exit Sub
        End If

        If lstEmployees.SelectedItems.Count > 0 Then
            udtUser = lstEmployees.SelectedItems(0)
            lngEmployeeId = udtUser.Id
        End If
        Cursor = Cursors.WaitCursor

        ' Only the field name in slot 0 depends on the radio buttons; its value is always
        ' txtUser.Text, which this handler does not check for emptiness.
        If rbUserFirstName.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_FirstName
        End If
        If rbUserLoginID.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_LoginId
        End If
        If rbUserBackOfficeId.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_BackOfficeId
        End If
        If rbUserOwnerId.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_OwnerId
        End If
        arrKeyFieldValues(0) = txtUser.Text
        ' Slots 3 and 4 of both five-element arrays are left unset.
        arrKeyFieldNames(1) = Constants.UserBean.f_Type
        arrKeyFieldValues(1) = Constants.UserConstants.PARAMUSER
        arrKeyFieldNames(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        ' The Long is converted implicitly to a String element, so no selection sends "0".
        arrKeyFieldValues(2) = lngEmployeeId
        Cursor = Cursors.Default



        Try
            ' If the request throws, doLogout receives LoginMsg1 and the handler returns, leaving
            ' lstUsers as it was.
            strOutputString = HTTPRequestHelper.MyHTTPRequest.sendRequest(Constants.UserConstants.URL_LIST_EMPLOYEES, arrKeyFieldNames, arrKeyFieldValues, False, Nothing, False, Constants.General.EMPTY_STR)
        Catch ex As Exception
            Cursor = Cursors.Default
            HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg1, ex)
            Exit Sub
        End Try


        Cursor = Cursors.Default
        objRecordHelper = New RecordSplitter.RecordHelper(strOutputString)
        ' The third field of the first record gates the result: above zero, the rows are listed;
        ' otherwise LoginMsg6 is shown and the list is emptied.
        If objRecordHelper.getField(0, 2) > 0 Then
            ' Rebuilds the reply with CONST_SUCCESS_FLAG inserted at the end of the first line,
            ' just before the first CONST_NEWLINE, and reparses it; the rest of the text is
            ' unchanged. This relies on the reply containing a CONST_NEWLINE.
            strRowDelimiter = strOutputString.Substring(0, strOutputString.IndexOf(Constants.General.CONST_NEWLINE)) & Constants.General.CONST_SUCCESS_FLAG & strOutputString.Substring(strOutputString.IndexOf(Constants.General.CONST_NEWLINE))
            objRecordHelper = New RecordSplitter.RecordHelper(strRowDelimiter)
            Me.FillInList(objRecordHelper, lstUsers)
        Else
            MyMessage.Show(LoginMsg6, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.MessageBoxIcon)
            lstUsers.Items.Clear()
        End If
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Searches employees by first name, login id or back-office id and fills lstEmployees. Unlike
    ''' the user search, it requires non-empty search text.
    ''' </summary>
    Private Sub btnEmployeeFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmployeeFind.Click
        Dim arrKeyFieldNames(6) As String
        Dim arrKeyFieldValues(6) As String
        Dim strOutputString As String = Nothing
        If txtEmployee.Text = Constants.General.EMPTY_STR Then
            MyMessage.Show(LoginMsgJ2, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If
        If rbEmployeeFirstName.Checked = False And rbEmployeeBackOfficeID.Checked = False And rbEmployeeLoginId.Checked = False Then
            MyMessage.Show(LoginMsgJ3, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        Else
            Cursor = Cursors.WaitCursor
            ' All three field names are always sent. Only the one matching the checked radio
            ' button carries txtEmployee.Text, and the others carry EMPTY_STR; for example, a
            ' login-id search for "abc" sends FirstName "", LoginId "abc" and BackOfficeId "".
            arrKeyFieldNames(0) = Constants.UserBean.f_FirstName
            If rbEmployeeFirstName.Checked = True Then
                arrKeyFieldValues(0) = txtEmployee.Text
            Else
                arrKeyFieldValues(0) = Constants.General.EMPTY_STR
            End If

            arrKeyFieldNames(1) = Constants.UserBean.f_LoginId
            If rbEmployeeLoginId.Checked = True Then
                arrKeyFieldValues(1) = txtEmployee.Text
            Else
                arrKeyFieldValues(1) = Constants.General.EMPTY_STR
            End If

            arrKeyFieldNames(2) = Constants.UserBean.f_BackOfficeId
            If rbEmployeeBackOfficeID.Checked = True Then
                arrKeyFieldValues(2) = txtEmployee.Text
            Else
                arrKeyFieldValues(2) = Constants.General.EMPTY_STR
            End If
            arrKeyFieldNames(3) = Constants.UserBean.f_Type
            ' Uses type PARAMSUBUSER against the same URL_LIST_EMPLOYEES that the user search
            ' calls with PARAMUSER.
            arrKeyFieldValues(3) = Constants.UserConstants.PARAMSUBUSER

            Dim strRowDelimiter As String
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Try
                strOutputString = HTTPRequestHelper.MyHTTPRequest.sendRequest(Constants.UserConstants.URL_LIST_EMPLOYEES, arrKeyFieldNames, arrKeyFieldValues, False, Nothing, False, Constants.General.EMPTY_STR)
            Catch ex As Exception
                Cursor = Cursors.Default
                HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg1, ex)
                Exit Sub
            End Try
            ' Parsing and listing are outside the Try, so only a failure of the request itself
            ' goes to doLogout.
            objRecordHelper = New RecordSplitter.RecordHelper(strOutputString)
            If objRecordHelper.getField(0, 2) > 0 Then
                strRowDelimiter = strOutputString.Substring(0, strOutputString.IndexOf(Constants.General.CONST_NEWLINE)) & Constants.General.CONST_SUCCESS_FLAG & strOutputString.Substring(strOutputString.IndexOf(Constants.General.CONST_NEWLINE))
                objRecordHelper = New RecordSplitter.RecordHelper(strRowDelimiter)
                Me.FillInList(objRecordHelper, lstEmployees)
            Else
                MyMessage.Show(LoginMsg6, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.MessageBoxIcon)
                lstEmployees.Items.Clear()
            End If
            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Empties plstUser and refills it with one strUSER per data row of the response, reading the
    ''' id, name, login and back-office values by field name. SuspendLayout and ResumeLayout bracket
    ''' the refill so the box is laid out once.
    ''' </summary>
    Private Sub FillInList(ByRef pobjUserResponse As RecordSplitter.RecordHelper, ByVal plstUser As System.Windows.Forms.ListBox)
        Dim strUserid As String
        Dim strFirstName As String
        Dim strLastName As String
        Dim strloginid As String
        Dim strBackOfficeID As String
        plstUser.SuspendLayout()
        plstUser.Items.Clear()
        ' DisplayMember is set before the items are added, so each item shows its f_DisplayName
        ' member.
        plstUser.DisplayMember = Constants.UserBean.f_DisplayName

        ' Rows below ROW_DATA_START are never read. If numberOfRecords does not exceed it, the
        ' list stays empty after the Clear; for example, with a start of 1 and 4 records, rows 1
        ' to 3 become three items.
        If pobjUserResponse.numberOfRecords > System.Convert.ToInt16(Constants.General.ROW_DATA_START) Then
            Dim intRowCount As Integer
            For intRowCount = System.Convert.ToInt16(Constants.General.ROW_DATA_START) To pobjUserResponse.numberOfRecords - 1
                strUserid = pobjUserResponse.getFieldByName(intRowCount, Constants.UserBean.f_Id)
                strFirstName = pobjUserResponse.getFieldByName(intRowCount, Constants.UserBean.f_FirstName)
                strLastName = pobjUserResponse.getFieldByName(intRowCount, Constants.UserBean.f_LastName)
                strloginid = pobjUserResponse.getFieldByName(intRowCount, Constants.UserBean.f_LoginId)
                strBackOfficeID = pobjUserResponse.getFieldByName(intRowCount, Constants.UserBean.f_BackOfficeId)
                plstUser.Items.Add(New strUSER(strUserid, strFirstName, strLastName, strloginid, strBackOfficeID))
            Next
        End If
        plstUser.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Lists the sub-users of the selected employee, filtered by one chosen field and
    ''' txtSubUser.Text, into lstSubUsers using URL_LIST_EMPLOYEE_USER.
    ''' </summary>
    Private Sub btnSubUsersFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim udtUser As strUSER
        Dim arrKeyFieldNames(5) As String
        Dim arrKeyFieldValues(5) As String
        If lstEmployees.SelectedItems.Count = 0 Then
            MyMessage.Show(LoginMsg4, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If
        If rbSubUserFirstName.Checked = False And rbSubUserOwnerId.Checked = False And rbSubUserLoginID.Checked = False And rbSubUserBackOfficeID.Checked = False Then
            MyMessage.Show(LoginMsgJ3, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If

        ' The guard above ensures an employee is selected, so this always stores its Id in
        ' startRowCounter.
        If lstEmployees.SelectedItems.Count > 0 Then
            udtUser = lstEmployees.SelectedItems(0)
            startRowCounter = udtUser.Id
        End If
        Dim strOutputString As String
        Cursor = Cursors.WaitCursor

        If rbSubUserFirstName.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_FirstName
        End If
        If rbSubUserLoginID.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_LoginId
        End If
        If rbSubUserBackOfficeID.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_BackOfficeId
        End If
        If rbSubUserOwnerId.Checked = True Then
            arrKeyFieldNames(0) = Constants.UserBean.f_OwnerId
        End If
        arrKeyFieldValues(0) = txtSubUser.Text
        arrKeyFieldNames(1) = Constants.UserBean.f_Type
        arrKeyFieldValues(1) = Constants.UserConstants.PARAMSUBUSER
        arrKeyFieldNames(2) = Constants.UserConstants.PARAMEMPLOYEEUSERID
        ' The Long Id becomes a String element through implicit conversion.
        arrKeyFieldValues(2) = startRowCounter

        ' Here the Try also covers parsing and listing, so a failure at any of those steps goes to
        ' doLogout with LoginMSg014.
        Try
            strOutputString = HTTPRequestHelper.MyHTTPRequest.sendRequest(Constants.UserConstants.URL_LIST_EMPLOYEE_USER, arrKeyFieldNames, arrKeyFieldValues, False, Nothing, False, Constants.General.EMPTY_STR)
            Dim objRecordHelper As RecordSplitter.RecordHelper
            Dim strRowDelimiter As String
            objRecordHelper = New RecordSplitter.RecordHelper(strOutputString)
            If objRecordHelper.getField(0, 2) > 0 Then
                strRowDelimiter = strOutputString.Substring(0, strOutputString.IndexOf(Constants.General.CONST_NEWLINE)) & Constants.General.CONST_SUCCESS_FLAG & strOutputString.Substring(strOutputString.IndexOf(Constants.General.CONST_NEWLINE))
                objRecordHelper = New RecordSplitter.RecordHelper(strRowDelimiter)
                Me.FillInList(objRecordHelper, lstSubUsers)
            Else
                MyMessage.Show(LoginMsg6, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                lstSubUsers.Items.Clear()
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMSg014, ex)
        End Try
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves every selected sub-user from lstSubUsers into the lstRemoveSubUsers staging list,
    ''' stopping at the first one already staged.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lngDeleteIndex As Integer
        Dim intIndex As Integer = 0
        Try
            If lstSubUsers.SelectedItems.Count = 0 Then
                MyMessage.Show(LoginMsg4, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                Exit Sub
            End If
            lstRemoveSubUsers.DisplayMember = Constants.UserBean.f_DisplayName
            If lstSubUsers.SelectedItems.Count > 0 Then
                ' The count is fixed when the loop starts, and each pass takes SelectedItems(0),
                ' because removing an item from Items also drops it from the selection. With three
                ' selected, each of the three passes moves whichever selected item is currently
                ' first.
                For intIndex = 0 To lstSubUsers.SelectedItems.Count - 1
                    Dim objSubUsers As strUSER
                    objSubUsers = lstSubUsers.SelectedItems.Item(0)
                    lngDeleteIndex = lstSubUsers.Items.IndexOf(objSubUsers)
                    subuserid = objSubUsers.Id
                    ' Looks for this Id in the staging list; the answer comes back in
                    ' blnIsUserExistedInSubUser.
                    Me.CheckDuplicateSubUsers(subuserid, lstRemoveSubUsers)
                    If blnIsUserExistedInSubUser = True Then
                        MyMessage.Show(LoginMsg9, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                        ' Leaving here keeps the items already moved in lstRemoveSubUsers, and
                        ' this item plus the remaining selected ones stay in lstSubUsers.
                        Exit Sub
                    End If
                    SubFirstname = objSubUsers.FirstName
                    subloginid = objSubUsers.LoginID
                    SubBackOfficeID = objSubUsers.BackOfficeID
                    SubLastnam = objSubUsers.LastName

                    ' A new strUSER is built from the copied values rather than moving the object.
                    ' The source row is then removed by the index found before the add.
                    lstRemoveSubUsers.Items.Add(New strUSER(subuserid, SubFirstname, SubLastnam, subloginid, SubBackOfficeID))
                    lstSubUsers.Items.RemoveAt(lngDeleteIndex)
                Next
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg8, ex)
        End Try


        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets blnIsUserExistedInSubUser to True when any item in pstRemoveSubUsers has an Id equal to
    ''' pstrSubUserId, and to False otherwise, including when the list is empty. Despite the
    ''' parameter name, the move handlers pass whichever list is the move target.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As System.Windows.Forms.ListBox)
        Dim intIndex As Integer = 0
        Dim objSubUsers As strUSER
        Dim strFilteredSubUserId As String

        ' Reset first, so a True from an earlier call cannot carry into this one.
        blnIsUserExistedInSubUser = False
        Try

            If pstRemoveSubUsers.Items.Count > 0 Then
                For intIndex = 0 To pstRemoveSubUsers.Items.Count - 1
                    objSubUsers = pstRemoveSubUsers.Items(intIndex)
                    strFilteredSubUserId = objSubUsers.Id

                    ' Ids are compared as strings, and the scan stops at the first match.
                    If pstrSubUserId = strFilteredSubUserId Then
                        blnIsUserExistedInSubUser = True
                        Exit Sub
                    End If
                Next
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMSg015, ex)
        End Try


        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Moves selected items from lstRemoveSubUsers back to lstSubUsers, in the same
    ''' take-first-selected loop as btnRemove, and stops at the first Id already present. It has no
    ''' Try, so an exception leaves the handler uncaught.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim lngDeleteIndex As Integer
        Dim intIndex As Integer = 0
        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MyMessage.Show(LoginMsg4, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If

        lstSubUsers.DisplayMember = Constants.UserBean.f_DisplayName
        If lstRemoveSubUsers.SelectedItems.Count > 0 Then
            For intIndex = 0 To lstRemoveSubUsers.SelectedItems.Count - 1
                Dim objSubUsers As strUSER
                objSubUsers = lstRemoveSubUsers.SelectedItems.Item(0)
                lngDeleteIndex = lstRemoveSubUsers.Items.IndexOf(objSubUsers)
                subuserid = objSubUsers.Id
                Me.CheckDuplicateSubUsers(subuserid, lstSubUsers)
                If blnIsUserExistedInSubUser = True Then
                    MyMessage.Show(LoginMsg9, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                    Exit Sub
                End If
                SubFirstname = objSubUsers.FirstName
                subloginid = objSubUsers.LoginID
                SubBackOfficeID = objSubUsers.BackOfficeID
                SubLastnam = objSubUsers.LastName
                lstSubUsers.Items.Add(New strUSER(subuserid, SubFirstname, SubLastnam, subloginid, SubBackOfficeID))
                lstRemoveSubUsers.Items.RemoveAt(lngDeleteIndex)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stages selected users from lstUsers into lstrAddUser, skipping none: the first Id already in
    ''' lstrAddUser stops the loop with LoginMsg9.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lngDeleteIndex As Integer
        Dim intIndex As Integer = 0
        If lstUsers.SelectedItems.Count = 0 Then
            MyMessage.Show(LoginMsg10, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If

        lstrAddUser.DisplayMember = Constants.UserBean.f_DisplayName
        If lstUsers.SelectedItems.Count > 0 Then
            Dim strUserId As String
            Dim strFirstName As String
            Dim strLastName As String
            Dim strLoginId As String
            Dim strBackOfficeId As String
            For intIndex = 0 To lstUsers.SelectedItems.Count - 1
                Dim objUsers As strUSER
                ' Index 0 again, because each pass removes the moved item from lstUsers and so
                ' from the selection.
                objUsers = lstUsers.SelectedItems.Item(0)
                lngDeleteIndex = lstUsers.Items.IndexOf(objUsers)
                strUserId = objUsers.Id
                Me.CheckDuplicateSubUsers(strUserId, lstrAddUser)
                If blnIsUserExistedInSubUser = True Then
                    MyMessage.Show(LoginMsg9, Me.Text, 0)
                    ' Nothing follows the loop, so Exit For ends the handler just as Exit Sub
                    ' would.
                    Exit For
                End If
                Try
                    strFirstName = objUsers.FirstName
                    strLoginId = objUsers.LoginID
                    strBackOfficeId = objUsers.BackOfficeID
                    strLastName = objUsers.LastName
                    lstrAddUser.Items.Add(New strUSER(strUserId, strFirstName, strLastName, strLoginId, strBackOfficeId))
                    lstUsers.Items.RemoveAt(lngDeleteIndex)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg7, ex)
                End Try
                Cursor = Cursors.Default
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirror of btnAdd: returns selected items from lstrAddUser to lstUsers and stops at the first
    ''' Id already in lstUsers.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim lngDeleteIndex As Integer
        Dim intIndex As Integer = 0
        If lstrAddUser.SelectedItems.Count = 0 Then
            MyMessage.Show(LoginMsg10, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If

        lstUsers.DisplayMember = Constants.UserBean.f_DisplayName
        If lstrAddUser.SelectedItems.Count > 0 Then
            For intIndex = 0 To lstrAddUser.SelectedItems.Count - 1
                Dim objUsers As strUSER
                objUsers = lstrAddUser.SelectedItems.Item(0)
                lngDeleteIndex = lstrAddUser.Items.IndexOf(objUsers)
                subuserid = objUsers.Id
                Me.CheckDuplicateSubUsers(subuserid, lstUsers)
                If blnIsUserExistedInSubUser = True Then
                    MyMessage.Show(LoginMsg9, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                    Exit For
                End If
                Try
                    SubFirstname = objUsers.FirstName
                    subloginid = objUsers.LoginID
                    SubBackOfficeID = objUsers.BackOfficeID
                    SubLastnam = objUsers.LastName
                    lstUsers.Items.Add(New strUSER(subuserid, SubFirstname, SubLastnam, subloginid, SubBackOfficeID))
                    lstrAddUser.Items.RemoveAt(lngDeleteIndex)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMSg017, ex)
                End Try
                Cursor = Cursors.Default
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends the staged adds and then the staged removals for the selected employee as two separate
    ''' URL_EDIT_EMPLOYEE_USERS requests. Each request reports its own result message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim objuser As strUSER
        Dim objEmpUser As strUSER
        Dim arrKeyFieldNames(4) As String
        Dim arrKeyFieldValues(4) As String
        Dim strSubUserIds As String = Nothing
        Dim strDeleteSubUserIds As String = Nothing
        Dim id As Integer
        Dim strEmployeeUserId As String = Nothing
        If lstEmployees.SelectedItems.Count = 0 Then
            MyMessage.Show(LoginMsg016, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If
        ' At least one staging list must hold an item; otherwise there is nothing to send.
        If lstRemoveSubUsers.Items.Count = 0 And lstrAddUser.Items.Count = 0 Then
            MyMessage.Show(LoginMsg010, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
            Exit Sub
        End If
        If lstEmployees.SelectedItems.Count > 0 Then
            objEmpUser = lstEmployees.SelectedItems(0)
            strEmployeeUserId = objEmpUser.Id
        End If

        If lstrAddUser.Items.Count > 0 Then
            For id = 0 To lstrAddUser.Items.Count - 1
                objuser = lstrAddUser.Items.Item(id)
                ' Each Id is put in front with a trailing separator. For staged A, B, C this
                ' builds "A|", then "B|A|", then "C|B|A|", so the Ids go out in reverse list
                ' order.
                strSubUserIds = objuser.Id & Constants.General.CONST_PIPE & strSubUserIds
            Next
            ' Drops the final character, trimming the trailing separator so "C|B|A|" becomes
            ' "C|B|A".
            strSubUserIds = strSubUserIds.Substring(0, strSubUserIds.Length - 1)
            arrKeyFieldNames(0) = Constants.UserConstants.PARAMEMPLOYEEADDUSERS
            arrKeyFieldValues(0) = strSubUserIds
            arrKeyFieldNames(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            arrKeyFieldValues(1) = strEmployeeUserId
            Dim arrReponseString() As String
            Dim strInputString As String
            Try
                strInputString = HTTPRequestHelper.MyHTTPRequest.sendRequest(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, arrKeyFieldNames, arrKeyFieldValues, False, Nothing, False, Constants.General.EMPTY_STR)
                ' The reply is split on CONST_PIPE. The first piece equal to SUCCESS_FLAG means
                ' success; any other value shows the second piece as the server's message.
                arrReponseString = strInputString.Split(Constants.General.CONST_PIPE)

                If arrReponseString(0) = (Constants.General.SUCCESS_FLAG) Then
                    MyMessage.Show(LoginMsg013, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)
                Else
                    MyMessage.Show(arrReponseString(1).ToString, HTTPRequestHelper.MyHTTPRequest.READ, Me.MyText, CommonDialog.CustomDialogIcons.MessageBoxIcon)
                End If
            Catch ex As Exception
                Cursor = Cursors.Default
                HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg12, ex)
            End Try
            Cursor = Cursors.Default
        End If

        ' The removal request runs whether or not the add request succeeded or threw, reusing
        ' slots 0 and 1 of the same arrays with the delete parameter name.
        If lstRemoveSubUsers.Items.Count > 0 Then
            For id = 0 To lstRemoveSubUsers.Items.Count - 1
                objuser = lstRemoveSubUsers.Items.Item(id)
                strDeleteSubUserIds = objuser.Id & Constants.General.CONST_PIPE & strDeleteSubUserIds
            Next
            ' Same trimming as for the add list: the last character, the trailing separator, is
            ' cut.
            strDeleteSubUserIds = strDeleteSubUserIds.Substring(0, strDeleteSubUserIds.Length - 1)
            arrKeyFieldNames(0) = Constants.UserConstants.PARAMEMPLOYEEDELETEUSERS
            arrKeyFieldValues(0) = strDeleteSubUserIds
            arrKeyFieldNames(1) = Constants.UserConstants.PARAMEMPLOYEEUSERID
            arrKeyFieldValues(1) = strEmployeeUserId
            Dim arrReponseString() As String
            Dim strInputString As String
            Try
                strInputString = HTTPRequestHelper.MyHTTPRequest.sendRequest(Constants.UserConstants.URL_EDIT_EMPLOYEE_USERS, arrKeyFieldNames, arrKeyFieldValues, False, Nothing, False, Constants.General.EMPTY_STR)
                arrReponseString = strInputString.Split(Constants.General.CONST_PIPE)

                If arrReponseString(0) = (Constants.General.SUCCESS_FLAG) Then
                    MyMessage.Show(LoginMsg011, HTTPRequestHelper.MyHTTPRequest.READ, Me.Text, CommonDialog.CustomDialogIcons.ErrorIcon)

                Else
                    MyMessage.Show(arrReponseString(1).ToString, HTTPRequestHelper.MyHTTPRequest.READ, Me.MyText, CommonDialog.CustomDialogIcons.MessageBoxIcon)
                End If

            Catch ex As Exception
                Cursor = Cursors.Default
                HTTPRequestHelper.MyHTTPRequest.doLogout(Me.Text, LoginMsg12, ex)
            End Try
            Cursor = Cursors.Default
        End If
        ' Both staging lists are emptied after the two blocks whatever their outcome, and their
        ' items are not returned to the result lists.
        lstRemoveSubUsers.Items.Clear()
        lstrAddUser.Items.Clear()

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


#End Region

#Region "Focus related Events"
    ''' <summary>
    ''' Each search box sets AcceptButton to its own Find button, so pressing Enter runs the search
    ''' for the box that last received focus.
    ''' </summary>
    Private Sub txtEmployee_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployee.GotFocus
        Me.AcceptButton = btnEmployeeFind
    End Sub

    Private Sub txtSubUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUser.GotFocus
        Me.AcceptButton = btnSubUsersFind
    End Sub

    Private Sub txtUser_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUser.GotFocus
        Me.AcceptButton = btnUserFind
    End Sub
#End Region

#End Region

End Class
