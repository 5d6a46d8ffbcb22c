' Manages user groups through one form: it searches for or creates groups, then builds pending
' lists of users to add to and remove from the selected group, and sends both lists in one
' request. Every server call goes through Comm.ExecuteCommand as parallel field-name and
' field-data arrays, and the reply is parsed with RecordSplitter.RecordHelper, where field 0 of
' record 0 holds the status flag. Results fill five list boxes: groups, current members, pending
' removals, candidate users and pending additions. Users move between paired lists as copied
' RemoveSubUserGroup objects, after CheckDuplicateSubUsers checks the target list through the
' shared m_CheckDuplicate field.
Imports RecordSplitter.RecordHelper
Imports Constants.MessageUtils
Imports Constants
Imports CommonDialog

Public Class frmGroupUsers
    ''' <summary>
    ''' Holds the parsed reply of the most recent group find, group save or membership save request;
    ''' each of those handlers replaces it before reading the status.
    ''' </summary>
    Dim mRecordHelper As RecordSplitter.RecordHelper
    Dim m_CurrentGroupId As Long
    ''' <summary>
    ''' These m_CurrentSubUser fields are scratch values: the move handlers fill them from the
    ''' selected item and pass them to the RemoveSubUserGroup constructor to build the copy placed
    ''' in the other list.
    ''' </summary>
    Dim m_CurrentSubUserID As String
    Dim m_CurrentSubUserFirstName As String
    Dim m_CurrentSubUserLastName As String
    Dim m_CurrentSubUserLoginID As String
    Dim m_CurrentSubUserBackOfficeID As String
    ''' <summary>
    ''' Output of CheckDuplicateSubUsers; it is only meaningful straight after that call, because
    ''' each call resets it first.
    ''' </summary>
    Dim m_CheckDuplicate As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Sends the group text as the search value and lists the matching groups in lstGroups, or
    ''' clears lstGroups and warns when the status is not SUCCESS_FLAG.
    ''' </summary>
    Private Sub btnGroupFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGroupFind.Click
        Dim pstrFieldList(2) As String
        Dim pstrFieldData(2) As String
        Dim istrResult As String

        Me.Cursor = Cursors.WaitCursor
        pstrFieldList(0) = MapsToDelivery.BR_GROUP_FINDUSER
        pstrFieldData(0) = Me.txtGroup.Text

        ' Only the first slot of each three-element array is filled; the other two stay Nothing
        ' when sent.
        istrResult = Comm.ExecuteCommand(BRV_FIND_GROUP, pstrFieldList, pstrFieldData, False, Nothing, False, EMPTY)
        mRecordHelper = New RecordSplitter.RecordHelper(istrResult)
        'If SUCCESS results, RecordSplitter rows are returned
        If mRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' Passing True makes FillListBoxWithGroups build Groups items (id and name) instead of
            ' user items.
            FillListBoxWithGroups(mRecordHelper, Me.lstGroups, True)
        Else
            MyMessage.Show("No Groups were found for the SubUsers criteria entered", gstrMyTitle, Me.Text, CustomDialogIcons.Warning_Small)
            lstGroups.Items.Clear()
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Creates a group named by txtGroup with the BRV_SAVE_GROUP command, using the same field name
    ''' as the group search.
    ''' </summary>
    Private Sub btnSaveNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveNewGroup.Click
        Dim pstrFieldList(2) As String
        Dim pstrFieldData(2) As String
        Dim istrResult As String

        ' ENTER_SEARCH_TEXT is the placeholder that the focus handlers put in the box, so it
        ' counts as no input here.
        If txtGroup.Text = EMPTY OrElse txtGroup.Text = ENTER_SEARCH_TEXT Then
            MyMessage.Show("Enter Group name then click the [Create Groups] button.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        pstrFieldList(0) = MapsToDelivery.BR_GROUP_FINDUSER
        pstrFieldData(0) = txtGroup.Text

        istrResult = Comm.ExecuteCommand(BRV_SAVE_GROUP, pstrFieldList, pstrFieldData, False, Nothing, False, EMPTY)
        mRecordHelper = New RecordSplitter.RecordHelper(istrResult)
        'If SUCCESS results, RecordSplitter rows are returned
        If mRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            MyMessage.Show("Group saved successfully.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            ' Puts the placeholder back after a successful save, ready for the next group name.
            txtGroup.Text = ENTER_SEARCH_TEXT
        Else
            ' On failure, field 1 of the status record is shown directly as the message text.
            MyMessage.Show(mRecordHelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Warning_Small)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sends the pending membership changes for the selected group in one BRV_REMOVE_GROUP request:
    ''' slot 0 holds the group id, slot 1 holds the IDs from lstrAddUser, and slot 2 holds the IDs
    ''' from lstRemoveSubUsers. A slot whose list is empty stays Nothing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' An upper bound of 4 + 1 gives six elements; only indexes 0 to 2 are used below.
        Dim pstrFieldList(4 + 1) As String
        Dim pstrFieldData(4 + 1) As String
        Dim pobjRemoveSubUserGroup As RemoveSubUserGroup
        Dim pobjSubUserGroup As Groups
        Dim pintUsersIndex As Integer
        Dim istrSubUsersId As String = Nothing
        Dim isbSubUsersId As String = Nothing
        Dim pstrGroupId As String = Nothing
        Dim istrResult As String

        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a list member before removing.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        ' At least one of the two pending lists must hold items, otherwise there is nothing to
        ' send.
        If lstrAddUser.Items.Count = 0 AndAlso lstRemoveSubUsers.Items.Count = 0 Then
            MyMessage.Show("No SubUsers to add. Remove is not possible.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        If lstGroups.SelectedItems.Count > 0 Then
            pobjSubUserGroup = lstGroups.SelectedItems.Item(0)
            pstrGroupId = CStr(pobjSubUserGroup.Id)
        End If

        pstrFieldList(0) = MapsToDelivery.BR_GROUP_ID
        pstrFieldData(0) = pstrGroupId

        If lstrAddUser.Items.Count > 0 Then
            ' Each ID is put in front of the string built so far, so the result is in reverse list
            ' order with a trailing delimiter. For example, with IDs 5 then 7 the string goes from
            ' "5" & Delim_Char to "7" & Delim_Char & "5" & Delim_Char.
            For pintUsersIndex = 0 To lstrAddUser.Items.Count - 1 'Build the string that will be sent: SubUsersId,SubUsersId,SubUsersId...,SubUsersId
                pobjRemoveSubUserGroup = lstrAddUser.Items.Item(pintUsersIndex)
                istrSubUsersId = pobjRemoveSubUserGroup.ID & Delim_Char & istrSubUsersId
            Next
            ' Drops the final character, which is the trailing Delim_Char when that constant is
            ' one character long; the loop has run at least once here because Count > 0.
            istrSubUsersId = istrSubUsersId.Substring(0, istrSubUsersId.Length - 1)
            pstrFieldList(1) = MapsToDelivery.BR_ADD_SUBUSER_GROUP
            pstrFieldData(1) = istrSubUsersId
        End If

        If lstRemoveSubUsers.Items.Count > 0 Then
            For pintUsersIndex = 0 To lstRemoveSubUsers.Items.Count - 1 'Build the string that will be sent: SubUsersId,SubUsersId,SubUsersId...,SubUsersId
                pobjRemoveSubUserGroup = lstRemoveSubUsers.Items.Item(pintUsersIndex)
                isbSubUsersId = pobjRemoveSubUserGroup.ID & Delim_Char & isbSubUsersId
            Next
            isbSubUsersId = isbSubUsersId.Substring(0, isbSubUsersId.Length - 1)
            pstrFieldList(2) = MapsToDelivery.BR_SUBUSER_GROUP
            pstrFieldData(2) = isbSubUsersId
        End If


        ' A thrown exception only restores the cursor; no message is shown and both pending lists
        ' keep their items.
        Try
            'The return string should be splitted in a RecordSplitter object
            istrResult = Comm.ExecuteCommand(BRV_REMOVE_GROUP, pstrFieldList, pstrFieldData, False, Nothing, False, EMPTY)
            mRecordHelper = New RecordSplitter.RecordHelper(istrResult)

            'If SUCCESS results, RecordSplitter rows are returned
            If mRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show("SubUsers removed successfully.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                ' Both pending lists are cleared only on SUCCESS_FLAG, so after a failure the same
                ' changes can be sent again.
                lstRemoveSubUsers.Items.Clear()
                lstrAddUser.Items.Clear()
            Else
                MyMessage.Show("SubUsers could not be saved.", gstrMyTitle, Me.Text, CustomDialogIcons.Warning_Small)
            End If
        Catch Exp As Exception
            Me.Cursor = Cursors.Default
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the members of the selected group into lstSubUsers and stores that group's id in
    ''' m_CurrentGroupId. The search text is an optional filter on the field chosen by the radio
    ''' buttons.
    ''' </summary>
    Private Sub btnSubUsersFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSubUsersFind.Click
        Dim pstrFieldList(4) As String
        Dim pstrFieldData(4) As String
        Dim pobjSubUserGroup As Groups

        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a group to view.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If
        pobjSubUserGroup = lstGroups.SelectedItems.Item(0)
        m_CurrentGroupId = pobjSubUserGroup.Id

        Me.Cursor = Cursors.WaitCursor
        ' With blank text, slot 0 stays Nothing and only the group id and row limit are sent. When
        ' several of these checks match, the last one sets the field name.
        If txtSubUser.Text.Trim.Length > 0 Then
            If rbSubUserFirstName.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_FirstName
            End If
            If rbSubUserLoginID.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_LoginId
            End If
            If rbSubUserBackOfficeID.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_BackOfficeId
            End If
            If rbSubUserOwnerId.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_OwnerId
            End If
            pstrFieldData(0) = txtSubUser.Text
        End If
        pstrFieldList(1) = MapsToDelivery.BR_GROUP_ID
        pstrFieldData(1) = CStr(m_CurrentGroupId)
        pstrFieldList(2) = MapsToDelivery.BR_MAX_ROWS
        ' Asks for up to 9999 rows, while the user search sends the MAX_ROWS constant instead.
        pstrFieldData(2) = "9999"

        Dim result As String = Comm.ExecuteCommand(BRV_CARRIER_REQUEST, pstrFieldList, pstrFieldData, False, Nothing, False, EMPTY)
        Dim udtRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(result)
        ' There is no Else branch, so when the status is not SUCCESS_FLAG lstSubUsers keeps its
        ' previous contents and no message is shown.
        If udtRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FillListBoxWithGroups(udtRecordHelper, lstSubUsers, False)
        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves the selected current members into the pending-removal list, copying each item into a
    ''' new RemoveSubUserGroup.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim pobjToBeRemovedUserGroup As RemoveSubUserGroup
        Dim pintPosition As Integer
        Dim intCounter As Integer = 0

        Try
            If lstSubUsers.SelectedItems.Count = 0 Then
                MyMessage.Show("Select a List to remove.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                Exit Sub
            End If

            lstRemoveSubUsers.DisplayMember = FIELD_NAME

            If lstSubUsers.SelectedItems.Count > 0 Then
                For intCounter = 0 To lstSubUsers.SelectedItems.Count - 1
                    ' Item(0) is read on every pass: removing the item from lstSubUsers at the end
                    ' of the pass also takes it out of SelectedItems, so the next selected item
                    ' moves to index 0. The loop runs once per originally selected item.
                    pobjToBeRemovedUserGroup = lstSubUsers.SelectedItems.Item(0)
                    pintPosition = lstSubUsers.Items.IndexOf(pobjToBeRemovedUserGroup)
                    m_CurrentSubUserID = pobjToBeRemovedUserGroup.ID
                    'Checking if the item is a duplicate
                    CheckDuplicateSubUsers(m_CurrentSubUserID, lstRemoveSubUsers)
                    ' Exit Sub stops at the first duplicate, and items already moved on earlier
                    ' passes stay in lstRemoveSubUsers.
                    If m_CheckDuplicate = True Then
                        MyMessage.Show("Item is already in the List.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                        Exit Sub
                    End If

                    m_CurrentSubUserFirstName = pobjToBeRemovedUserGroup.FirstName
                    m_CurrentSubUserLoginID = pobjToBeRemovedUserGroup.LoginID
                    m_CurrentSubUserBackOfficeID = pobjToBeRemovedUserGroup.BackOfficeID
                    m_CurrentSubUserLastName = pobjToBeRemovedUserGroup.LastName

                    ' The item is added to the target list before it is removed from the source
                    ' list, so pintPosition, taken before the add, still points at it.
                    lstRemoveSubUsers.Items.Add(New RemoveSubUserGroup(m_CurrentSubUserID, m_CurrentSubUserFirstName, m_CurrentSubUserLastName, m_CurrentSubUserLoginID, m_CurrentSubUserBackOfficeID))
                    lstSubUsers.Items.RemoveAt(pintPosition)
                Next
            End If
        Catch Exp As Exception
            Me.Cursor = Cursors.Default
            Comm.ShowError(Me.Text, "btnRemove_Click", Exp)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves selected pending removals back into lstSubUsers, with the same
    ''' read-first-selected-item loop as btnRemove_Click.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Dim pobjRemoveUserGroup As RemoveSubUserGroup
        Dim pintPosition As Integer
        Dim intCounter As Integer = 0

        If lstRemoveSubUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a list member to remove.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        lstSubUsers.DisplayMember = FIELD_NAME

        If lstRemoveSubUsers.SelectedItems.Count > 0 Then
            For intCounter = 0 To lstRemoveSubUsers.SelectedItems.Count - 1
                pobjRemoveUserGroup = lstRemoveSubUsers.SelectedItems.Item(0)
                pintPosition = lstRemoveSubUsers.Items.IndexOf(pobjRemoveUserGroup)
                m_CurrentSubUserID = pobjRemoveUserGroup.ID
                'Checking if the item is a duplicate
                CheckDuplicateSubUsers(m_CurrentSubUserID, lstSubUsers)
                ' Exit For ends the loop at the first duplicate; later selected items stay where
                ' they are.
                If m_CheckDuplicate = True Then
                    MyMessage.Show("Item is already in the List.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                    Exit For
                End If

                m_CurrentSubUserFirstName = pobjRemoveUserGroup.FirstName
                m_CurrentSubUserLoginID = pobjRemoveUserGroup.LoginID
                m_CurrentSubUserBackOfficeID = pobjRemoveUserGroup.BackOfficeID
                m_CurrentSubUserLastName = pobjRemoveUserGroup.LastName

                lstSubUsers.Items.Add(New RemoveSubUserGroup(m_CurrentSubUserID, m_CurrentSubUserFirstName, m_CurrentSubUserLastName, m_CurrentSubUserLoginID, m_CurrentSubUserBackOfficeID))
                lstRemoveSubUsers.Items.RemoveAt(pintPosition)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Searches for candidate users for the selected group and lists them in lstUsers. A search
    ''' option must be checked and a group must be selected before anything is sent.
    ''' </summary>
    Private Sub btnUserFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserFind.Click
        Dim pstrFieldList(5) As String
        Dim pstrFieldData(5) As String
        Dim pstrResult As String = Nothing
        Dim udtRecordHelper As RecordSplitter.RecordHelper
        Dim pobjGroup As Groups

        ' Uses the non-short-circuit And operator; all four radio states are read, which has no
        ' side effects here.
        If rbUserFirstName.Checked = False And rbUserLoginID.Checked = False And _
            rbUserBackOfficeId.Checked = False And rbUserOwnerId.Checked = False Then
            MyMessage.Show("Select a Add Users search option : First Name, Lastname, BackOffice Id, Owner Id or Login Id", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        If lstGroups.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a group to add a user.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        pobjGroup = lstGroups.SelectedItems.Item(0)
        m_CurrentGroupId = pobjGroup.Id

        Me.Cursor = Cursors.WaitCursor
        ' As in the member search, blank text sends no filter field, and the last checked option
        ' sets the field name.
        If txtUser.Text.Trim.Length > 0 Then
            If rbUserFirstName.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_FirstName
            End If
            If rbUserLoginID.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_LoginId
            End If
            If rbUserBackOfficeId.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_BackOfficeId
            End If
            If rbUserOwnerId.Checked = True Then
                pstrFieldList(0) = Constants.UserBean.f_OwnerId
            End If
            pstrFieldData(0) = txtUser.Text
        End If
        pstrFieldList(1) = MapsToDelivery.BR_MAX_ROWS
        pstrFieldData(1) = MAX_ROWS
        pstrFieldList(2) = MapsToDelivery.BR_GROUP_ID
        pstrFieldData(2) = CStr(m_CurrentGroupId)
        Me.Cursor = Cursors.Default
        Try
            pstrResult = Comm.ExecuteCommand(BRV_CARRIER_REQUEST, pstrFieldList, pstrFieldData, False, Nothing, False, EMPTY)
        Catch Exp As Exception
            Me.Cursor = Cursors.Default
            Comm.ShowError(Me.Text, "btnUserFind_Click", Exp)
        End Try
        Me.Cursor = Cursors.Default

        ' Parses pstrResult even when the call above threw an exception, because the Catch block
        ' shows the error and carries on.
        udtRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
        If udtRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            FillListBoxWithGroups(udtRecordHelper, lstUsers, False)
        Else
            MyMessage.Show("No Groups were found for the SubUsers criteria entered", gstrMyTitle, Me.Text, CustomDialogIcons.Warning_Small)
            lstUsers.Items.Clear()
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' A double-click on a group runs the member search as if btnSubUsersFind had been clicked.
    ''' </summary>
    Private Sub lstGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroups.DoubleClick
        If lstGroups.SelectedItems.Count > 0 Then
            btnSubUsersFind.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' A double-click on a candidate user runs btnAdd_Click, which moves the selected users into
    ''' the pending-addition list.
    ''' </summary>
    Private Sub lstUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUsers.DoubleClick
        If lstUsers.SelectedItems.Count > 0 Then
            btnAdd.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected candidate users into lstrAddUser, with the same first-selected-item loop
    ''' as btnRemove_Click. Each move has its own Try block, so an error on one item is reported and
    ''' the loop goes on to the next pass.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim pobjToBeAddedUserGroup As RemoveSubUserGroup
        Dim pintPosition As Integer
        Dim intCounter As Integer = 0

        If lstUsers.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a List to add.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        lstrAddUser.DisplayMember = FIELD_NAME

        If lstUsers.SelectedItems.Count > 0 Then
            Dim pstrSubUserID, pstrSunUserFirstName, pstrSubUserLastName, pstrSubUserLoginID, pstrSubUserBackOfficeID As String
            For intCounter = 0 To lstUsers.SelectedItems.Count - 1
                ' If one pass fails before RemoveAt, that item stays selected and is read again as
                ' Item(0) on the next pass.
                pobjToBeAddedUserGroup = lstUsers.SelectedItems.Item(0)
                pintPosition = lstUsers.Items.IndexOf(pobjToBeAddedUserGroup)
                pstrSubUserID = pobjToBeAddedUserGroup.ID
                'Checking if the item is a duplicate
                CheckDuplicateSubUsers(pstrSubUserID, lstrAddUser)
                If m_CheckDuplicate = True Then
                    MyMessage.Show("Item is already in the List.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                    Exit For
                End If
                Try
                    pstrSunUserFirstName = pobjToBeAddedUserGroup.FirstName
                    pstrSubUserLoginID = pobjToBeAddedUserGroup.LoginID
                    pstrSubUserBackOfficeID = pobjToBeAddedUserGroup.BackOfficeID
                    pstrSubUserLastName = pobjToBeAddedUserGroup.LastName


                    lstrAddUser.Items.Add(New RemoveSubUserGroup(pstrSubUserID, pstrSunUserFirstName, pstrSubUserLastName, pstrSubUserLoginID, pstrSubUserBackOfficeID))

                    lstUsers.Items.RemoveAt(pintPosition)

                Catch Exp As Exception
                    Me.Cursor = Cursors.Default
                    Comm.ShowError(Me.Text, "btnAdd_Click", Exp)
                End Try
                Me.Cursor = Cursors.Default
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves selected pending additions back to lstUsers, the reverse of btnAdd_Click, and stops at
    ''' the first item that lstUsers already holds.
    ''' </summary>
    Private Sub btnRemoveUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveUser.Click
        Dim pobjRemoveUserGroup As RemoveSubUserGroup
        Dim pintPosition As Integer
        Dim intCounter As Integer = 0

        If lstrAddUser.SelectedItems.Count = 0 Then
            MyMessage.Show("Select a List to add.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
            Exit Sub
        End If

        lstUsers.DisplayMember = FIELD_NAME

        If lstrAddUser.SelectedItems.Count > 0 Then
            For intCounter = 0 To lstrAddUser.SelectedItems.Count - 1
                pobjRemoveUserGroup = lstrAddUser.SelectedItems.Item(0)
                pintPosition = lstrAddUser.Items.IndexOf(pobjRemoveUserGroup)
                m_CurrentSubUserID = pobjRemoveUserGroup.ID
                CheckDuplicateSubUsers(m_CurrentSubUserID, lstUsers)
                If m_CheckDuplicate = True Then
                    MyMessage.Show("Item is already in the List.", gstrMyTitle, Me.Text, CustomDialogIcons.Info_Small)
                    Exit For
                End If
                Try
                    m_CurrentSubUserFirstName = pobjRemoveUserGroup.FirstName
                    m_CurrentSubUserLoginID = pobjRemoveUserGroup.LoginID
                    m_CurrentSubUserBackOfficeID = pobjRemoveUserGroup.BackOfficeID
                    m_CurrentSubUserLastName = pobjRemoveUserGroup.LastName
                    lstUsers.Items.Add(New RemoveSubUserGroup(m_CurrentSubUserID, m_CurrentSubUserFirstName, m_CurrentSubUserLastName, m_CurrentSubUserLoginID, m_CurrentSubUserBackOfficeID))
                    lstrAddUser.Items.RemoveAt(pintPosition)

                Catch Exp As Exception
                    Me.Cursor = Cursors.Default
                    Comm.ShowError(Me.Text, "btnRemoveUser_Click", Exp)
                End Try
                Me.Cursor = Cursors.Default
            Next
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Fills pListBox from the parsed reply, clearing it first. When GroupFlag is True each record
    ''' gives a Groups item, from field 0 as the id and field 1 as the name. Otherwise each record
    ''' gives a RemoveSubUserGroup item, built from fields looked up by UserBean name. All items are
    ''' shown through FIELD_NAME.
    ''' </summary>
    Private Sub FillListBoxWithGroups(ByRef pRecordHelper As RecordSplitter.RecordHelper, ByVal pListBox As System.Windows.Forms.ListBox, ByVal GroupFlag As Boolean)
        ' Suspending layout avoids relaying out the list for every added item; ResumeLayout at the
        ' end restores it.
        pListBox.SuspendLayout()
        pListBox.Items.Clear()
        pListBox.DisplayMember = FIELD_NAME
        Dim pstrId, pstrName, pstrSubUserId, pstrFirstName, pstrLastName, pstrLoginID, pstrBackOfficeID As String
        Dim intIndex As Integer
        If GroupFlag Then
            ' Data starts at record 3, so records 0 to 2, including the status record that callers
            ' check, are never added. A reply with three or fewer records leaves the list empty.
            For intIndex = 3 To pRecordHelper.numberOfRecords - 1
                pstrId = pRecordHelper.getField(intIndex, 0)
                pstrName = pRecordHelper.getField(intIndex, 1)
                ' CLng throws when field 0 is not numeric, and no Try block here catches it.
                pListBox.Items.Add(New Groups(CLng(pstrId), pstrName))
            Next
        Else
            For intIndex = 3 To pRecordHelper.numberOfRecords - 1
                ' User fields are looked up by name rather than by position, so their column order
                ' in the reply does not matter.
                pstrSubUserId = pRecordHelper.getFieldByName(intIndex, Constants.UserBean.f_Id)
                pstrFirstName = pRecordHelper.getFieldByName(intIndex, Constants.UserBean.f_FirstName)
                pstrLastName = pRecordHelper.getFieldByName(intIndex, Constants.UserBean.f_LastName)
                pstrLoginID = pRecordHelper.getFieldByName(intIndex, Constants.UserBean.f_LoginId)
                pstrBackOfficeID = pRecordHelper.getFieldByName(intIndex, Constants.UserBean.f_BackOfficeId)
                pListBox.Items.Add(New RemoveSubUserGroup(pstrSubUserId, pstrFirstName, pstrLastName, pstrLoginID, pstrBackOfficeID))
            Next
        End If
        pListBox.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Sets m_CheckDuplicate to True when pstRemoveSubUsers already holds an item whose ID equals
    ''' pstrSubUserId, and to False otherwise. Every item in the list box is cast to
    ''' RemoveSubUserGroup.
    ''' </summary>
    Public Sub CheckDuplicateSubUsers(ByVal pstrSubUserId As String, ByVal pstRemoveSubUsers As ListBox)
        Dim pobjSubUser As RemoveSubUserGroup
        Dim lintIndex As Integer = 0

        ' The reset comes first, so an empty list or a failed scan reports no duplicate.
        m_CheckDuplicate = False
        Try
            If pstRemoveSubUsers.Items.Count > 0 Then
                Dim pstrSubUserIdlst As String
                For lintIndex = 0 To pstRemoveSubUsers.Items.Count - 1
                    pobjSubUser = pstRemoveSubUsers.Items.Item(lintIndex)
                    pstrSubUserIdlst = pobjSubUser.ID
                    ' IDs are compared as strings, so for example "7" and "07" count as different
                    ' users.
                    If pstrSubUserId = pstrSubUserIdlst Then
                        m_CheckDuplicate = True
                        Exit Sub
                    End If
                Next

            End If

        Catch Exp As Exception
            Me.Cursor = Cursors.Default
            Comm.ShowError(Me.Text, "CheckDuplicateSubUsers", Exp)
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Handles radSearchGroups, whatever its name says. Search mode puts btnGroupFind in front and
    ''' empties the box; create mode puts btnSaveNewGroup in front and shows the placeholder text.
    ''' Both buttons share one spot, so z-order decides which one can be clicked.
    ''' </summary>
    Private Sub rbUserLoginID_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSearchGroups.CheckedChanged
        If radSearchGroups.Checked Then
            btnGroupFind.BringToFront()
            btnSaveNewGroup.SendToBack()
            txtGroup.Text = EMPTY
        Else
            btnSaveNewGroup.BringToFront()
            btnGroupFind.SendToBack()
            txtGroup.Text = ENTER_SEARCH_TEXT
        End If
    End Sub

    ''' <summary>
    ''' Clearing the placeholder on focus stops the user from typing after it and stops it being
    ''' sent as a search value.
    ''' </summary>
    Private Sub txtGroup_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.GotFocus
        'Remove the Enter Search text on focus
        If txtGroup.Text = ENTER_SEARCH_TEXT Then
            txtGroup.Text = EMPTY
        End If

    End Sub

    ''' <summary>
    ''' The placeholder comes back only in create mode, which matches the empty box that search mode
    ''' sets.
    ''' </summary>
    Private Sub txtGroup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGroup.LostFocus
        'Add the Enter Search text when the Create radio button is checked and textbox is Empty.
        If radCreateGroups.Checked AndAlso txtGroup.Text = EMPTY Then
            txtGroup.Text = ENTER_SEARCH_TEXT
        End If
    End Sub

End Class
