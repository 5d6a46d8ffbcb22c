' Maintains which users belong to a role on a Windows Forms screen. A role is found by name
' through one servlet query, and the users already linked to it are loaded through another; each
' reply is parsed by RecordSplitter.RecordHelper. Candidate users come either from a text search
' or from the separate frmUserSearch form, whose SelectionFinished event fills the candidate list.
' Adding and removing change only the on-screen list and two hashtables keyed by user id.
' SaveRolesAndUsers turns the list rows whose row state equals fn.NewRowState(), and the
' removed-user table, into separated id strings, which it sends with the role id to the save
' servlet. The role's user lookup has to come before Add, Add All or Save, because it captures the
' selected role, creates the tables and enables the associated list that gates the Add buttons;
' Save and Cancel drop that state again.
Imports Constants.UserRoleBean
Imports System.ComponentModel
Imports CommonDialog
Imports Search

''' <summary>
''' All working state belongs to the form instance: the two change tables, the captured role, the
''' last parsed reply, and one search form that is reused for every user search.
''' </summary>
Public Class frmRoleUsers
    '***********************************************************************************************'
    'Using this form, User can associate Users to Roles and Roles to Users.
    'Briefly user can associate multiple users to the selected roles.
    '***********************************************************************************************'
    Private objRecord As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Copy of the role chosen when its users were last loaded. SaveRolesAndUsers sends its id, so
    ''' pending changes go to that role even if the list selection moves afterwards. It is Nothing
    ''' from a save until the next lookup.
    ''' </summary>
    Private objSelectedRole As SearchedRoles
    ''' <summary>
    ''' Keyed by user id, with the id itself as the value. The removal handlers take a newly added
    ''' user out of it. It is Nothing after load, Save and Cancel until a role lookup or a user
    ''' search creates it again.
    ''' </summary>
    Private _hshSearchedUsers As Hashtable 'For holding Users added from Search form for a single Role
    ''' <summary>
    ''' Keyed by user id, holding one RemovedUsers per entry. Its entries become the removed-users
    ''' parameter on save, and re-adding a user through Add or Add All takes the entry back out.
    ''' </summary>
    Private _hshRemovedUsers As Hashtable 'For holding Users removed from the ListBox
    ''' <summary>
    ''' One search form for the life of this form. It is created and wired in
    ''' InitializeSearchFormEvent and shown again on every Add a User click.
    ''' </summary>
    Private _objSearch As frmUserSearch

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Must follow InitializeComponent, because the key mapping inside walks Me.Controls, which
        ' InitializeComponent fills.
        InitializeSearchFormEvent()
    End Sub

