' Runs a three-tab Windows Forms screen for access control. Tab 0 maintains roles and the actions
' each role allows or disallows, tab 1 assigns roles to a user, and tab 2 allows or disallows
' single actions for a user. Every read and write goes through GetDataFromServer, and the reply is
' parsed by a RecordHelper. In that reply, record 0 carries a status in field 0, a message in
' field 1 and usually a row count in field 2. The load handler caches the full action catalogue in
' grantList, which later fills the "remaining actions" lists and filters the rows returned for a
' role or user. Edits only move items between list views until a save flattens those lists into
' parallel name/value arrays, reusing the ids and row states cached by the last fetch.
Imports Constants.UserBean
Imports Constants.UserListBean
Imports Constants.ActionBean
Imports Constants.UserRoleBean
Imports Constants.RoleActionBean
Imports Constants.RoleBean
Imports Constants.UserActionBean
Imports RecordSplitter
Imports Utilities

''' <summary>
''' The screen's working state lives in the fields below and in the list views themselves. Most
''' methods read the lists directly rather than keeping separate models.
''' </summary>
Public Class frmUserRoles
    Inherits GUI.cmpForm
    ''' <summary>
    ''' One search form instance is reused for both user search buttons. Its SelectionFinished event
    ''' is wired once in MapSpecialKeyEvents, and userSearch_Close handles it.
    ''' </summary>
    Private frmUserSearch As New Search.frmUserSearch
    'Variables used to manage the roles actions 
    Private grantList As Collection
    ''' <summary>
    ''' Holds the user-action rows loaded by btnGetUserActionDetails_Click or returned by
    ''' UserActionsNowm. UserActionsNowm looks up each listed action here to resend its existing
    ''' UserActionId and RowState. It is Nothing when the last reply had no rows.
    ''' </summary>
    Private userActionList As Collection
    ''' <summary>
    ''' Holds the role-action rows of the role in newRole, filled by GetRoleDetails or rebuilt from
    ''' the SaveEditRoles reply. For each action still listed, SaveEditRoles finds the matching
    ''' entry by ActionId and resends its RoleActionId and RowState.
    ''' </summary>
    Private roleActionList As Collection
    ''' <summary>
    ''' Holds the role ids the user had when GetUserRoles last ran. UserRolesAct compares this
    ''' baseline with the assigned list to work out which roles to delete. It is Nothing when the
    ''' user had no roles.
    ''' </summary>
    Private userEntityList As Collection
    ''' <summary>
    ''' Holds the most recent parsed reply. Each server call overwrites it, so every method reads
    ''' its fields right after its own call.
    ''' </summary>
    Private rh As RecordHelper
    ''' <summary>
    ''' Holds the role being viewed or edited. When it is Nothing, SaveEditRoles sends an add
    ''' request instead of an edit. GetRoleDetails sets it, btnAddRoles_Click clears it, and a
    ''' successful add sets it to the new role, so a second save edits rather than adding again.
    ''' </summary>
    Private newRole As Role
    ''' <summary>
    ''' Holds the Name of the button that opened the user search. userSearch_Close matches it
    ''' against two constants to choose the text box that receives the selected user.
    ''' </summary>
    Private userSearchIndex As String
    ''' <summary>
    ''' Holds the user id whose actions were last loaded successfully. btnSaveSaveUserActions_Click
    ''' compares it with the text box so changes are never saved under a different id.
    ''' </summary>
    Private userActionCriteria As String
    ''' <summary>
    ''' Holds the user id whose roles were last loaded by GetUserRoles. The role save compares
    ''' against it, and EnableDisableUserRoleControls resets it to EMPTY.
    ''' </summary>
    Private searchCriteria As String

    ''' <summary>
    ''' MapSpecialKeyEvents must run after InitializeComponent because it sets properties on
    ''' designer-created controls and walks Me.Controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Handlers attach here, in the constructor, so they exist before Load fires.
        MapSpecialKeyEvents()
    End Sub

    ''this submodule is used to break the form level references and set the events 
    Private Sub MapSpecialKeyEvents()
        'form level changes 
        Dim cntrls As System.Windows.Forms.Control.ControlCollection
        ' Every name and id text box on the three tabs is capped at 30 characters.
        txtRoleName.MaxLength = 30
        txtUSBackOfficeId.MaxLength = 30
        txtUserBackOfficeId.MaxLength = 30
        txtRole.MaxLength = 30
        txtSelectRole.MaxLength = 30
        txtUserRole.MaxLength = 30
        ' The search form raises SelectionFinished when it closes or completes. The handler copies
        ' the chosen user back and makes this form visible again.
        AddHandler frmUserSearch.SelectionFinished, AddressOf userSearch_Close
        cntrls = Me.Controls
        ' Only the form's top-level collection is passed here. Whether nested controls are covered
        ' depends on the utility's own traversal.
        Utilities.UtilityKeyEvents.MapSpecialKeyPressEvent(cntrls)
    End Sub
    ''' <summary>
    ''' Resets the roles tab. Removing lstRoles' columns means that GetRoles, or a successful add in
    ''' SaveEditRoles, must add the heading back before items show in detail view.
    ''' </summary>
    Private Sub InitialiseComponents()
        'roles screen
        lstActions.Items.Clear()
        lstRoles.Items.Clear()
        lstRoles.Columns.Clear()
        EnableDisableRolesControls()
        lstRoles.MultiSelect = False
    End Sub
    ''' <summary>
    ''' Returns the roles tab to its search state. Only the filter box, Find and Add stay usable,
    ''' and the three action lists are emptied and disabled.
    ''' </summary>
    Private Sub EnableDisableRolesControls()
        txtRoleName.Text = EMPTY
        txtRoleName.Enabled = False
        txtRole.Enabled = True
        txtRole.Text = EMPTY
        ' Focus is requested on txtRole, though it only takes effect when the control can receive
        ' focus, for example when its tab is showing.
        txtRole.Focus()
        EnableDisableRoleActionButtons(False)
        EnableDisableDisAllowRoleAction()
        EnableDisableGetRoleActions(False)
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        btnDeleteRole.Enabled = False
        btnGetRoleDetails.Enabled = False
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
    End Sub
    ''' <summary>
    ''' Returns the user-role tab to its start state with both lists emptied and disabled. Clearing
    ''' searchCriteria here means a save is refused until GetUserRoles loads a user again.
    ''' </summary>
    Private Sub EnableDisableUserRoleControls()
        txtUSBackOfficeId.Text = EMPTY
        txtUSBackOfficeId.Focus()
        txtUserRole.Text = EMPTY
        txtUserRole.Enabled = False
        txtSelectRole.Text = EMPTY
        lstUserRoles.Items.Clear()
        lstUserRoles.Enabled = False
        txtUserRole.Text = EMPTY
        txtUserRole.Enabled = False
        lstAssignedUserRoles.Items.Clear()
        lstAssignedUserRoles.Enabled = False
        btnSaveUserRoles.Enabled = False
        EnableDisableSaveCancelUserButtons(False)
        btnGetRoles.Enabled = False
        ' The save handler compares against this value. EMPTY marks that no user is currently
        ' loaded.
        searchCriteria = EMPTY
    End Sub
    ''' <summary>
    ''' Turns the four add/remove buttons between the available and assigned role lists on or off
    ''' together.
    ''' </summary>
    Private Sub EnableDisableSaveCancelUserButtons(ByVal val As Boolean)
        btnAddAssignRoles.Enabled = val
        btnAddAssignRole.Enabled = val
        btnRemAssignedRole.Enabled = val
        btnRemAssignedRoles.Enabled = val
    End Sub
    ''' <summary>
    ''' Clears the user-actions tab and disables its move buttons and save. It does not refill
    ''' lstUserActions; callers that need the catalogue shown call GetDisAllowedActions_Screen
    ''' afterwards.
    ''' </summary>
    Private Sub EnableDisableUserActionControls()
        txtUserBackOfficeId.Text = EMPTY
        txtUserBackOfficeId.Focus()
        lstUserActions.Items.Clear()
        EnableDisableAllowUserActions(False)
        EnableDisableDisAllowUserAction()
        EnableDisableGetUserActions(False)
        btnSaveUserActions.Enabled = False
    End Sub
    ''' <summary>
    ''' Turns all eight role move buttons (allow and disallow, single and all, add and remove) on or
    ''' off together.
    ''' </summary>
    Private Sub EnableDisableRoleActionButtons(ByVal val As Boolean)
        btnAddAllowActions.Enabled = val
        btnAddAllowAction.Enabled = val
        btnRemAllowAction.Enabled = val
        btnRemAllAllowActions.Enabled = val
        btnAddDisAllowActions.Enabled = val
        btnAddDisAllowAction.Enabled = val
        btnRemDisAllowAction.Enabled = val
        btnRemDisAllowActions.Enabled = val
    End Sub
    ''' <summary>
    ''' Turns the allowed and disallowed role lists on or off, leaving their items untouched.
    ''' </summary>
    Private Sub EnableDisableGetRoleActions(ByVal val As Boolean)
        lstAllowedActions.Enabled = val
        lstDisAllowedActions.Enabled = val
    End Sub
    ''' <summary>
    ''' Despite its name, this only empties the allowed and disallowed role lists and changes no
    ''' Enabled state.
    ''' </summary>
    Private Sub EnableDisableDisAllowRoleAction()
        lstAllowedActions.Items.Clear()
        lstDisAllowedActions.Items.Clear()
    End Sub
    ''' <summary>
    ''' Empties the user's allowed and disallowed lists without changing whether they are enabled.
    ''' </summary>
    Private Sub EnableDisableDisAllowUserAction()
        lstAllowedUserActions.Items.Clear()
        lstDisAllowedUserActions.Items.Clear()
    End Sub
    ''' <summary>
    ''' Rebuilds lstActions as the full catalogue with a single heading column. The val argument
    ''' only decides whether txtRoleName can be edited, and lstActions is always left enabled. When
    ''' grantList is Nothing, the list ends up empty with only its heading.
    ''' </summary>
    Private Sub EnableDisableGetActions(ByVal val As Boolean)
        txtRoleName.Text = EMPTY
        txtRoleName.Enabled = val
        lstActions.Enabled = True
        lstActions.Items.Clear()
        lstActions.Columns.Clear()
        lstActions.Columns.Add(Constants.ActionListBean.ACTHEADING_TEXT, 200, HorizontalAlignment.Center)
        Dim actionObject As Action
        Dim listAction As Action
        If Not (grantList Is Nothing) Then
            For Each actionObject In grantList
                ' A new Action is built from each catalogue entry so that moving or removing list
                ' items never changes the objects held in grantList.
                listAction = New Action(actionObject.ActionId, actionObject.Text)
                lstActions.Items.Add(listAction)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Does for lstUserActions on the user-actions tab what EnableDisableGetActions does for the
    ''' roles tab. It is used after an error or a cancel, so the full catalogue is shown again.
    ''' </summary>
    Private Sub GetDisAllowedActions_Screen()
        lstUserActions.Items.Clear()
        lstUserActions.Columns.Clear()
        lstUserActions.Columns.Add(Constants.ActionListBean.ACTHEADING_TEXT, 200, HorizontalAlignment.Center)
        Dim actionObject As Action
        Dim listAction As Action
        If Not (grantList Is Nothing) Then
            For Each actionObject In grantList
                listAction = New Action(actionObject.ActionId, actionObject.Text)
                lstUserActions.Items.Add(listAction)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Turns the eight move buttons on the user-actions tab on or off together.
    ''' </summary>
    Private Sub EnableDisableAllowUserActions(ByVal val As Boolean)
        btnAddAllowUserAction.Enabled = val
        btnAddAllowUserActions.Enabled = val
        btnRemAllowUserAction.Enabled = val
        btnRemAllowUserActions.Enabled = val
        btnAddDisAllowUserActions.Enabled = val
        btnAddDisAllowUserAction.Enabled = val
        btnRemDisAllowUserAction.Enabled = val
        btnRemDisAllowUserActions.Enabled = val
    End Sub
    ''' <summary>
    ''' Turns the user's allowed and disallowed lists on or off.
    ''' </summary>
    Private Sub EnableDisableGetUserActions(ByVal val As Boolean)
        lstAllowedUserActions.Enabled = val
        lstDisAllowedUserActions.Enabled = val
    End Sub
    ''' <summary>
    ''' Adds one heading column to each list view. The two-sided lists take their control's width
    ''' minus 4, and the rest use a fixed 200. Load calls this only after the action catalogue
    ''' arrives, so a load error leaves these lists without columns.
    ''' </summary>
    Private Sub InitializeScreenSize()
        lstActions.Columns.Add(Constants.ActionListBean.ACTHEADING_TEXT, 200, HorizontalAlignment.Center)
        lstAllowedActions.Columns.Add(Constants.RoleBeanSpanish.ALLOWEDACTIONS_TEXT, lstAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstDisAllowedActions.Columns.Add(Constants.RoleBeanSpanish.DISALLOWEDACTIONS_TEXT, lstDisAllowedActions.Width - 4, HorizontalAlignment.Center)
        lstAssignedUserRoles.Columns.Add(Constants.RoleBeanSpanish.ASSIGNEDUSERROLES_TEXT, lstAssignedUserRoles.Width - 4, HorizontalAlignment.Center)
        lstUserRoles.Columns.Add(Constants.RoleBeanSpanish.USERROLES_TEXT, lstUserRoles.Width - 4, HorizontalAlignment.Center)
        lstUserActions.Columns.Add(Constants.UserActionBeanSpanish.USERACTION_TEXT, 200, HorizontalAlignment.Center)
        lstAllowedUserActions.Columns.Add(Constants.AccessControlConstantSpanish.ALLOWEDUSERACTIONS_TEXT, lstAllowedUserActions.Width - 4, HorizontalAlignment.Center)
        ' Only this list is cleared before its column is added. The others are assumed to start
        ' with no columns.
        lstDisAllowedUserActions.Columns.Clear()
        lstDisAllowedUserActions.Columns.Add(Constants.RoleBeanSpanish.DISALLOWEDACTIONS_TEXT, 200, HorizontalAlignment.Center)
    End Sub
    ''' <summary>
    ''' Hides this form and shows the single-select user search in its place. Under an MDI container
    ''' the search form gets the same MDI parent. This form becomes visible again in
    ''' userSearch_Close.
    ''' </summary>
    Private Sub EnableControls()
        Me.Visible = False
        If gblnUseMDIContainer Then
            frmUserSearch.MdiParent = Me.MdiParent
        End If
        frmUserSearch.MultiSelect = False
        frmUserSearch.Show()
    End Sub
    ''' <summary>
    ''' Runs when the search form finishes. Users is a VB Collection, so col(1) is the first, and
    ''' only, selection. The BackOfficeId goes to the user-roles box or the user-actions box
    ''' depending on which constant matches userSearchIndex. With no selection, neither box changes.
    ''' </summary>
    Private Sub userSearch_Close(ByVal sender As Object, ByVal e As Search.UserSearchEventArgs)
        If Not (e Is Nothing) AndAlso Not (e.Users Is Nothing) Then
            Dim col As Collection = e.Users
            If col.Count > 0 Then
                Dim user As Search.SearchedUser = col(1)
                Select Case userSearchIndex
                    Case Constants.sessionConstantsSpanish.SELECTION_NAME
                        txtUSBackOfficeId.Text = user.BackOfficeId
                    Case Constants.sessionConstantsSpanish.SELECTION_DESCRIPTION
                        txtUserBackOfficeId.Text = user.BackOfficeId
                End Select
            End If
        End If
        ' Calls, by late binding, the method named by DISPATCH_INIT_FORM on the search form. This
        ' runs whether or not a user was chosen.
        If Not sender Is Nothing Then CallByName(sender, Constants.AccessControlConstantSpanish.DISPATCH_INIT_FORM, CallType.Method)
        ' Showing the form here undoes the hide in EnableControls, even when the search returned
        ' nothing.
        Me.Visible = True
    End Sub
    ''' <summary>
    ''' Moves every item from the first list to the end of the second, keeping their order. The
    ''' count is read once because each removal shrinks the collection. For example, with three
    ''' items the loop runs three times and takes whatever is at index 0 each time. An empty source
    ''' does nothing.
    ''' </summary>
    Private Shared Sub ExchangeItemsBetweenTwoListViews(ByRef ParamFirstList As ListView, ByRef ParamSecondList As ListView)
        Dim i As Integer
        Dim inttempcount As Integer
        Dim movedAction As Action
        inttempcount = ParamFirstList.Items.Count
        If inttempcount > 0 Then
            For i = 0 To inttempcount - 1
                movedAction = ParamFirstList.Items.Item(0)
                ParamFirstList.Items.Remove(movedAction)
                ParamSecondList.Items.Add(movedAction)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Moves only the selected items. Removing an item also drops it from SelectedItems, so the
    ''' loop always takes SelectedItems(0), and the count is read before the loop starts. With
    ''' nothing selected the loop does not run, and only the selections are cleared.
    ''' </summary>
    Private Shared Sub ExchangeSelectedItemsBetweenTwoListViews(ByRef ParamFirstList As ListView, ByRef ParamSecondList As ListView)
        Dim i As Integer
        Dim inttempcount As Integer
        Dim movedAction As Action
        inttempcount = ParamFirstList.SelectedItems.Count
        For i = 0 To inttempcount - 1
            movedAction = ParamFirstList.SelectedItems(0)
            ParamFirstList.Items.Remove(movedAction)
            ParamSecondList.Items.Add(movedAction)
        Next
        ' Both selections are cleared so that no item is left highlighted after the move.
        ParamFirstList.SelectedItems.Clear()
        ParamSecondList.SelectedItems.Clear()
    End Sub
    'Checks for duplicate roles while adding roles to a user
    Public Function CheckDuplicateRoles(ByVal pstrRoleId As String) As Boolean
        Dim flag As Boolean = False
        Dim newRole As Role
        If lstAssignedUserRoles.Items.Count > 0 Then
            Dim i As Integer
            For i = 0 To lstAssignedUserRoles.Items.Count - 1
                newRole = CType(lstAssignedUserRoles.Items.Item(i), Role)
                If pstrRoleId = newRole.RoleId Then
                    flag = True
                    Exit For
                End If
            Next
        End If
        Return flag
    End Function
    'used to retrieve all actionlist for Maintaining Roles
    Private Sub frmRoles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both arrays have two slots and nothing is set in them, so the catalogue request carries
        ' no parameters of its own.
        Dim parameterList(1) As String
        Dim parameterValueList(1) As String
        txtRole.Focus()
        InitialiseComponents()
        EnableDisableUserRoleControls()
        EnableDisableUserActionControls()
        Me.Cursor = Cursors.WaitCursor
        Dim strdatStartSearchUsers As String
        strdatStartSearchUsers = GetDataFromServer(Constants.ActionBean.SERVLET_GET_ACTIONS, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordHelper(strdatStartSearchUsers)
        ' A non-zero status in record 0, field 0 means an error. Field 1 then holds the text that
        ' is shown.
        If rh.getField(0, 0) <> 0 Then 'database error
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
        Else
            InitializeScreenSize()
            Dim m_i As Integer
            grantList = New Collection
            ' With no actions, grantList becomes Nothing. Every later use of grantList checks for
            ' Nothing before looping.
            If rh.numberOfFields(1) <> 0 Then
                For m_i = 0 To rh.numberOfFields(1) - 1
                    Dim newAction As New Action(rh.getField(1, m_i), rh.getField(2, m_i))
                    grantList.Add(newAction)
                    ' The same object goes into both grantList and lstActions here. Later refills
                    ' of lstActions use copies instead.
                    lstActions.Items.Add(newAction)
                Next
            Else
                grantList = Nothing
            End If
            lstUserActions.Items.Clear()
        End If
        Me.Cursor = Cursors.Default
        ' These panels stay hidden until a user is loaded. GetUserRoles shows the save/cancel and
        ' add/remove panels, and btnGetUserActionDetails_Click shows the user-actions panel.
        pnlUserActions.Visible = False
        pnlSaveCancel.Visible = False
        pnlAddRemove.Visible = False
    End Sub
    'used to retrieve the roles for maintenance
    Private Sub GetRoles()
        Dim parameterList(2) As String
        Dim parameterValueList(2) As String
        Dim dbError As String
        Me.Cursor = Cursors.WaitCursor
        lstRoles.Enabled = True
        lstRoles.Items.Clear()
        lstRoles.Columns.Clear()
        parameterList(0) = Constants.AccesscontrolConstants.PARAMROLENAME
        parameterValueList(0) = txtRole.Text.Trim
        dbError = GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordSplitter.RecordHelper(dbError)
        Me.Cursor = Cursors.Default
        If rh.getField(0, 0) <> 0 Then
            'error handling for SP
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
            EnableDisableRolesControls()
        Else
            ' The heading is added back here because InitialiseComponents, this method and the
            ' error paths all remove lstRoles' columns.
            lstRoles.Columns.Add(Constants.RoleBeanSpanish.ROLES_HEADING_TEXT, lstRoles.Width - 4, HorizontalAlignment.Center)
            ' Record 0, field 2 carries the number of matching rows. The list is filled only when
            ' this count is positive and record 1 has fields.
            Dim recordCount As Integer = Convert.ToInt16(rh.getField(0, 2))
            If recordCount > 0 Then
                If rh.numberOfFields(1) <> 0 Then
                    For i As Integer = 0 To rh.numberOfFields(1) - 1
                        Dim foundRole As New Role(rh.getField(1, i), rh.getField(2, i))
                        lstRoles.Items.Add(foundRole)
                    Next
                End If
                btnDeleteRole.Enabled = True
                btnGetRoleDetails.Enabled = True
            Else
                btnDeleteRole.Enabled = False
                btnGetRoleDetails.Enabled = False
                CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.ROLE_MATCHNOTFOUND_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
            ' A new search leaves no role open. Any allowed and disallowed actions from an earlier
            ' role are cleared, and editing is disabled.
            btnSaveRoleActions.Enabled = False
            btnEditRole.Enabled = False
            EnableDisableDisAllowRoleAction()
            EnableDisableGetRoleActions(False)
            EnableDisableRoleActionButtons(False)
        End If
    End Sub
    'used to retrieve all roles for maintenance
    Private Sub btnFindRole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindRoles.Click
        GetRoles()
    End Sub
    'all actions are moved to the allowed actions list
    Private Sub btnAddAllowedActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAllowActions.Click
        ' Moves the whole remaining catalogue into the allowed list in its current order.
        ExchangeItemsBetweenTwoListViews(lstActions, lstAllowedActions)
    End Sub
    'the selected actions are moved to the allowed actions list
    Private Sub btnAddAllowedAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAllowAction.Click
        ' An empty source list does nothing. The selection message appears only when items exist
        ' but none is selected.
        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                ExchangeSelectedItemsBetweenTwoListViews(lstActions, lstAllowedActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNALLOWED_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'the selected allowed actions are moved back to the actions list
    Private Sub btnRemAllowedAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllowAction.Click
        If lstAllowedActions.Items.Count > 0 Then
            If lstAllowedActions.SelectedItems.Count > 0 Then
                ' This is the same move in reverse, returning the selected allowed actions to the
                ' available list.
                ExchangeSelectedItemsBetweenTwoListViews(lstAllowedActions, lstActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNREMOVE_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'all allowed actions are moved back to the actions list
    Private Sub btnRemAllowedActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllAllowActions.Click
        ExchangeItemsBetweenTwoListViews(lstAllowedActions, lstActions)
    End Sub
    'all actions are moved to the disallowed actions list
    Private Sub btnAddDisAllowedActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDisAllowActions.Click
        ' Moves every available action to the disallowed list at once.
        ExchangeItemsBetweenTwoListViews(lstActions, lstDisAllowedActions)
    End Sub
    'the selected actions are moved to the disallowed actions list
    Private Sub btnAddDisallowedAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDisAllowAction.Click
        If lstActions.Items.Count > 0 Then
            If lstActions.SelectedItems.Count > 0 Then
                ' Moves only the selected available actions to the disallowed list.
                ExchangeSelectedItemsBetweenTwoListViews(lstActions, lstDisAllowedActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNDISALLOWED_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'the selected disallowed actions are moved back to the actions list
    Private Sub btnRemDisAllowedAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemDisAllowAction.Click
        If lstDisAllowedActions.Items.Count > 0 Then
            If lstDisAllowedActions.SelectedItems.Count > 0 Then
                ' The disallow-side remove reuses the same "select something" message as the
                ' allow-side remove.
                ExchangeSelectedItemsBetweenTwoListViews(lstDisAllowedActions, lstActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNREMOVE_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'all disallowed actions are moved back to the actions list
    Private Sub btnRemDisAllowedActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemDisAllowActions.Click
        ' Returns every disallowed action to the end of the available list.
        ExchangeItemsBetweenTwoListViews(lstDisAllowedActions, lstActions)
    End Sub
    'used to fetch the actions of the selected role
    Private Sub GetRoleDetails()
        Dim parameterList(2) As String
        Dim parameterValueList(2) As String
        Dim dbError As String
        Me.Cursor = Cursors.WaitCursor
        ' The selected Role becomes the role being edited, so the later save sends an edit for
        ' this RoleId.
        newRole = CType(lstRoles.SelectedItems(0), Role)
        parameterList(0) = Constants.RoleBean.f_Id
        parameterValueList(0) = newRole.RoleId
        dbError = GetDataFromServer(Constants.RoleActionBean.SERVLET_GET_ROLE_DETAILS, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordHelper(dbError)
        Dim m_i As Integer
        ' On error, the tab is reset and the role list emptied, so the user has to search again.
        If rh.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
            EnableDisableRolesControls()
            EnableDisableGetActions(False)
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            ' The available list is emptied first and refilled at the end with only the actions
            ' this role does not already use.
            lstActions.Items.Clear()
            EnableDisableGetRoleActions(True)
            EnableDisableDisAllowRoleAction()
            txtRoleName.Enabled = True
            txtRoleName.Text = newRole.Text
            ' This is rebuilt on every load, so SaveEditRoles only ever sees rows belonging to the
            ' role now in newRole.
            roleActionList = New Collection
            Dim recordCount As Integer = Convert.ToInt16(rh.getField(0, 2))
            If recordCount > 0 Then
                For m_i = 0 To recordCount - 1
                    If Not (grantList Is Nothing) Then
                        For Each grantedAction As Action In grantList
                            ' A row whose action id is not in the catalogue is skipped entirely:
                            ' it is neither shown nor cached, so a later save does not send it.
                            If grantedAction.ActionId = rh.getField(m_i + 1, 1) Then
                                Dim newAction As New Action(grantedAction.ActionId, grantedAction.Text)
                                ' A row is only displayed when its grant flag is 0 or 1. Any other
                                ' value is still cached in roleActionList below.
                                If rh.getField(m_i + 1, 2) = 0 Then
                                    lstAllowedActions.Items.Add(newAction)
                                ElseIf rh.getField(m_i + 1, 2) = 1 Then
                                    lstDisAllowedActions.Items.Add(newAction)
                                End If
                                newAction = Nothing
                                ' Fields 0, 1 and 3 of the row are kept, the first being the
                                ' role-action id that is resent on save.
                                Dim roleAction As New RoleActions(rh.getField(m_i + 1, 0), rh.getField(m_i + 1, 1), rh.getField(m_i + 1, 3))
                                roleActionList.Add(roleAction)
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
            ' The trailer's RowState and CreatedBy are copied onto newRole because an edit request
            ' sends them back unchanged.
            If rh.numberOfFields(recordCount + 1) <> 0 Then
                newRole.RowState = rh.getField(recordCount + 1, 0)
                newRole.CreatedBy = rh.getField(recordCount + 1, 1)
            End If
            'Filling the remaining actions list
            lstActions.Columns.Clear()
            lstActions.Columns.Add(Constants.RoleBeanSpanish.DEFAULTHEADING_TEXT, 200, HorizontalAlignment.Center)
            If Not (grantList Is Nothing) Then
                For Each grantedAction As Action In grantList
                    Dim flag As Boolean = False
                    If lstAllowedActions.Items.Count > 0 Then
                        For k As Integer = 0 To lstAllowedActions.Items.Count - 1
                            Dim actionObj As Action
                            actionObj = CType(lstAllowedActions.Items(k), Action)
                            If grantedAction.ActionId = actionObj.ActionId Then
                                flag = True
                                Exit For
                            End If
                        Next
                    End If
                    If lstDisAllowedActions.Items.Count > 0 Then
                        For k As Integer = 0 To lstDisAllowedActions.Items.Count - 1
                            Dim actionObj As Action = CType(lstDisAllowedActions.Items(k), Action)
                            If grantedAction.ActionId = actionObj.ActionId Then
                                flag = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not flag Then
                        ' The remaining list here receives the catalogue object itself, not a
                        ' copy.
                        lstActions.Items.Add(grantedAction)
                    End If
                Next
            End If
            ' The role is shown read-only. Edit is the only way to unlock the lists and the name
            ' box.
            EnableDisableGetRoleActions(False)
            txtRoleName.Enabled = False
            lstActions.Enabled = False
            btnEditRole.Enabled = True
        End If
        ' The selection is cleared so that a later Delete or Details click needs a fresh choice.
        lstRoles.SelectedItems.Clear()
        Me.Cursor = Cursors.Default
    End Sub
    'adds or edits a role by making server call
    Private Sub SaveEditRoles()
        Dim errormessage As String
        Dim parmCount As Integer
        Dim recordCount As Integer = 0
        Dim parameterList() As String
        Dim parameterValueList() As String
        parmCount = lstAllowedActions.Items.Count + lstDisAllowedActions.Items.Count
        Me.Cursor = Cursors.WaitCursor
        If newRole Is Nothing Then
            ' The add layout uses 1 header slot, 1 count slot and 2 slots per action, which is
            ' 2n+2 values in arrays of 2n+4. For example, with 3 actions the arrays have 10 slots
            ' and indices 0 to 7 are filled. The unused slots stay Nothing.
            ReDim parameterList(2 * parmCount + 3)
            ReDim parameterValueList(2 * parmCount + 3)
            parameterList(0) = Constants.RoleBean.f_Name
            parameterValueList(0) = txtRoleName.Text.Trim
            recordCount = 1
        Else
            ' The edit layout uses 4 header slots, 1 count slot and 4 slots per action, which is
            ' 4n+5 values in arrays of 4n+8. For example, with 2 allowed and 1 disallowed, the
            ' count sits at index 4 and the action groups fill indices 5 to 8, 9 to 12 and 13 to
            ' 16.
            ReDim parameterList(4 * parmCount + 7)
            ReDim parameterValueList(4 * parmCount + 7)
            parameterList(0) = Constants.RoleBean.f_Id
            parameterValueList(0) = newRole.RoleId
            parameterList(1) = Constants.RoleBean.f_Name
            parameterValueList(1) = txtRoleName.Text.Trim
            parameterList(2) = Constants.RoleBean.f_RowState
            parameterValueList(2) = newRole.RowState
            parameterList(3) = Constants.RoleBean.f_CreatedBy
            parameterValueList(3) = newRole.CreatedBy
            recordCount = 4
        End If
        ' From here on, recordCount is the next free slot rather than a row count. It starts at 1
        ' for an add and 4 for an edit.
        parameterList(recordCount) = Constants.AccesscontrolConstants.PARAMROWCOUNT
        parameterValueList(recordCount) = parmCount
        recordCount = recordCount + 1
        Dim index As Integer
        If lstAllowedActions.Items.Count > 0 Then
            For index = 0 To lstAllowedActions.Items.Count - 1
                Dim allowedAction As Action
                Dim roleAction As RoleActions
                allowedAction = DirectCast(lstAllowedActions.Items.Item(index), Action)
                parameterList(recordCount) = Constants.RoleActionBean.f_AcId & index
                parameterValueList(recordCount) = allowedAction.ActionId
                parameterList(recordCount + 1) = Constants.RoleActionBean.f_Grant & index
                ' A grant value of 0 marks an allowed action, matching the flag that
                ' GetRoleDetails reads.
                parameterValueList(recordCount + 1) = 0
                recordCount = recordCount + 2
                ' Only an edit sends the id and row-state pair. The cache is searched by ActionId,
                ' so an action moved between allowed and disallowed keeps its existing role-action
                ' id.
                If Not newRole Is Nothing Then
                    Dim flag As Boolean = False
                    If Not roleActionList Is Nothing Then
                        For Each roleAction In roleActionList
                            If roleAction.ActionId = allowedAction.ActionId Then
                                flag = True
                                parameterList(recordCount) = Constants.RoleActionBean.f_Id & index
                                parameterValueList(recordCount) = roleAction.RoleActionId
                                parameterList(recordCount + 1) = Constants.RoleActionBean.f_RowState & index
                                parameterValueList(recordCount + 1) = roleAction.RowState
                                Exit For
                            End If
                        Next
                    End If
                    ' When the action has no cached row, NULLVAL is sent for both the id and the
                    ' row state.
                    If flag = False Then
                        parameterList(recordCount) = Constants.RoleActionBean.f_Id & index
                        parameterValueList(recordCount) = NULLVAL
                        parameterList(recordCount + 1) = Constants.RoleActionBean.f_RowState & index
                        parameterValueList(recordCount + 1) = NULLVAL
                    End If
                    recordCount = recordCount + 2
                End If
            Next
        End If
        If lstDisAllowedActions.Items.Count > 0 Then
            For index = 0 To lstDisAllowedActions.Items.Count - 1
                Dim disAllowedAction As Action
                Dim roleAction As RoleActions
                disAllowedAction = DirectCast(lstDisAllowedActions.Items.Item(index), Action)
                ' Disallowed suffixes continue after the allowed ones. With 2 allowed actions, the
                ' first disallowed action is sent with suffix 2.
                parameterList(recordCount) = Constants.RoleActionBean.f_AcId & lstAllowedActions.Items.Count + index
                parameterValueList(recordCount) = disAllowedAction.ActionId
                parameterList(recordCount + 1) = Constants.RoleActionBean.f_Grant & lstAllowedActions.Items.Count + index
                ' A grant value of 1 marks a disallowed action.
                parameterValueList(recordCount + 1) = 1
                recordCount = recordCount + 2
                If Not newRole Is Nothing Then
                    Dim flag As Boolean = False
                    If Not roleActionList Is Nothing Then
                        For Each roleAction In roleActionList
                            If roleAction.ActionId = disAllowedAction.ActionId Then
                                flag = True
                                parameterList(recordCount) = Constants.RoleActionBean.f_Id & lstAllowedActions.Items.Count + index
                                parameterValueList(recordCount) = roleAction.RoleActionId
                                parameterList(recordCount + 1) = Constants.RoleActionBean.f_RowState & lstAllowedActions.Items.Count + index
                                parameterValueList(recordCount + 1) = roleAction.RowState
                                Exit For
                            End If
                        Next
                    End If
                    If flag = False Then
                        parameterList(recordCount) = Constants.RoleActionBean.f_Id & lstAllowedActions.Items.Count + index
                        parameterValueList(recordCount) = NULLVAL
                        parameterList(recordCount + 1) = Constants.RoleActionBean.f_RowState & lstAllowedActions.Items.Count + index
                        parameterValueList(recordCount + 1) = NULLVAL
                    End If
                    recordCount = recordCount + 2
                End If
            Next
        End If
        ' The same arrays go to either the edit or the add servlet, depending only on whether
        ' newRole is set.
        If Not newRole Is Nothing Then
            errormessage = GetDataFromServer(Constants.RoleActionBean.SERVLET_EDIT_ROLE, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        Else
            errormessage = GetDataFromServer(Constants.RoleActionBean.SERVLET_ADD_ROLE, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        End If
        rh = New RecordHelper(errormessage)
        Me.Cursor = Cursors.Default
        ' On error, the tab is reset and the role list emptied, losing any unsaved moves.
        If rh.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
            EnableDisableGetActions(False)
            EnableDisableRolesControls()
            lstRoles.Items.Clear()
            lstRoles.Columns.Clear()
        Else
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            ' A success reply whose record 0 has fewer than three fields carries no role-action
            ' data, so the tab simply returns to its search state.
            If rh.numberOfFields(0) < 3 Then
                EnableDisableGetActions(False)
                EnableDisableRolesControls()
            Else
                ' In the success reply, records 1 to count are the saved role-action rows, read
                ' from fields 0, 1 and 2, which is not the field order GetRoleDetails uses. Record
                ' count+1 holds RowState and CreatedBy in fields 0 and 1, and, for an add, the new
                ' role id in field 2.
                Dim temp As Integer = Convert.ToInt16(rh.getField(0, 2))
                roleActionList = New Collection
                If temp > 0 Then
                    For index2 As Integer = 0 To temp - 1
                        Dim newRoleAction As New RoleActions(rh.getField(index2 + 1, 0), rh.getField(index2 + 1, 1), rh.getField(index2 + 1, 2))
                        roleActionList.Add(newRoleAction)
                    Next
                Else
                    roleActionList = Nothing
                End If
                If rh.numberOfFields(temp + 1) <> 0 Then
                    ' After an add, the new role is appended to lstRoles and becomes newRole, so
                    ' another save on it sends an edit instead of a second add.
                    If newRole Is Nothing Then
                        newRole = New Role(rh.getField(temp + 1, 2), txtRoleName.Text.Trim)
                        ' The heading is added only when the list is empty, since a failed search
                        ' or a reset may have removed its columns.
                        If lstRoles.Items.Count = 0 Then
                            lstRoles.Columns.Clear()
                            lstRoles.Columns.Add(Constants.RoleBeanSpanish.ROLEHEADING_TEXT, lstRoles.Width - 4, HorizontalAlignment.Center)
                        End If
                        lstRoles.Items.Add(newRole)
                        lstActions.Columns.Clear()
                        lstActions.Columns.Add(Constants.RoleBeanSpanish.DEFAULTHEADING_TEXT, 200, HorizontalAlignment.Center)
                    Else
                        If Not newRole Is Nothing Then
                            newRole.Text = txtRoleName.Text.Trim
                        End If
                    End If
                    ' The server's new RowState and CreatedBy replace the cached ones so that the
                    ' next edit sends the current values.
                    newRole.RowState = rh.getField(temp + 1, 0)
                    newRole.CreatedBy = rh.getField(temp + 1, 1)
                End If
                btnEditRole.Enabled = True
            End If
        End If
        ' Whatever the outcome, the tab returns to view mode, and Details and Delete are available
        ' only when roles are listed.
        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
        btnSaveRoleActions.Enabled = False
        txtRole.Enabled = True
        txtRole.Focus()
        EnableDisableRoleActionButtons(False)
        EnableDisableGetRoleActions(False)
        lstActions.Enabled = False
        txtRoleName.Enabled = False
        lstRoles.Enabled = True
    End Sub
    'shows the actions of the selected role
    Private Sub btnGetRoleDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetRoleDetails.Click
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = True
        If lstRoles.SelectedItems.Count > 0 Then
            ' lstActions is first refilled from the catalogue. GetRoleDetails then clears it and
            ' rebuilds it without the role's own actions.
            EnableDisableGetActions(False)
            GetRoleDetails()
        Else
            CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.RGACTN_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
    End Sub
    'prepares the screen for a new role
    Private Sub btnAddRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddRole.Click
        ' Opens a blank role for editing with the full catalogue available. Clearing newRole makes
        ' the next save an add. lstRoles and the filter are disabled so the selection cannot
        ' change mid-edit.
        EnableDisableRoleActionButtons(True)
        EnableDisableDisAllowRoleAction()
        EnableDisableGetRoleActions(True)
        EnableDisableGetActions(True)
        txtRoleName.Focus()
        btnSaveRoleActions.Enabled = True
        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnEditRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False
        newRole = Nothing
        lstRoles.Enabled = False
        txtRole.Enabled = False
    End Sub
    'saves the role and its actions
    Private Sub btnSaveRoleActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveRoleActions.Click
        ' For an existing role, an empty name box is refilled with the stored name before saving,
        ' so the role keeps its old name. A new role with no name is refused with a message.
        If txtRoleName.Text.Trim.Length <> 0 Then
            SaveEditRoles()
        Else
            If Not newRole Is Nothing Then
                txtRoleName.Text = newRole.Text
                SaveEditRoles()
            Else
                CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.ROLENAME_EMPTY_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'allows editing of the displayed role
    Private Sub btnEditRole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditRole.Click
        ' Unlocks the role that GetRoleDetails loaded. Every control that could load or replace a
        ' different role is disabled until Save or Cancel.
        EnableDisableGetRoleActions(True)
        txtRoleName.Enabled = True
        lstActions.Enabled = True
        EnableDisableRoleActionButtons(True)
        btnSaveRoleActions.Enabled = True
        btnGetRoleDetails.Enabled = False
        btnDeleteRole.Enabled = False
        btnAddRole.Enabled = False
        btnFindRoles.Enabled = False
        lstRoles.Enabled = False
        txtRole.Enabled = False
        btnEditRole.Enabled = False
    End Sub
    'deletes the selected role
    Private Sub btnDeletelRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeleteRole.Click
        ' Deletes the first selected role after a Yes/No confirmation that shows its name. On
        ' success, the role is removed from the list locally without searching again. On error,
        ' the whole tab is reset and the list emptied.
        If lstRoles.SelectedItems.Count > 0 Then
            Dim selectedRole As Role = CType(lstRoles.SelectedItems.Item(0), Role)
            Dim result As CommonDialog.CustomDialogResults = CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.DELETEROLE_TEXT & selectedRole.Text, gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.QUESTION)
            If result = CommonDialog.CustomDialogResults.Yes Then
                ' The role's action lists are cleared and the catalogue reloaded before the server
                ' call, so a failed delete still leaves no role open.
                EnableDisableRoleActionButtons(False)
                EnableDisableDisAllowRoleAction()
                EnableDisableGetRoleActions(False)
                EnableDisableGetActions(False)
                EnableDisableRoleActionButtons(False)
                Dim parameterList(2) As String
                Dim parameterValueList(2) As String
                parameterList(0) = Constants.RoleBean.f_Id
                parameterValueList(0) = selectedRole.RoleId
                Me.Cursor = Cursors.WaitCursor
                Dim errormessage As String
                errormessage = GetDataFromServer(Constants.RoleActionBean.SERVLET_DELETE_ROLE, parameterList, parameterValueList, False, Nothing, False, EMPTY)
                rh = New RecordHelper(errormessage)
                Me.Cursor = Cursors.Default
                If rh.getField(0, 0) <> 0 Then
                    CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
                    EnableDisableGetActions(False)
                    EnableDisableRolesControls()
                    lstRoles.Items.Clear()
                    lstRoles.Columns.Clear()
                Else
                    CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
                    lstRoles.Items.Remove(selectedRole)
                    If lstRoles.Items.Count > 0 Then
                        btnGetRoleDetails.Enabled = True
                        btnDeleteRole.Enabled = True
                    Else
                        btnGetRoleDetails.Enabled = False
                        btnDeleteRole.Enabled = False
                    End If
                End If
            End If
        Else
            CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.DELETEROLEERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
        btnEditRole.Enabled = False
        btnSaveRoleActions.Enabled = False
    End Sub
    'on cancel click the roles screen is reinitialised
    Private Sub btnCancelRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelRole.Click
        EnableDisableGetActions(False)
        lstRoles.Enabled = True
        txtRoleName.Text = EMPTY
        txtRoleName.Enabled = False
        txtRole.Text = EMPTY
        txtRole.Focus()
        EnableDisableRoleActionButtons(False)
        EnableDisableDisAllowRoleAction()
        EnableDisableGetRoleActions(False)
        btnSaveRoleActions.Enabled = False
        btnEditRole.Enabled = False
        txtRole.Enabled = True
        btnFindRoles.Enabled = True
        btnAddRole.Enabled = True
        If lstRoles.Items.Count > 0 Then
            btnGetRoleDetails.Enabled = True
            btnDeleteRole.Enabled = True
        Else
            btnGetRoleDetails.Enabled = False
            btnDeleteRole.Enabled = False
        End If
    End Sub
    'screen is closed
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A double-click goes straight to the Details handler, including its check that a role is
    ''' selected.
    ''' </summary>
    Private Sub lstRoles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstRoles.DoubleClick
        btnGetRoleDetails_Click(Me, e)
    End Sub
    ''' <summary>
    ''' This button and btnUserSearch share EnableControls, and the Name stored here decides which
    ''' box receives the chosen user.
    ''' </summary>
    Private Sub btnSearchUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchUser.Click
        userSearchIndex = CType(sender, Button).Name
        EnableControls()
    End Sub
    Private Sub btnUserSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserSearch.Click
        userSearchIndex = CType(sender, Button).Name
        EnableControls()
    End Sub
    'used to retrieve all roles 
    Private Sub GetAllRoles()
        Dim parameterList(2) As String
        Dim parameterValueList(2) As String
        Dim dbError As String
        Me.Cursor = Cursors.WaitCursor
        parameterList(0) = Constants.AccesscontrolConstants.PARAMROLENAME
        parameterValueList(0) = txtUserRole.Text.Trim
        dbError = GetDataFromServer(Constants.RoleBean.SERVLET_LIST_ROLES, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordSplitter.RecordHelper(dbError)
        Me.Cursor = Cursors.Default
        If rh.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
        Else
            lstUserRoles.Enabled = True
            lstUserRoles.Items.Clear()
            ' The reply layout matches GetRoles: record 0, field 2 is the count, record 1 holds
            ' ids and record 2 holds names.
            Dim recordCount As Integer = Convert.ToInt16(rh.getField(0, 2))
            If recordCount > 0 Then
                If rh.numberOfFields(1) <> 0 Then
                    For i As Integer = 0 To rh.numberOfFields(1) - 1
                        Dim foundRole As New Role(rh.getField(1, i), rh.getField(2, i))
                        lstUserRoles.Items.Add(foundRole)
                    Next
                End If
            Else
                CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.ROLE_MATCHNOTFOUND_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If

        End If
    End Sub
    'used to find all roles
    Private Sub btnGetAllUsersRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetRoles.Click
        GetAllRoles()
    End Sub
    'all roles in the user roles list are added to the assigned user roles list
    Private Sub btnAddUserRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAssignRoles.Click
        If lstUserRoles.Items.Count > 0 Then
            Dim roleId As String
            Dim count As Integer = lstUserRoles.Items.Count
            For index As Integer = 0 To count - 1
                Dim userRole As Role = CType(lstUserRoles.Items.Item(index), Role)
                roleId = userRole.RoleId
                If Not CheckDuplicateRoles(roleId) Then

                    ' A new Role is added instead of the listed one, so each list holds its own
                    ' item objects.
                    Dim newRole2 As New Role(userRole.RoleId, userRole.Text)
                    lstAssignedUserRoles.Items.Add(newRole2)
                End If
            Next
        End If
    End Sub
    'the selected roles are added to the assigned user role list
    Private Sub btnAddUserRole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAssignRole.Click
        If lstUserRoles.Items.Count > 0 Then
            If lstUserRoles.SelectedItems.Count > 0 Then
                Dim roleId As String
                Dim count As Integer = lstUserRoles.SelectedItems.Count
                For index As Integer = 0 To count - 1
                    Dim userRole As Role = CType(lstUserRoles.SelectedItems(index), Role)

                    roleId = userRole.RoleId
                    If Not CheckDuplicateRoles(roleId) Then
                        Dim newRole2 As New Role(userRole.RoleId, userRole.Text)

                        lstAssignedUserRoles.Items.Add(newRole2)
                    End If
                Next
                'clear selected items.
                lstUserRoles.SelectedItems.Clear()
                lstAssignedUserRoles.SelectedItems.Clear()
            Else
                CommonDialog.MyMessage.Show(Constants.UserBeanSpanish.ADDUSERROLEERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'the selected assigned roles are removed
    Private Sub btnRemAssignedRole_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAssignedRole.Click
        If lstAssignedUserRoles.Items.Count > 0 Then
            If lstAssignedUserRoles.SelectedItems.Count > 0 Then
                Dim count As Integer = lstAssignedUserRoles.SelectedItems.Count
                For index As Integer = 0 To count - 1
                    Dim assignedRole As Role = CType(lstAssignedUserRoles.SelectedItems(0), Role)
                    lstAssignedUserRoles.Items.Remove(assignedRole)
                Next

                'clear selected items.
                lstAssignedUserRoles.SelectedItems.Clear()
                lstUserRoles.SelectedItems.Clear()
            Else
                CommonDialog.MyMessage.Show(Constants.UserBeanSpanish.ADDUSERROLEERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    'all roles in the assigned roles listview are removed
    Private Sub btnRemUserRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAssignedRoles.Click
        If lstAssignedUserRoles.Items.Count > 0 Then
            Dim result As CommonDialog.CustomDialogResults = CommonDialog.MyMessage.Show(Constants.RoleBeanSpanish.DELETEALLROLE_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogButtons.YesNo, CommonDialog.CustomDialogIcons.QUESTION)
            If result = CommonDialog.CustomDialogResults.Yes Then
                lstAssignedUserRoles.Items.Clear()
            End If
        End If
    End Sub
    'fetches the roles assigned to the user
    Private Sub GetUserRoles()
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            Dim parameterList(5) As String
            Dim parameterValueList(5) As String
            Dim dbError As String
            Me.Cursor = Cursors.WaitCursor
            parameterList(0) = Constants.UserBean.f_BackOfficeId
            parameterValueList(0) = txtUSBackOfficeId.Text.Trim
            parameterList(1) = Constants.UserBean.f_LoginId
            parameterValueList(1) = txtUSBackOfficeId.Text.Trim
            parameterList(2) = Constants.AccesscontrolConstants.PARAMROLENAME
            parameterValueList(2) = txtSelectRole.Text.Trim
            dbError = GetDataFromServer(Constants.UserRoleBean.SERVLET_VIEW_USERROLES, parameterList, parameterValueList, False, Nothing, False, EMPTY)
            rh = New RecordHelper(dbError)
            Me.Cursor = Cursors.Default
            If rh.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
                EnableDisableUserRoleControls()
            Else
                ' The loaded id is recorded so that the save handler can refuse to write to a
                ' different user.
                searchCriteria = txtUSBackOfficeId.Text.Trim
                lstAssignedUserRoles.Enabled = True
                lstAssignedUserRoles.Items.Clear()

                Dim temp As Integer = Convert.ToInt16(rh.getField(0, 2))
                userEntityList = New Collection
                If temp > 0 Then
                    For index2 As Integer = 0 To temp - 1
                        Dim assignedRole As New Role(rh.getField(index2 + 1, 0), rh.getField(index2 + 1, 1))
                        lstAssignedUserRoles.Items.Add(assignedRole)
                        userEntityList.Add(rh.getField(index2 + 1, 0))
                    Next
                Else
                    ' With no current roles the baseline is Nothing, and UserRolesAct then sends
                    ' no deletions.
                    userEntityList = Nothing
                End If
                pnlSaveCancel.Visible = True
                pnlAddRemove.Visible = True
                btnSaveUserRoles.Enabled = True
            End If
            ' These lines run on both outcomes, so after an error reset the add/remove buttons and
            ' the available list are enabled again.
            btnCancelUserRoles.Enabled = True
            EnableDisableSaveCancelUserButtons(True)
            lstUserRoles.Enabled = True
            txtUserRole.Enabled = True
            txtUserRole.Text = EMPTY
            btnGetRoles.Enabled = True
        Else
            CommonDialog.MyMessage.Show(Constants.UserBeanSpanish.NOUSERID_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
    End Sub
    Private Sub btnGetUserRolesActQue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetUserRoleDetails.Click
        GetUserRoles()
    End Sub
    'Performs user role actions
    Private Sub UserRolesAct()
        Dim parameterList(7) As String
        Dim parameterValueList(7) As String
        Dim delRoles As String = EMPTY
        Dim addRoles As String = EMPTY
        Dim roleId As String
        Me.Cursor = Cursors.WaitCursor
        parameterList(0) = Constants.UserBean.f_BackOfficeId
        parameterValueList(0) = txtUSBackOfficeId.Text.Trim
        parameterList(1) = Constants.UserBean.f_LoginId
        parameterValueList(1) = txtUSBackOfficeId.Text.Trim
        If lstAssignedUserRoles.Items.Count > 0 Then
            For index As Integer = 0 To lstAssignedUserRoles.Items.Count - 1
                Dim assignedRole As Role = CType(lstAssignedUserRoles.Items.Item(index), Role)
                roleId = assignedRole.RoleId
                ' Each id is put in front of the string built so far, so the final list is in
                ' reverse order and ends with PTR.
                addRoles = roleId & PTR & addRoles
            Next
            If addRoles.Trim.Length > 0 Then
                ' The Substring cuts one character from the end, where the last PTR was appended.
                addRoles = addRoles.Substring(0, addRoles.Trim.Length - 1)
            End If
        End If
        If Not userEntityList Is Nothing Then
            For Each oldRoleId As String In userEntityList
                Dim flag As Boolean = False
                If lstAssignedUserRoles.Items.Count > 0 Then
                    For index As Integer = 0 To lstAssignedUserRoles.Items.Count - 1
                        Dim lstRole As Role = CType(lstAssignedUserRoles.Items(index), Role)
                        If oldRoleId.ToString = lstRole.RoleId Then
                            flag = True
                            Exit For
                        End If
                    Next
                End If
                ' A baseline id missing from the assigned list goes into the delete list. Ids
                ' present in both are only resent in the add list.
                If Not flag Then
                    delRoles = oldRoleId.ToString & PTR & delRoles
                End If
            Next
            If delRoles.Trim.Length > 0 Then
                delRoles = delRoles.Substring(0, delRoles.Trim.Length - 1)
            End If
        End If

        parameterList(2) = Constants.AccesscontrolConstants.PARAMROWCOUNT
        parameterValueList(2) = lstAssignedUserRoles.Items.Count
        parameterList(3) = Constants.AccesscontrolConstants.PARAMUSERADDROLES
        parameterValueList(3) = addRoles
        parameterList(4) = Constants.AccesscontrolConstants.PARAMUSERDELETEROLES
        parameterValueList(4) = delRoles
        Dim errormessage As String
        errormessage = GetDataFromServer(Constants.UserRoleBean.SERVLET_EDIT_USERROLES, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordHelper(errormessage)
        Me.Cursor = Cursors.Default
        If rh.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
        Else
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
        ' The tab is reset whatever the result, so the user must reload the id to see the saved
        ' roles.
        EnableDisableUserRoleControls()

    End Sub
    'Saves user role action
    Private Sub btnSaveUserRolesAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveUserRoles.Click
        If txtUSBackOfficeId.Text.Trim.Length > 0 Then
            If Not searchCriteria.Equals(txtUSBackOfficeId.Text.Trim) Then
                'if user changes the Id in between stop that
                CommonDialog.MyMessage.Show(Constants.sessionConstantsSpanish.SEARCH_AC_TEXT_NA & searchCriteria & Constants.sessionConstantsSpanish.SEARCH_AC_TEXT_NA_1 & txtUSBackOfficeId.Text.Trim & Constants.sessionConstantsSpanish.SEARCH_AC_TEXT_NA_2, gstrMyTitle, 0)
                txtUSBackOfficeId.Text = searchCriteria
                Return
            End If
        Else
            txtUSBackOfficeId.Text = searchCriteria
        End If

        UserRolesAct()
        btnGetUserRoleDetails.Enabled = True
        btnCancelUserRoles.Enabled = True
    End Sub
    'cancels the user role changes made on the screen
    Private Sub btnCancelUserRoles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelUserRoles.Click
        ' Discards unsaved assignments by resetting the tab. Nothing is sent to the server.
        EnableDisableUserRoleControls()
    End Sub
    ''' <summary>
    ''' The user-action move handlers mirror the role handlers, working on lstUserActions and the
    ''' user's allowed and disallowed lists.
    ''' </summary>
    Private Sub btnAddAllowUserActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAllowUserActions.Click
        ExchangeItemsBetweenTwoListViews(lstUserActions, lstAllowedUserActions)
    End Sub
    Private Sub btnAddAllowUserAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddAllowUserAction.Click
        ' An empty source list does nothing. The message appears only when items exist but none is
        ' selected.
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                ExchangeSelectedItemsBetweenTwoListViews(lstUserActions, lstAllowedUserActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNALLOWED_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    Private Sub btnRemAllowUserAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllowUserAction.Click
        If lstAllowedUserActions.Items.Count > 0 Then
            If lstAllowedUserActions.SelectedItems.Count > 0 Then
                ' Returns the selected allowed user actions to the available list.
                ExchangeSelectedItemsBetweenTwoListViews(lstAllowedUserActions, lstUserActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNREMOVE_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    Private Sub btnRemAllowUserActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemAllowUserActions.Click
        ExchangeItemsBetweenTwoListViews(lstAllowedUserActions, lstUserActions)
    End Sub
    Private Sub btnAddDisAllowUsersActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserActions.Click
        ' Moves every available action to the user's disallowed list.
        ExchangeItemsBetweenTwoListViews(lstUserActions, lstDisAllowedUserActions)
    End Sub
    Private Sub btnAddDisAllowUserAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDisAllowUserAction.Click
        If lstUserActions.Items.Count > 0 Then
            If lstUserActions.SelectedItems.Count > 0 Then
                ' Moves only the selected available actions to the user's disallowed list.
                ExchangeSelectedItemsBetweenTwoListViews(lstUserActions, lstDisAllowedUserActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNDISALLOWED_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    Private Sub btnRemDisAllowUserAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserAction.Click
        If lstDisAllowedUserActions.Items.Count > 0 Then
            If lstDisAllowedUserActions.SelectedItems.Count > 0 Then
                ' Returns the selected disallowed user actions to the available list.
                ExchangeSelectedItemsBetweenTwoListViews(lstDisAllowedUserActions, lstUserActions)
            Else
                CommonDialog.MyMessage.Show(Constants.ActionMessageSpanish.ACTNREMOVE_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            End If
        End If
    End Sub
    Private Sub btnRemDisAllowUserActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemDisAllowUserActions.Click
        ' Returns every disallowed user action to the available list.
        ExchangeItemsBetweenTwoListViews(lstDisAllowedUserActions, lstUserActions)
    End Sub
    'fetches the actions granted or denied to the user
    Private Sub btnGetUserActionDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetUserActionDetails.Click
        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            Dim parameterList(4) As String
            Dim parameterValueList(4) As String
            Dim dbError As String
            Me.Cursor = Cursors.WaitCursor
            ' The panel is shown before the call, so it stays visible even if the server returns
            ' an error.
            pnlUserActions.Visible = True
            parameterList(0) = Constants.UserBean.f_BackOfficeId
            parameterValueList(0) = txtUserBackOfficeId.Text.Trim
            parameterList(1) = Constants.UserBean.f_LoginId
            parameterValueList(1) = txtUserBackOfficeId.Text.Trim
            dbError = GetDataFromServer(Constants.UserActionBean.SERVLET_VIEW_USERACTIONS, parameterList, parameterValueList, False, Nothing, False, EMPTY)
            rh = New RecordHelper(dbError)
            Me.Cursor = Cursors.Default
            If rh.getField(0, 0) <> 0 Then
                CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
                EnableDisableUserActionControls()
                ' After an error the tab is reset and the available list refilled with the whole
                ' catalogue.
                GetDisAllowedActions_Screen()
            Else
                ' The loaded id is recorded so that save can check the box still holds the same
                ' user.
                userActionCriteria = txtUserBackOfficeId.Text.Trim
                lstUserActions.Items.Clear()
                lstUserActions.Columns.Clear()
                lstUserActions.Columns.Add(Constants.RoleBeanSpanish.DEFAULTHEADING_TEXT, 200, HorizontalAlignment.Center)
                EnableDisableGetUserActions(True)
                EnableDisableDisAllowUserAction()
                lstAllowedUserActions.Visible = True
                lstDisAllowedUserActions.Visible = True
                lstAllowedUserActions.Enabled = True
                lstDisAllowedUserActions.Enabled = True
                userActionList = New Collection

                Dim temp As Integer = Convert.ToInt16(rh.getField(0, 2))
                If temp > 0 Then
                    For index2 As Integer = 0 To temp - 1
                        If Not (grantList Is Nothing) Then
                            For Each grantedAction As Action In grantList
                                ' Rows whose action id is not in the catalogue are skipped, and a
                                ' grant flag other than 0 or 1 is cached but not shown.
                                If grantedAction.ActionId = rh.getField(index2 + 1, 1) Then
                                    Dim newAction As New Action(grantedAction.ActionId, grantedAction.Text)
                                    If rh.getField(index2 + 1, 2) = 0 Then
                                        lstAllowedUserActions.Items.Add(newAction)
                                    ElseIf rh.getField(index2 + 1, 2) = 1 Then
                                        lstDisAllowedUserActions.Items.Add(newAction)
                                    End If
                                    newAction = Nothing
                                    ' Fields 0, 1 and 3 are kept, with the user-action id resent
                                    ' by UserActionsNowm for actions still listed.
                                    Dim userAct As New UserActions(rh.getField(index2 + 1, 0), rh.getField(index2 + 1, 1), rh.getField(index2 + 1, 3))
                                    userActionList.Add(userAct)
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
                ' Fills the available list with copies of the catalogue actions found in neither
                ' of the user's lists, matched by ActionId.
                If Not (grantList Is Nothing) Then
                    For Each grantedAction As Action In grantList
                        Dim flag As Boolean = False
                        If lstAllowedUserActions.Items.Count > 0 Then
                            For k As Integer = 0 To lstAllowedUserActions.Items.Count - 1
                                Dim actionObj As Action = lstAllowedUserActions.Items(k)
                                If grantedAction.ActionId = actionObj.ActionId Then
                                    flag = True
                                    Exit For
                                End If
                            Next
                        End If
                        If lstDisAllowedUserActions.Items.Count > 0 Then
                            For k As Integer = 0 To lstDisAllowedUserActions.Items.Count - 1
                                Dim actionObj As Action = lstDisAllowedUserActions.Items(k)
                                If grantedAction.ActionId = actionObj.ActionId Then
                                    flag = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not flag Then
                            Dim newAction As New Action(grantedAction.ActionId, grantedAction.Text)
                            lstUserActions.Items.Add(newAction)
                        End If
                    Next
                End If
                EnableDisableAllowUserActions(True)
                btnSaveUserActions.Enabled = True
            End If
        Else
            CommonDialog.MyMessage.Show(Constants.UserMessageSpanish.USERACTION_SELECTERR_TEXT, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
        End If
    End Sub
    'Saves the user actions and stores them in the user action list
    Private Sub UserActionsNowm()
        Dim parameterList() As String
        Dim parameterValueList() As String
        Dim dbError As String
        Dim rowCount As Integer = 0
        Dim count As Integer = lstAllowedUserActions.Items.Count + lstDisAllowedUserActions.Items.Count
        Me.Cursor = Cursors.WaitCursor
        ' The header takes 3 slots and each action 4, giving 4n+3 values in arrays of 4n+5. For
        ' example, with 1 allowed and 2 disallowed, the groups fill indices 3 to 6, 7 to 10 and 11
        ' to 14 of 17 slots.
        ReDim parameterList(4 * count + 4)
        ReDim parameterValueList(4 * count + 4)
        parameterList(0) = Constants.UserBean.f_BackOfficeId
        parameterValueList(0) = txtUserBackOfficeId.Text.Trim
        parameterList(1) = Constants.UserBean.f_LoginId
        parameterValueList(1) = txtUserBackOfficeId.Text.Trim
        rowCount = 2
        parameterList(rowCount) = Constants.AccesscontrolConstants.PARAMROWCOUNT
        parameterValueList(rowCount) = count
        rowCount = rowCount + 1
        Dim index As Integer
        If lstAllowedUserActions.Items.Count > 0 Then
            For index = 0 To lstAllowedUserActions.Items.Count - 1
                Dim allowedAction As Action = lstAllowedUserActions.Items.Item(index)
                parameterList(rowCount) = Constants.UserActionBean.f_CAcId & index
                parameterValueList(rowCount) = allowedAction.ActionId
                parameterList(rowCount + 1) = Constants.UserActionBean.f_CGrant & index
                parameterValueList(rowCount + 1) = 0
                rowCount = rowCount + 2
                Dim flag As Boolean = False
                If Not (userActionList Is Nothing) Then
                    For Each userAct As UserActions In userActionList
                        If userAct.ActionId = allowedAction.ActionId Then
                            flag = True
                            parameterList(rowCount) = Constants.UserActionBean.f_CId & index
                            parameterValueList(rowCount) = userAct.UserActionId
                            parameterList(rowCount + 1) = Constants.UserActionBean.f_RowState & index
                            parameterValueList(rowCount + 1) = userAct.RowState
                            Exit For
                        End If
                    Next
                End If
                If flag = False Then
                    parameterList(rowCount) = Constants.UserActionBean.f_CId & index
                    parameterValueList(rowCount) = NULLVAL
                    parameterList(rowCount + 1) = Constants.UserActionBean.f_RowState & index
                    parameterValueList(rowCount + 1) = NULLVAL
                End If
                rowCount = rowCount + 2
            Next
        End If
        If lstDisAllowedUserActions.Items.Count > 0 Then
            For index = 0 To lstDisAllowedUserActions.Items.Count - 1
                Dim disAllowedAction As Action = lstDisAllowedUserActions.Items.Item(index)
                ' Disallowed suffixes continue after the allowed count, so the suffixes run 0 to
                ' n-1 across both lists.
                parameterList(rowCount) = Constants.UserActionBean.f_CAcId & lstAllowedUserActions.Items.Count + index
                parameterValueList(rowCount) = disAllowedAction.ActionId
                parameterList(rowCount + 1) = Constants.UserActionBean.f_CGrant & lstAllowedUserActions.Items.Count + index
                parameterValueList(rowCount + 1) = 1
                rowCount = rowCount + 2
                Dim flag As Boolean = False
                If Not (userActionList Is Nothing) Then
                    For Each userAct As UserActions In userActionList
                        If userAct.ActionId = disAllowedAction.ActionId Then
                            flag = True
                            parameterList(rowCount) = Constants.UserActionBean.f_CId & lstAllowedUserActions.Items.Count + index
                            parameterValueList(rowCount) = userAct.UserActionId
                            parameterList(rowCount + 1) = Constants.UserActionBean.f_RowState & lstAllowedUserActions.Items.Count + index
                            parameterValueList(rowCount + 1) = userAct.RowState
                            Exit For
                        End If
                    Next
                End If
                If flag = False Then
                    parameterList(rowCount) = Constants.UserActionBean.f_CId & lstAllowedUserActions.Items.Count + index
                    parameterValueList(rowCount) = NULLVAL
                    parameterList(rowCount + 1) = Constants.UserActionBean.f_RowState & lstAllowedUserActions.Items.Count + index
                    parameterValueList(rowCount + 1) = NULLVAL
                End If
                rowCount = rowCount + 2
            Next
        End If
        dbError = GetDataFromServer(Constants.UserActionBean.SERVLET_EDIT_USERACTIONS, parameterList, parameterValueList, False, Nothing, False, EMPTY)
        rh = New RecordHelper(dbError)
        Me.Cursor = Cursors.Default
        ' On error, the tab is reset and the catalogue shown again, losing unsaved moves.
        If rh.getField(0, 0) <> 0 Then
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.EXCLAMATION)
            btnSaveUserActions.Enabled = False
            EnableDisableUserActionControls()
            GetDisAllowedActions_Screen()
        Else
            CommonDialog.MyMessage.Show(rh.getField(0, 1).ToString, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.INFORMATION)
            ' Records 1 to count of the success reply are read from fields 0, 1 and 2 into the new
            ' cache. A count of 0 sets the cache to Nothing.
            Dim temp As Integer = Convert.ToInt16(rh.getField(0, 2))
            userActionList = New Collection
            If temp > 0 Then
                For index2 As Integer = 0 To temp - 1
                    Dim newUserAction As New UserActions(rh.getField(index2 + 1, 0), rh.getField(index2 + 1, 1), rh.getField(index2 + 1, 2))
                    userActionList.Add(newUserAction)
                Next
            Else
                userActionList = Nothing
            End If
        End If
    End Sub
    'Saves the user actions
    Private Sub btnSaveSaveUserActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUserActions.Click
        ' Refuses to save actions under an id other than the one loaded, putting the loaded id
        ' back. An empty box is refilled with the loaded id and the save goes ahead.
        If txtUserBackOfficeId.Text.Trim.Length > 0 Then
            If Not userActionCriteria.Equals(txtUserBackOfficeId.Text.Trim) Then
                CommonDialog.MyMessage.Show(Constants.sessionConstantsSpanish.SEARCH_UA_TEXT_NA & userActionCriteria & Constants.sessionConstantsSpanish.SEARCH_AC_TEXT_NA_1 & txtUserBackOfficeId.Text.Trim & Constants.sessionConstantsSpanish.SEARCH_AC_TEXT_NA_2, gstrMyTitle, 0)
                txtUserBackOfficeId.Text = userActionCriteria
                Return
            End If
        Else
            txtUserBackOfficeId.Text = userActionCriteria
        End If
        UserActionsNowm()
        ' After a save, the allowed and disallowed lists are emptied and save is disabled, so the
        ' user reloads the id to see the stored actions.
        EnableDisableDisAllowUserAction()
        btnSaveUserActions.Enabled = False
    End Sub
    'Cancels the user action changes
    Private Sub btnCancelSaveUserActions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelUserActions.Click
        txtUserBackOfficeId.Text = EMPTY
        txtUserBackOfficeId.Focus()
        EnableDisableDisAllowUserAction()
        EnableDisableGetUserActions(False)
        GetDisAllowedActions_Screen()
        EnableDisableAllowUserActions(False)
        btnSaveUserActions.Enabled = False
        btnGetUserActionDetails.Enabled = True
        userActionCriteria = EMPTY
    End Sub
    ''' <summary>
    ''' Moves focus to the main box of the chosen tab. Selecting tab 1 also calls GetAllRoles with
    ''' the current txtUserRole filter, which makes a server call on every switch to that tab.
    ''' </summary>
    Private Sub frmUserRoles_TabChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabUserRolesActions.SelectedIndexChanged
        If tabUserRolesActions.SelectedIndex = 0 Then
            txtRole.Focus()
        ElseIf tabUserRolesActions.SelectedIndex = 1 Then
            txtUSBackOfficeId.Focus()
            GetAllRoles()
        ElseIf tabUserRolesActions.SelectedIndex = 2 Then
            txtUserBackOfficeId.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the role filter runs the same search as the Find button.
    ''' </summary>
    Private Sub txtRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRole.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            GetRoles()
        End If
    End Sub
    ''' <summary>
    ''' Enter in either box on the user-role tab reloads that user's roles, using the current role
    ''' filter.
    ''' </summary>
    Private Sub txtUSBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUSBackOfficeId.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            GetUserRoles()
        End If
    End Sub
    Private Sub txtSelectRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSelectRole.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            GetUserRoles()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the assignable-role filter refreshes lstUserRoles.
    ''' </summary>
    Private Sub txtUserRole_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserRole.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            GetAllRoles()
        End If
    End Sub
    ''' <summary>
    ''' Enter runs the user-action load directly. Its arguments are not used, so Nothing is passed.
    ''' </summary>
    Private Sub txtUserBackOfficeId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserBackOfficeId.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            btnGetUserActionDetails_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub lstRoles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRoles.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' PerformClick goes through the button itself, so Enter does nothing while Details is
            ' disabled. The double-click handler instead calls the click handler directly.
            btnGetRoleDetails.PerformClick()
        End If
    End Sub
End Class