#Region "SearchUsers"
    ''' <summary>
    ''' Snapshot of a row taken out of the associated list. It is kept only in _hshRemovedUsers and
    ''' never displayed, since its Text is never set. The stored row state lets Add restore the row
    ''' exactly as it was, so a remove followed by an add cancels out on save.
    ''' </summary>
    Public Class RemovedUsers
        Inherits ListViewItem
        Private _strRemovedUserID As String
        Private _strRemovedUserName As String
        Private _strRemovedRowState As String
        Public Sub New(ByVal lstrRemovedUserID As String, ByVal lstrRemovedUserName As String, ByVal lstrRemovedRowState As String)
            _strRemovedUserID = lstrRemovedUserID
            _strRemovedUserName = lstrRemovedUserName
            _strRemovedRowState = lstrRemovedRowState
        End Sub

        Public ReadOnly Property RemovedUserID() As String
            Get
                Return _strRemovedUserID
            End Get
        End Property
        Public ReadOnly Property RemovedUserName() As String
            Get
                Return _strRemovedUserName
            End Get
        End Property
        Public ReadOnly Property RemovedRowState() As String
            Get
                Return _strRemovedRowState
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Role row for lvwSelectedRoles: the name is shown as the item text and the id travels with
    ''' it. The fields are public and writable while Text is set only here, so changing a field
    ''' later changes what the properties return but not what the list displays.
    ''' </summary>
    Public Class SearchedRoles
        Inherits ListViewItem

        Public strSearchedRoleId As String
        Public strSearchedRoleName As String

        Public Sub New(ByVal lstrRoleID As String, ByVal lstrRoleName As String)
            ' The list shows Text, so the role name is what appears and the id stays out of view.
            Me.Text = lstrRoleName
            strSearchedRoleId = lstrRoleID
            strSearchedRoleName = lstrRoleName
        End Sub

        Public ReadOnly Property SearchedRoleId() As String
            Get
                Return strSearchedRoleId
            End Get
        End Property

        Public ReadOnly Property SearchedRoleName() As String
            Get
                Return strSearchedRoleName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Candidate user row for lvwSelectedUsers, filled from the text search or from the search
    ''' form. As in SearchedRoles, the display text is fixed at construction and the public fields
    ''' sit behind the read-only properties.
    ''' </summary>
    Public Class SearchedUsers
        Inherits ListViewItem
        Public strSearchedUserID As String
        Public strSearchedUserName As String

        Public Sub New(ByVal lstrSearchedUserID As String, ByVal lstrSearchedUserName As String)
            Me.Text = lstrSearchedUserName
            strSearchedUserID = lstrSearchedUserID
            strSearchedUserName = lstrSearchedUserName
        End Sub

        Public ReadOnly Property SearchedUserId() As String
            Get
                Return strSearchedUserID
            End Get
        End Property

        Public ReadOnly Property SearchedUserName() As String
            Get
                Return strSearchedUserName
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Row of lvwAssociatedUsers. Rows loaded from the server take all four values from the reply.
    ''' Rows added on screen get fn.NewRowState() as their row state, unless they are restored
    ''' removals. SaveRolesAndUsers reads only the row state and the user id.
    ''' </summary>
    Public Class AssociatedUsersForSelectedRole
        Inherits ListViewItem
        Private _strAssociatedID As String
        Private _strAssociatedUserID As String
        Private _strAssociatedUserName As String
        Private _strAssociatedRowState As String

        Public Sub New(ByVal lstrAssociatedID As String, ByVal lstrAssociatedUserID As String, ByVal lstrAssociatedUserName As String,
                       ByVal lstrAssociatedRowState As String)
            ' Only the user name is displayed; the two ids and the row state stay out of view.
            Me.Text = lstrAssociatedUserName
            _strAssociatedID = lstrAssociatedID
            _strAssociatedUserID = lstrAssociatedUserID
            _strAssociatedRowState = lstrAssociatedRowState
            _strAssociatedUserName = lstrAssociatedUserName
        End Sub

        Public ReadOnly Property AssociatedID() As String
            Get
                Return _strAssociatedID
            End Get
        End Property
        Public ReadOnly Property AssociatedUserId() As String
            Get
                Return _strAssociatedUserID
            End Get
        End Property
        Public ReadOnly Property AssociatedUserName() As String
            Get
                Return _strAssociatedUserName
            End Get
        End Property
        Public ReadOnly Property AssociatedRowState() As String
            Get
                Return _strAssociatedRowState
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Attaches the selection handler once. Because the same _objSearch is reused, calling this
    ''' again would add a second handler and run SearchForm_SelectionFinished twice per selection.
    ''' </summary>
    Private Sub InitializeSearchFormEvent()
        _objSearch = New frmUserSearch()

        AddHandler _objSearch.SelectionFinished, AddressOf SearchForm_SelectionFinished

        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(Me.Controls)
    End Sub

    ''' <summary>
    ''' Switching roles while rows are on screen offers to save first. Whatever the answer, the list
    ''' is emptied. The change tables are left as they are until btnFindUserForRole_Click replaces
    ''' them.
    ''' </summary>
    Private Sub lvwSelectedRoles_Click(ByVal sender As Object, ByVal Args As EventArgs) Handles lvwSelectedRoles.Click

        If lvwAssociatedUsers.Items.Count > 0 Then
            Select Case MyMessage.Show("Would like to save the current changes before closing the window",
             CompositeWindow.MessageTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question)
                Case CustomDialogResults.Yes
                    ' SaveRolesAndUsers sends the changes for objSelectedRole, the role whose
                    ' users were loaded, not the item just clicked. The Clear after it covers a
                    ' failed save, where Save's own catch leaves the rows in place.
                    SaveRolesAndUsers()
                    lvwAssociatedUsers.Items.Clear()
                Case Else
                    txtSearchUserForSelectedRole.Clear()
                    lvwAssociatedUsers.Items.Clear()
            End Select
        Else
            ' With an empty list there is nothing to save, so only the filter text is reset.
            txtSearchUserForSelectedRole.Clear()
        End If
    End Sub

    Private Sub frmRoleUsers_Closing(ByVal sender As System.Object, ByVal mCancel As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If lvwAssociatedUsers.Enabled = True Then
        End If
    End Sub

    Private Sub btnSave_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnSave.Click
        '***************************************************************************************************************
        'To Save the record
        'By calling this sub user can save the changes or newly added record.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        Try
            ' SaveRolesAndUsers shows its own error messages and resets buttons, tables and role
            ' in either case, so this catch sees only what escapes that method.
            SaveRolesAndUsers()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnCancel.Click
        '***************************************************************************************************************
        'To cancel the record
        'By calling this sub user can cancel the changes or newly added record.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        ' Cancel drops both change tables and the list without reloading anything. The stored
        ' associations reappear only after another role lookup, and until then Save, Add and Add
        ' All, which read the change tables, stay disabled, as after load.
        Me._hshSearchedUsers = Nothing
        Me._hshRemovedUsers = Nothing
        lvwAssociatedUsers.Items.Clear()
        lvwAssociatedUsers.Enabled = False
        DisableAddButtons()
        btnSave.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub btnRemoveAll_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnRemoveAll.Click
        '***************************************************************************************************************
        'To remove all users from the list
        'By calling this sub User can remove all assoicated users.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        ' Save and Cancel are enabled before the confirmation, so they stay enabled even when the
        ' user answers No.
        If Not btnSave.Enabled Then
            btnSave.Enabled = True
        End If
        If Not btnCancel.Enabled Then
            btnCancel.Enabled = True
        End If
        Try
            If MyMessage.Show("Are you sure you want to remove all users?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                Dim objListViewItem As ListViewItem
                Dim objRemovedUsers As RemovedUsers
                Dim objSelectedAssociatedUsers As AssociatedUsersForSelectedRole
                ' Each row becomes a RemovedUsers snapshot. Its row state decides what happens to
                ' the change tables, and the row leaves the screen either way.
                For Each objListViewItem In lvwAssociatedUsers.Items
                    objSelectedAssociatedUsers = CType(objListViewItem, AssociatedUsersForSelectedRole)
                    objRemovedUsers = New RemovedUsers(objSelectedAssociatedUsers.AssociatedUserId, objSelectedAssociatedUsers.AssociatedUserName, objSelectedAssociatedUsers.AssociatedRowState)
                    If _hshRemovedUsers.Count > 0 Then
                        If objRemovedUsers.RemovedRowState <> fn.NewRowState() Then
                            If Not (_hshRemovedUsers.ContainsKey(objRemovedUsers.RemovedUserID)) Then
                                _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                            Else
                                If _hshRemovedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then
                                    _hshRemovedUsers.Remove(objRemovedUsers.RemovedUserID)
                                    _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                                End If
                                If _hshSearchedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then
                                    _hshSearchedUsers.Remove(objRemovedUsers.RemovedUserID)
                                    _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                                End If
                            End If
                        End If
                    End If
                    ' A row whose state equals fn.NewRowState() is only dropped from
                    ' _hshSearchedUsers, so it stays out of the removed-users parameter on save.
                    If objRemovedUsers.RemovedRowState = fn.NewRowState() Then
                        If _hshSearchedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then _hshSearchedUsers.Remove(objRemovedUsers.RemovedUserID)
                    Else
                        ' Any other row is recorded in _hshRemovedUsers. Hashtable.Remove ignores
                        ' a missing key, so this Remove and Add pair leaves exactly one entry per
                        ' user id, holding the latest snapshot. For example, a loaded user
                        ' removed, restored by Add and removed again still ends up with a single
                        ' entry.
                        _hshRemovedUsers.Remove(objRemovedUsers.RemovedUserID)
                        _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                    End If
                    ' Once the row is gone, CheckUserAssociatedAlreadyOrNot no longer finds the
                    ' user, so Add can bring it back.
                    objListViewItem.Remove()
                Next
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        Cursor.Current = Cursors.Default

    End Sub
    Private Sub btnRemove_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnRemove.Click
        '***************************************************************************************************************
        'To remove a specific selected user from the list
        'By calling this sub User can remove the selected associated users .
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        ' As in Remove All, Save and Cancel are switched on before checking that anything is
        ' selected.
        If Not btnSave.Enabled Then
            btnSave.Enabled = True
        End If
        If Not btnCancel.Enabled Then
            btnCancel.Enabled = True
        End If
        Try
            ' Only the selected rows are handled. Each goes through the same table updates as in
            ' btnRemoveAll_Click, with its row state choosing between the searched and removed
            ' tables.
            If lvwAssociatedUsers.SelectedItems.Count > 0 Then
                Dim objListViewItem As ListViewItem
                Dim objRemovedUsers As RemovedUsers
                Dim objSelectedAssociatedUsers As AssociatedUsersForSelectedRole
                For Each objListViewItem In lvwAssociatedUsers.SelectedItems
                    objSelectedAssociatedUsers = CType(objListViewItem, AssociatedUsersForSelectedRole)
                    objRemovedUsers = New RemovedUsers(objSelectedAssociatedUsers.AssociatedUserId, objSelectedAssociatedUsers.AssociatedUserName, objSelectedAssociatedUsers.AssociatedRowState)
                    If _hshRemovedUsers.Count > 0 Then
                        If objRemovedUsers.RemovedRowState <> fn.NewRowState() Then
                            If Not (_hshRemovedUsers.ContainsKey(objRemovedUsers.RemovedUserID)) Then
                                _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                            Else
                                If _hshRemovedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then
                                    _hshRemovedUsers.Remove(objRemovedUsers.RemovedUserID)
                                    _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                                End If
                                If _hshSearchedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then
                                    _hshSearchedUsers.Remove(objRemovedUsers.RemovedUserID)
                                    _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                                End If
                            End If
                        End If
                    End If
                    If objRemovedUsers.RemovedRowState = fn.NewRowState() Then
                        If _hshSearchedUsers.ContainsKey(objRemovedUsers.RemovedUserID) Then _hshSearchedUsers.Remove(objRemovedUsers.RemovedUserID)
                    Else
                        _hshRemovedUsers.Remove(objRemovedUsers.RemovedUserID)
                        _hshRemovedUsers.Add(objRemovedUsers.RemovedUserID, objRemovedUsers)
                    End If
                    objListViewItem.Remove()
                Next
            Else
                MyMessage.Show("Please select a user to remove.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnAdd_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnAdd.Click
        '***************************************************************************************************************
        'To associate users with selected roles
        'By calling this sub User can Assoicate searched users with the selected role.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        If Not btnSave.Enabled Then
            btnSave.Enabled = True
        End If
        If Not btnCancel.Enabled Then
            btnCancel.Enabled = True
        End If
        Try
            ' Add works on the highlighted candidates only; Add All takes every candidate.
            If lvwSelectedUsers.SelectedItems.Count > 0 Then
                Dim strSelectedUserID As String
                Dim objListViewItem As ListViewItem
                Dim objSelectedUser As SearchedUsers
                Dim objRemovedUsers As RemovedUsers
                Dim objSelectedAssociatedUsers As AssociatedUsersForSelectedRole
                For Each objListViewItem In lvwSelectedUsers.SelectedItems
                    objSelectedUser = CType(objListViewItem, SearchedUsers)
                    strSelectedUserID = objSelectedUser.SearchedUserId
                    ' Users already in the associated list, whether loaded or added earlier, are
                    ' skipped without a message, so the same user never gets two rows.
                    If Not CheckUserAssociatedAlreadyOrNot(strSelectedUserID) Then
                        'If the user was removed earlier, restore it with its original row state.
                        If _hshRemovedUsers.ContainsKey(strSelectedUserID) Then
                            objRemovedUsers = CType(_hshRemovedUsers(strSelectedUserID), RemovedUsers)
                            ' The restored row takes its original row state rather than
                            ' fn.NewRowState(), and its entry leaves _hshRemovedUsers. Save
                            ' therefore neither adds nor removes it, so a remove followed by an
                            ' add of a loaded user sends nothing for that user.
                            Dim objAssociatedUsers As New AssociatedUsersForSelectedRole(fn.NewRowState(), objRemovedUsers.RemovedUserID, objRemovedUsers.RemovedUserName, objRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(objAssociatedUsers)
                            _hshRemovedUsers.Remove(strSelectedUserID)
                        Else
                            ' A user with no removal entry is added with fn.NewRowState() as its
                            ' row state, which is what puts its id into the associated-users
                            ' parameter on save.
                            objSelectedAssociatedUsers = New AssociatedUsersForSelectedRole(fn.NewRowState(), objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserName, fn.NewRowState())
                            lvwAssociatedUsers.Items.Add(objSelectedAssociatedUsers)
                            ' Removing before adding keeps one entry per user id; a bare Add would
                            ' throw ArgumentException on a duplicate key.
                            If _hshSearchedUsers.ContainsKey(objSelectedUser.SearchedUserId) Then
                                _hshSearchedUsers.Remove(objSelectedUser.SearchedUserId)
                                _hshSearchedUsers.Add(objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserId)
                            Else
                                _hshSearchedUsers.Add(objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserId)
                            End If
                        End If
                    End If
                Next
            Else
                MyMessage.Show("Please select the users to be associated with the selected role.",
                               CompositeWindow.MessageTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnAddAll_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnAddAll.Click
        '***************************************************************************************************************
        'To associate all searched users with the selected role.
        'By calling this sub User can Assoicate searched users with the selected role.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        If Not btnSave.Enabled Then
            btnSave.Enabled = True
        End If
        If Not btnCancel.Enabled Then
            btnCancel.Enabled = True
        End If
        Try
            If MyMessage.Show("Are you sure you want to add all searched users with the selected role?",
                              CompositeWindow.MessageTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.Yes Then
                Dim strSelectedUserID As String
                Dim objListViewItem As ListViewItem
                Dim objSelectedUser As SearchedUsers
                Dim objRemovedUsers As RemovedUsers
                Dim objSelectedAssociatedUsers As AssociatedUsersForSelectedRole
                ' Walks every candidate row, selected or not, with the same skip, restore and add
                ' rules as btnAdd_Click.
                For Each objListViewItem In lvwSelectedUsers.Items
                    objSelectedUser = CType(objListViewItem, SearchedUsers)
                    strSelectedUserID = objSelectedUser.SearchedUserId
                    If Not CheckUserAssociatedAlreadyOrNot(strSelectedUserID) Then
                        'If the user was removed earlier, restore it with its original row state.
                        If _hshRemovedUsers.ContainsKey(strSelectedUserID) Then
                            objRemovedUsers = CType(_hshRemovedUsers(strSelectedUserID), RemovedUsers)
                            Dim objAssociatedUsers As New AssociatedUsersForSelectedRole(fn.NewRowState(), objRemovedUsers.RemovedUserID, objRemovedUsers.RemovedUserName, objRemovedUsers.RemovedRowState)
                            lvwAssociatedUsers.Items.Add(objAssociatedUsers)
                            _hshRemovedUsers.Remove(strSelectedUserID)
                        Else
                            objSelectedAssociatedUsers = New AssociatedUsersForSelectedRole(fn.NewRowState(), objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserName, fn.NewRowState())
                            lvwAssociatedUsers.Items.Add(objSelectedAssociatedUsers)
                            If _hshSearchedUsers.ContainsKey(objSelectedUser.SearchedUserId) Then
                                _hshSearchedUsers.Remove(objSelectedUser.SearchedUserId)
                                _hshSearchedUsers.Add(objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserId)
                            Else
                                _hshSearchedUsers.Add(objSelectedUser.SearchedUserId, objSelectedUser.SearchedUserId)
                            End If
                        End If
                    End If
                Next
            Else
                MyMessage.Show("Please select the users to be associated with the selected role.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If

        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub btnAddAUser_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnAddAUser.Click
        '***************************************************************************************************************
        'Search for users and associations.
        '***************************************************************************************************************
        Cursor.Current = Cursors.WaitCursor

        'Enable the Add, Add All buttons
        EnableAddUserButtons()

        'Enable the Cancel button
        btnCancel.Enabled = True

        ' This form stays hidden while the search form is open; SearchForm_SelectionFinished makes
        ' it visible again.
        Me.Visible = False
        ' Multiple selection is set before Show so the search form opens in that mode. The chosen
        ' users come back as a collection through the SelectionFinished event.
        _objSearch.MultiSelect = True
        _objSearch.Show()
        ' In multi-MDI mode the search form joins this form's MDI parent, assigned after it is
        ' shown.
        If CompositeWindow.IsMultiMdiMode Then
            _objSearch.MdiParent = Me.MdiParent
        End If

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnSearchUsersForEdit_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnSearchUsersForEdit.Click
        '***************************************************************************************************************
        'To find users
        'By calling this sub User can Search the users.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        'Enable the Add, Add All Buttons.
        EnableAddUserButtons()
        Me.objRecord = Nothing
        ' Both tables are replaced with empty ones before the input is checked, so this happens
        ' even when the search is rejected below.
        Me._hshSearchedUsers = New Hashtable
        Me._hshRemovedUsers = New Hashtable
        Dim strData As String
        Dim strParameterName(3) As String
        Dim strParameterValue(3) As String
        Try

            Dim strEndUserID As String = Trim(txtSearchUsersForEdit.Text)
            If strEndUserID = fn.BlankValue() Then
                MyMessage.Show("Please enter the user criteria to be search for",
                                CompositeWindow.MessageTitle, Me.Text, CustomDialogIcons.Information)
                txtSearchUsersForEdit.Clear()
                txtSearchUsersForEdit.Focus()
                Exit Sub
            ElseIf Not (radUserBackOfficeId.Checked OrElse radUserLoginID.Checked OrElse radUserFirstName.Checked) Then
                MyMessage.Show(fn.SelectSearchCriteriaMessage(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub

            Else
                Dim strSearchCriteria As String
                If radUserBackOfficeId.Checked Then
                    strSearchCriteria = fn.BackOfficeIdCriteria()
                ElseIf radUserLoginID.Checked Then
                    strSearchCriteria = fn.LoginIdCriteria()
                Else
                    strSearchCriteria = fn.FirstNameCriteria()
                End If
                'Assign Parameter values
                strParameterName(0) = strSearchCriteria
                strParameterValue(0) = strEndUserID
                ' Earlier candidates are cleared only after the input passes both checks, so a
                ' rejected search keeps the current candidate list.
                lvwSelectedUsers.Items.Clear()
                'Post the query to Servlet
                strData = CompositeWindow.QueryInfoFromDataBase(SERVLET_GET_SEARCH_USERS, strParameterName, strParameterValue, False, Nothing, False, fn.BlankValue())
                ' The reply text is parsed once here and then read field by field.
                objRecord = New RecordSplitter.RecordHelper(strData)
                'status = 0 means servlet executed successfully 
                If CDbl(objRecord.getField(0, 0)) <> 0 Then
                    MyMessage.Show(objRecord.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Else
                    ' The record count is converted to Int16, so a count above 32767 throws
                    ' OverflowException, which the catch below shows as a message.
                    Dim intRecordCount As Int16 = Convert.ToInt16(objRecord.getField(0, 2).ToString)
                    'Check for the availability of Records. 
                    'If there are any records matching the criteria, add them to the list
                    'If there is no records, display an error message 
                    If intRecordCount > 0 Then
                        Dim i As Int32
                        ' The record index is the second getField argument, with ids in field 1
                        ' and names in field 2. With a count of 2 this reads (1, 0), (2, 0), (1,
                        ' 1) and (2, 1).
                        For i = 0 To intRecordCount - 1
                            Dim objItem As New SearchedUsers(objRecord.getField(1, i), objRecord.getField(2, i))
                            lvwSelectedUsers.Items.Add(objItem)
                        Next
                        EnableAddUserButtons()
                    Else
                        'Display No Records Found Message
                        MyMessage.Show(fn.NoUsersFoundMessage() & strEndUserID &
                                                    fn.NoUsersFoundCriteriaMessage() & strSearchCriteria.ToUpper, CompositeWindow.MessageTitle, Me.Text,
                                                        CustomDialogIcons.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub frmRoleUsers_Load(ByVal objSender As System.Object,
    ByVal objEventArgs As System.EventArgs) Handles MyBase.Load
        '***************************************************************************************************************
        'To load all the necessary data which are required to initiate this form.
        '***************************************************************************************************************
        'Calculating the width of the header column 
        With lvwSelectedRoles
            ' Each list gets a single column as wide as the control, shown in details view.
            .Columns.Add(fn.RolesColumnHeader(), lvwSelectedRoles.Width, HorizontalAlignment.Center)
            .View = View.Details
            ' Single selection means the role loop in btnFindUserForRole_Click sees at most one
            ' selected role.
            .MultiSelect = False
        End With
        With lvwAssociatedUsers
            .Columns.Add(fn.AssociatedUsersColumnHeader(), lvwAssociatedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
            .Enabled = False
        End With
        With lvwSelectedUsers
            .Columns.Add(fn.SearchedUsersColumnHeader(), lvwSelectedUsers.Width, HorizontalAlignment.Center)
            .View = View.Details
        End With

        'Disable the Save, Cancel, Add, Add All
        'Remove, Remove All Buttons when the form loaded for the 
        'first time.
        grpSelectUser.Enabled = False
        btnSave.Enabled = False
        btnCancel.Enabled = False
        DisableAddButtons()
        DisableRemoveButtons()
        btnFindUserForRole.Enabled = False
        txtSearchUserForSelectedRole.Enabled = False
        ' The tables start as Nothing and are created by btnFindUserForRole_Click or
        ' btnSearchUsersForEdit_Click.
        Me._hshSearchedUsers = Nothing
        Me._hshRemovedUsers = Nothing
        objRecord = Nothing
    End Sub

    Private Sub btnFindRoles_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnFindRoles.Click
        '***************************************************************************************************************
        'To find the roles
        'By calling this sub User can Search the roles.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        ' The user group and the Remove buttons are enabled before the query, so they stay enabled
        ' even when the query fails.
        grpSelectUser.Enabled = True
        'Enable the Remove Buttons.
        EnableRemoveButtons()
        lvwSelectedRoles.Items.Clear()
        ' Clearing the associated list here drops unsaved rows without the prompt a role click
        ' gives.
        lvwAssociatedUsers.Items.Clear()
        Dim strServletName As String
        Dim strParameterName(2) As String
        Dim strParameterValue(2) As String
        objRecord = Nothing
        Try
            'Role name to search for.
            Dim strSelectedRoleName As String = Trim(txtFindRoles.Text())
            lvwSelectedRoles.Items.Clear()
            'Assign the parameters for the query
            strParameterName(0) = fn.RoleNameParameter()
            strParameterValue(0) = strSelectedRoleName
            'Post the query to Servlet
            strServletName = CompositeWindow.QueryInfoFromDataBase(SERVLET_GET_SEARCH_ROLES, strParameterName, strParameterValue, False, Nothing, False, fn.BlankValue())
            objRecord = New RecordSplitter.RecordHelper(strServletName)
            'status = 0 means servlet executed successfully 
            If CDbl(objRecord.getField(0, 0)) <> 0 Then
                MyMessage.Show(objRecord.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                Dim intRecordCount As Int16 = Convert.ToInt16(objRecord.getField(0, 2).ToString)
                'Add the records matching the criteria to the list
                Dim i As Int32
                ' A count of 0 adds no roles but still enables the user lookup below. With nothing
                ' to select, that lookup then stops at its selection check.
                For i = 0 To intRecordCount - 1
                    Dim objItem As New SearchedRoles(objRecord.getField(1, i), objRecord.getField(2, i))
                    lvwSelectedRoles.Items.Add(objItem)
                Next
                txtSearchUserForSelectedRole.Enabled = True
                btnFindUserForRole.Enabled = True
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnFindUserForRole_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnFindUserForRole.Click
        '***************************************************************************************************************
        'To find the users associated with the selected role.
        '***************************************************************************************************************

        Cursor.Current = Cursors.WaitCursor
        'Enable the Add, Add All Buttons.
        EnableAddUserButtons()
        'Enable the Save, Cancel Buttons.
        lvwAssociatedUsers.Enabled = True
        ' The list, Save and Cancel are enabled before any validation, so they remain enabled even
        ' when the method exits because no role is selected.
        btnSave.Enabled = True
        btnCancel.Enabled = True
        Dim strUserSearchedUserID As String = Nothing
        Dim strEndUserID As String
        Dim strServletName As String
        Dim strParameterName(4) As String
        Dim strParameterValue(4) As String
        Dim objSearchedRoles As SearchedRoles = Nothing
        objRecord = Nothing
        _hshRemovedUsers = Nothing
        _hshSearchedUsers = Nothing

        'Initalize the Hash table 
        _hshRemovedUsers = New Hashtable
        ' Every lookup starts tracking from empty tables, discarding earlier unsaved adds and
        ' removals along with the list rows cleared below.
        _hshSearchedUsers = New Hashtable

        Try
            Dim objListViewItem As ListViewItem
            ' With single selection this runs at most once. The role is copied into
            ' objSelectedRole, the value SaveRolesAndUsers later sends.
            For Each objListViewItem In lvwSelectedRoles.SelectedItems
                'Selecting the particular selected role id from roles list
                objSearchedRoles = CType(objListViewItem, SearchedRoles)
                strUserSearchedUserID = objSearchedRoles.SearchedRoleId.ToString()
                objSelectedRole = New SearchedRoles(objSearchedRoles.SearchedRoleId, objSearchedRoles.SearchedRoleName)
            Next
            'Assigning the specific user id in a string
            strEndUserID = Trim(txtSearchUserForSelectedRole.Text)

            ' When no role is selected, objSelectedRole keeps whatever value it had before this
            ' call.
            If lvwSelectedRoles.SelectedItems.Count < 1 Then
                MyMessage.Show("Please select a role to be assigned a user.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                Exit Sub
            ElseIf radBackOfficeID.Checked = True Or radLoginID.Checked = True Or radFirstName.Checked Then
                'If a search option is checked but no criteria is given, display Error
                If strEndUserID = fn.BlankValue() AndAlso strUserSearchedUserID Is Nothing Then
                    MyMessage.Show(fn.EnterUserCriteriaMessage(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                    Exit Sub
                End If
            End If

            'Find the search criteria selected by the user
            Dim strSearchCriteria As String
            ' With no option checked, the first-name criterion is used, since the check above
            ' applies only when an option is checked.
            If radBackOfficeID.Checked Then
                strSearchCriteria = fn.BackOfficeIdCriteria()
            ElseIf radLoginID.Checked Then
                strSearchCriteria = fn.LoginIdCriteria()
            Else
                strSearchCriteria = fn.FirstNameCriteria()
            End If
            'Clearing the associated users list
            lvwAssociatedUsers.Items.Clear()
            'Assign parameters=Selected role id, user searched user id and searchcriteria for the Select Query Statement

            strParameterName(0) = fn.RoleIdParameter()
            ' Two parameters go out: the role id under fn.RoleIdParameter(), and the filter text
            ' under the criterion name. The chosen criterion therefore travels as a parameter
            ' name, not a value.
            strParameterValue(0) = strUserSearchedUserID

            strParameterName(1) = strSearchCriteria
            If Not IsNothing(strEndUserID) Then
                strParameterValue(1) = strEndUserID
            Else
                strParameterValue(1) = fn.BlankValue()
            End If

            'Post the query to Servlet
            strServletName = CompositeWindow.QueryInfoFromDataBase(SERVLET_VIEW_USERROLES, strParameterName, strParameterValue, False, Nothing, False, fn.BlankValue())
            objRecord = New RecordSplitter.RecordHelper(strServletName)
            'status = 0 means servlet executed successfully 
            If CDbl(objRecord.getField(0, 0)) <> 0 Then
                MyMessage.Show(objRecord.getField(0, 1).ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
            Else
                Dim intRecordCount As Int16 = Convert.ToInt16(objRecord.getField(0, 2).ToString)
                If intRecordCount > 0 Then
                    Dim i As Int32
                    ' Here the record index comes first and starts at 1, with four fields per
                    ' record: associated id, user id, user name and row state. With a count of 2
                    ' this reads fields 0 to 3 of records 1 and 2.
                    For i = 1 To intRecordCount
                        Dim objAssociatedUsers As New AssociatedUsersForSelectedRole(objRecord.getField(i, 0), objRecord.getField(i, 1), objRecord.getField(i, 2), objRecord.getField(i, 3))
                        lvwAssociatedUsers.Items.Add(objAssociatedUsers)
                    Next
                    ' The Remove buttons are enabled here only when rows were loaded; with none
                    ' they keep their previous state.
                    btnRemove.Enabled = True
                    btnRemoveAll.Enabled = True
                Else
                    ' objSearchedRoles is set at this point, because the selection check above
                    ' exits when no role is selected.
                    MyMessage.Show(fn.NoAssociatedUsersMessage() & objSearchedRoles.SearchedRoleName & fn.NoAssociatedUsersCriteriaMessage() & strEndUserID & fn.NoAssociatedUsersSearchByMessage() & strSearchCriteria.ToUpper, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Closes without offering to save pending changes, unlike a role click with rows on screen.
    ''' </summary>
    Private Sub BtnBack_Click(ByVal objSender As System.Object, ByVal objEventArgs As System.EventArgs) Handles btnExit.Click
        '***************************************************************************************************************
        'To come back to the previous screen.
        'By calling this sub user can come back to the previous screen.
        '***************************************************************************************************************

        Me.Close()
    End Sub

    '***************************************************************************************************************
    'EnableAddUserButtons   To enable the Add user corresponding Buttons.
    'By calling this function User can enable the Add User corresponding Buttons.
    '***************************************************************************************************************
    Public Sub EnableAddUserButtons()
        ' lvwAssociatedUsers starts disabled in Load, is disabled again by Save and Cancel, and is
        ' enabled only by btnFindUserForRole_Click. Until a role's users have been loaded, this
        ' leaves Add and Add All disabled.
        If lvwAssociatedUsers.Enabled Then
            btnAdd.Enabled = True
            btnAddAll.Enabled = True
        End If
    End Sub

    '***************************************************************************************************************
    'DisableAddButtons      To disable the Add user corresponding Buttons.
    'By calling this function User can disable the Add User corresponding Buttons.
    '***************************************************************************************************************

    Public Sub DisableAddButtons()
        ' Called from Load, Cancel and Save, each of which also leaves lvwAssociatedUsers
        ' disabled.
        btnAdd.Enabled = False
        btnAddAll.Enabled = False

    End Sub
    '***************************************************************************************************************
    'EnableRemoveButtons    To enable the Remove user corresponding Buttons.
    'By calling this function User can enable the Remove User corresponding Buttons.
    '***************************************************************************************************************

    Public Sub EnableRemoveButtons()
        ' Called only from btnFindRoles_Click; btnFindUserForRole_Click and SaveRolesAndUsers set
        ' the same buttons directly.
        btnRemove.Enabled = True
        btnRemoveAll.Enabled = True
    End Sub
    '***************************************************************************************************************
    'DisableRemoveButtons   To disable the Remove user corresponding Buttons.
    'By calling this function User can disable the Remove User corresponding Buttons.
    '***************************************************************************************************************

    Public Sub DisableRemoveButtons()
        ' Called only from the Load handler.
        btnRemove.Enabled = False
        btnRemoveAll.Enabled = False
    End Sub

    '***************************************************************************************************************
    'CheckGenericUserExistsOrNot   To check user exists or not.
    'By calling this function User can find the exists record in list.
    '***************************************************************************************************************

    Public Function CheckGenericUserExistsOrNot(ByVal pstrUserID As String) As Boolean
        Dim objListViewItem As New ListViewItem
        Dim objSearchedUser As SearchedUsers
        ' Linear scan of the candidate list by user id. Every item this form puts in that list is
        ' a SearchedUsers, so the cast holds for them.
        For Each objListViewItem In lvwSelectedUsers.Items
            objSearchedUser = CType(objListViewItem, SearchedUsers)
            If objSearchedUser.SearchedUserId = pstrUserID Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub SearchForm_SelectionFinished(ByVal sender As Object, ByVal Args As UserSearchEventArgs)

        ' A Nothing argument or an empty collection adds nothing, but the search form is still
        ' closed and this form is shown again.
        If Not Args Is Nothing Then
            If Not Args.Users Is Nothing Then
                Dim objUsersCol As Collection = Args.Users
                Dim objEnumerator As IEnumerator = objUsersCol.GetEnumerator()
                Dim objSecUser As SearchedUser
                If objUsersCol.Count > 0 Then
                    ' Each accepted user is added before the next one is checked, so duplicates
                    ' within one selection are dropped too. For ids A, B, A with B already listed,
                    ' only one A is added.
                    While objEnumerator.MoveNext()
                        objSecUser = CType(objEnumerator.Current, SearchedUser)
                        ' The display name is built as first name, then fn.NameSeparator(), then
                        ' last name.
                        Dim objItem As New SearchedUsers(objSecUser.Id, objSecUser.FirstName & fn.NameSeparator() & objSecUser.LastName)
                        If Not Me.CheckGenericUserExistsOrNot(objSecUser.Id) Then
                            lvwSelectedUsers.Items.Add(objItem)
                        End If

                    End While

                End If
            End If
        End If

        If Not sender Is Nothing Then
            ' The close method is looked up by name at run time through CallByName, so a name the
            ' sender lacks fails only when this line runs.
            CallByName(sender, fn.SearchFormCloseMethod(), CallType.Method)
        End If

        ' Pairs with Me.Visible = False in btnAddAUser_Click.
        Me.Visible = True

    End Sub

    '***************************************************************************************************************
    'CheckUserAssociatedAlreadyOrNot   To check user already assotiated with role.
    'By calling this function User can find the user alreday associated or not.
    '***************************************************************************************************************

    Public Function CheckUserAssociatedAlreadyOrNot(ByVal pstrSelectedUserID As String) As Boolean
        Dim objListViewItem As ListViewItem
        Dim objSelectedAssociatedUsers As AssociatedUsersForSelectedRole
        ' Scans only the rows currently on screen. A removed user is no longer found and can be
        ' re-added, while a loaded or already added user is skipped by Add and Add All.
        For Each objListViewItem In lvwAssociatedUsers.Items
            objSelectedAssociatedUsers = CType(objListViewItem, AssociatedUsersForSelectedRole)
            'Check User Already Associated or not.
            If objSelectedAssociatedUsers.AssociatedUserId = pstrSelectedUserID Then
                Return True
            End If
        Next
        Return False
    End Function
    '***************************************************************************************************************
    'SaveRolesAndUsers      To save the changes for user role association.
    'By calling this Sub User can save all the changes.
    '***************************************************************************************************************
    Public Sub SaveRolesAndUsers()
        Dim strAssignedUser() As String = New String(5) {}
        Dim strValue() As String = New String(5) {}
        Dim objListViewItem As ListViewItem
        Dim consolidatedStrAssociatedUser As String = Nothing
        Dim selectedAssociatedUser As AssociatedUsersForSelectedRole
        Dim _enumerator As System.Collections.IEnumerator
        Dim removedUser As RemovedUsers
        Dim consolidatedStrRemovedUsers As String = Nothing
        Dim obj As Object
        Dim strServletData As String
        Dim strkeyData As String
        Try
            ' Only rows whose state equals fn.NewRowState() go into the associated-users value.
            ' Loaded rows and restored removals keep their own state and are left out.
            For Each objListViewItem In lvwAssociatedUsers.Items
                selectedAssociatedUser = CType(objListViewItem, AssociatedUsersForSelectedRole)
                If selectedAssociatedUser.AssociatedRowState = fn.NewRowState() Then
                    ' A separator from fn.UserIdSeparator() goes ahead of each id once the
                    ' accumulated text differs from fn.BlankValue().
                    If consolidatedStrAssociatedUser <> fn.BlankValue() Then
                        consolidatedStrAssociatedUser = consolidatedStrAssociatedUser & fn.UserIdSeparator()
                    End If
                    consolidatedStrAssociatedUser = consolidatedStrAssociatedUser & selectedAssociatedUser.AssociatedUserId()
                End If
            Next
            ' Removed users come from the table, not the screen. Hashtable enumeration order is
            ' unspecified, so these ids may go out in any order.
            _enumerator = _hshRemovedUsers.GetEnumerator
            _enumerator.Reset()
            While _enumerator.MoveNext
                obj = _enumerator.Current
                If consolidatedStrRemovedUsers <> fn.BlankValue() Then
                    consolidatedStrRemovedUsers = consolidatedStrRemovedUsers & fn.UserIdSeparator()
                End If
                strkeyData = CStr(CType(obj, DictionaryEntry).Key)
                ' The value is fetched again by key; it is the RemovedUsers stored by a removal
                ' handler, whose RemovedUserID equals that key.
                removedUser = CType(_hshRemovedUsers(strkeyData), RemovedUsers)
                consolidatedStrRemovedUsers = consolidatedStrRemovedUsers & removedUser.RemovedUserID()
            End While
            strAssignedUser(0) = fn.RoleIdParameter()
            ' objSelectedRole is set only by btnFindUserForRole_Click and is cleared at the end of
            ' every save. Saving without a fresh lookup therefore throws here, and the catch shows
            ' the message.
            strValue(0) = Me.objSelectedRole.SearchedRoleId
            strAssignedUser(1) = fn.AssociatedUsersParameter()
            strValue(1) = consolidatedStrAssociatedUser
            strAssignedUser(2) = fn.RemovedUsersParameter()
            strValue(2) = consolidatedStrRemovedUsers
            'Post the query to Servlet
            strServletData = CompositeWindow.QueryInfoFromDataBase(SERVLET_SAVE_ROLE_USERS, strAssignedUser, strValue, False, Nothing, False, fn.BlankValue())
            ' Success is reported whenever the query call returns without throwing.
            MyMessage.Show(fn.SaveSuccessMessage(), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            ' The rows are cleared only on success, so after a failure they stay visible.
            lvwAssociatedUsers.Items.Clear()
        Catch ex As Exception
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Warning)
        End Try
        ' These lines run after a failed save as well as a successful one. The change tables and
        ' the selected role are cleared either way, so another save needs a new role lookup first;
        ' until then Add and Add All, which read the change tables, stay disabled, as after load.
        btnSave.Enabled = False
        btnCancel.Enabled = False
        btnRemoveAll.Enabled = True
        btnRemove.Enabled = True
        lvwAssociatedUsers.Enabled = False
        DisableAddButtons()
        Me._hshSearchedUsers = Nothing
        Me._hshRemovedUsers = Nothing
        objRecord = Nothing
        Me.objSelectedRole = Nothing
    End Sub

    'Finds the roles when Enter is pressed.
    Private Sub txtFindRoles_KeyDown(ByVal objSender As Object, ByVal objEventArgs As KeyEventArgs) Handles txtFindRoles.KeyDown
        ' KeyCode ignores modifiers, so Shift+Enter or Ctrl+Enter also starts the search. The list
        ' handlers below compare KeyData instead and react only to plain Enter.
        If objEventArgs.KeyCode = Keys.Enter Then
            btnFindRoles.PerformClick()
        End If
    End Sub

    'Finds the associated users for the selected role when Enter is pressed.
    Private Sub txtSearchUserForSelectedRole_KeyDown(ByVal objSender As Object, ByVal objEventArgs As KeyEventArgs) Handles txtSearchUserForSelectedRole.KeyDown
        If objEventArgs.KeyCode = Keys.Enter Then
            btnFindUserForRole.PerformClick()
        End If
    End Sub

    'Searches the users when Enter is pressed.
    Private Sub txtSearchUsersForEdit_KeyDown(ByVal objSender As Object, ByVal objEventArgs As KeyEventArgs) Handles txtSearchUsersForEdit.KeyDown
        If objEventArgs.KeyCode = Keys.Enter Then
            btnSearchUsersForEdit.PerformClick()
        End If
    End Sub

    Private Sub lvwSelectedRoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSelectedRoles.KeyDown
        ' PerformClick raises Click only when the button can be selected, so Enter here does
        ' nothing until btnFindRoles_Click has enabled btnFindUserForRole.
        If e.KeyData = Keys.Enter Then
            btnFindUserForRole.PerformClick()
        End If
    End Sub

    Private Sub lvwSelectedUsers_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwSelectedUsers.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Enter adds the selected candidates. btnAdd stays disabled until a role's users are
            ' loaded, and until then PerformClick does nothing.
            btnAdd.PerformClick()
        End If
    End Sub

    Private Sub lvwAssociatedUsers_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwAssociatedUsers.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Enter removes the selected associated rows, just as clicking Remove does.
            btnRemove.PerformClick()
        End If
    End Sub

    Private Sub lvwSelectedRoles_DoubleClick(sender As Object, e As EventArgs) Handles lvwSelectedRoles.DoubleClick
        ' A double-click also raises Click first, so lvwSelectedRoles_Click's save prompt and
        ' clearing run before this lookup of the clicked role.
        btnFindUserForRole.PerformClick()
    End Sub


End Class
