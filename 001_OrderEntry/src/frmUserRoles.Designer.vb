Partial Class frmUserRoles
    Inherits GUI.cmpForm

    Friend WithEvents btnRemAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowAction As GUI.cmpButton
    Friend WithEvents btnAddAllowActions As GUI.cmpButton
    Friend WithEvents btnGetRoleDetails As GUI.cmpButton
    Friend WithEvents btnRemAllAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowActions As GUI.cmpButton
    Friend WithEvents btnAddRole As GUI.cmpButton
    Friend WithEvents btnEditRole As GUI.cmpButton
    Friend WithEvents btnDeleteRole As GUI.cmpButton
    Friend WithEvents lstRoles As System.Windows.Forms.ListView
    Friend WithEvents lstDisAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedActions As System.Windows.Forms.ListView
    Friend WithEvents lstActions As System.Windows.Forms.ListView
    Friend WithEvents btnCancelUserRoles As GUI.cmpButton
    Friend WithEvents lstUserRoles As System.Windows.Forms.ListView
    Friend WithEvents btnAddAssignRoles As GUI.cmpButton
    Friend WithEvents btnAddAssignRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRole As GUI.cmpButton
    Friend WithEvents btnRemAssignedRoles As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents btnGetUserRoleDetails As GUI.cmpButton
    Friend WithEvents lstAssignedUserRoles As System.Windows.Forms.ListView
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnSaveUserRoles As GUI.cmpButton
    Friend WithEvents btnSaveRoleActions As GUI.cmpButton
    Friend WithEvents btnCancelRole As GUI.cmpButton
    Friend WithEvents tapUserActions As GUI.cmpTabPage
    Friend WithEvents txtUserBackOfficeId As GUI.cmpTextbox
    Friend WithEvents lstUserActions As System.Windows.Forms.ListView
    Friend WithEvents btnAddAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnAddDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowUserAction As GUI.cmpButton
    Friend WithEvents btnRemDisAllowUserActions As GUI.cmpButton
    Friend WithEvents btnCancelUserActions As GUI.cmpButton
    Friend WithEvents btnSaveUserActions As GUI.cmpButton
    Friend WithEvents pnlRoles As GUI.cmpPanel
    Friend WithEvents txtRole As GUI.cmpTextbox
    Friend WithEvents btnFindRoles As GUI.cmpButton
    Friend WithEvents lblRole As GUI.cmpLabel
    Friend WithEvents btnGetRoles As GUI.cmpButton
    Friend WithEvents txtUserRole As GUI.cmpTextbox
    Friend WithEvents lblUserRole As GUI.cmpLabel
    Friend WithEvents btnUserSearch As GUI.cmpButton
    Friend WithEvents btnGetUserActionDetails As GUI.cmpButton
    Friend WithEvents tabUserRolesActions As GUI.cmpTabControl
    Friend WithEvents tapUserRoles As GUI.cmpTabPage
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents lblUSBackOfficeId As GUI.cmpLabel
    Friend WithEvents txtSelectRole As GUI.cmpTextbox
    Friend WithEvents lblSelectRole As GUI.cmpLabel
    Friend WithEvents lblUserId As GUI.cmpLabel
    Friend WithEvents TapRoles As GUI.cmpTabPage
    Friend WithEvents pnlActionGrantList As System.Windows.Forms.Panel
    Friend WithEvents pnlAddRemove As System.Windows.Forms.Panel
    Friend WithEvents pnlSaveCancel As System.Windows.Forms.Panel
    Friend WithEvents pnlUserActions As System.Windows.Forms.Panel
    Friend WithEvents txtRoleName As GUI.cmpTextbox
    Friend WithEvents lblRoleName As GUI.cmpLabel
    Friend WithEvents lstDisAllowedUserActions As System.Windows.Forms.ListView
    Friend WithEvents lstAllowedUserActions As System.Windows.Forms.ListView

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabUserRolesActions = New GUI.cmpTabControl(Me.components)
        Me.TapRoles = New GUI.cmpTabPage(Me.components)
        Me.pnlActionGrantList = New System.Windows.Forms.Panel()
        Me.lblRoleName = New GUI.cmpLabel(Me.components)
        Me.txtRoleName = New GUI.cmpTextbox(Me.components)
        Me.btnSaveRoleActions = New GUI.cmpButton(Me.components)
        Me.btnCancelRole = New GUI.cmpButton(Me.components)
        Me.btnEditRole = New GUI.cmpButton(Me.components)
        Me.btnAddRole = New GUI.cmpButton(Me.components)
        Me.btnRemDisAllowActions = New GUI.cmpButton(Me.components)
        Me.btnRemDisAllowAction = New GUI.cmpButton(Me.components)
        Me.btnAddDisAllowAction = New GUI.cmpButton(Me.components)
        Me.btnAddDisAllowActions = New GUI.cmpButton(Me.components)
        Me.btnRemAllAllowActions = New GUI.cmpButton(Me.components)
        Me.btnAddAllowActions = New GUI.cmpButton(Me.components)
        Me.btnAddAllowAction = New GUI.cmpButton(Me.components)
        Me.btnRemAllowAction = New GUI.cmpButton(Me.components)
        Me.lstDisAllowedActions = New System.Windows.Forms.ListView()
        Me.lstAllowedActions = New System.Windows.Forms.ListView()
        Me.lstActions = New System.Windows.Forms.ListView()
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.pnlRoles = New GUI.cmpPanel(Me.components)
        Me.txtRole = New GUI.cmpTextbox(Me.components)
        Me.btnFindRoles = New GUI.cmpButton(Me.components)
        Me.lblRole = New GUI.cmpLabel(Me.components)
        Me.lstRoles = New System.Windows.Forms.ListView()
        Me.btnGetRoleDetails = New GUI.cmpButton(Me.components)
        Me.btnDeleteRole = New GUI.cmpButton(Me.components)
        Me.tapUserRoles = New GUI.cmpTabPage(Me.components)
        Me.pnlSaveCancel = New System.Windows.Forms.Panel()
        Me.btnCancelUserRoles = New GUI.cmpButton(Me.components)
        Me.btnSaveUserRoles = New GUI.cmpButton(Me.components)
        Me.pnlAddRemove = New System.Windows.Forms.Panel()
        Me.btnAddAssignRole = New GUI.cmpButton(Me.components)
        Me.btnAddAssignRoles = New GUI.cmpButton(Me.components)
        Me.btnRemAssignedRoles = New GUI.cmpButton(Me.components)
        Me.btnRemAssignedRole = New GUI.cmpButton(Me.components)
        Me.txtSelectRole = New GUI.cmpTextbox(Me.components)
        Me.lblSelectRole = New GUI.cmpLabel(Me.components)
        Me.lblUSBackOfficeId = New GUI.cmpLabel(Me.components)
        Me.btnGetRoles = New GUI.cmpButton(Me.components)
        Me.txtUserRole = New GUI.cmpTextbox(Me.components)
        Me.lblUserRole = New GUI.cmpLabel(Me.components)
        Me.btnGetUserRoleDetails = New GUI.cmpButton(Me.components)
        Me.btnSearchUser = New GUI.cmpButton(Me.components)
        Me.txtUSBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.lstAssignedUserRoles = New System.Windows.Forms.ListView()
        Me.lstUserRoles = New System.Windows.Forms.ListView()
        Me.tapUserActions = New GUI.cmpTabPage(Me.components)
        Me.pnlUserActions = New System.Windows.Forms.Panel()
        Me.lstAllowedUserActions = New System.Windows.Forms.ListView()
        Me.lstDisAllowedUserActions = New System.Windows.Forms.ListView()
        Me.btnAddAllowUserActions = New GUI.cmpButton(Me.components)
        Me.btnSaveUserActions = New GUI.cmpButton(Me.components)
        Me.btnCancelUserActions = New GUI.cmpButton(Me.components)
        Me.btnRemDisAllowUserActions = New GUI.cmpButton(Me.components)
        Me.btnRemDisAllowUserAction = New GUI.cmpButton(Me.components)
        Me.btnAddDisAllowUserAction = New GUI.cmpButton(Me.components)
        Me.btnAddDisAllowUserActions = New GUI.cmpButton(Me.components)
        Me.btnRemAllowUserActions = New GUI.cmpButton(Me.components)
        Me.btnRemAllowUserAction = New GUI.cmpButton(Me.components)
        Me.btnAddAllowUserAction = New GUI.cmpButton(Me.components)
        Me.lblUserId = New GUI.cmpLabel(Me.components)
        Me.lstUserActions = New System.Windows.Forms.ListView()
        Me.btnGetUserActionDetails = New GUI.cmpButton(Me.components)
        Me.btnUserSearch = New GUI.cmpButton(Me.components)
        Me.txtUserBackOfficeId = New GUI.cmpTextbox(Me.components)
        Me.tabUserRolesActions.SuspendLayout()
        Me.TapRoles.SuspendLayout()
        Me.pnlActionGrantList.SuspendLayout()
        Me.pnlRoles.SuspendLayout()
        Me.tapUserRoles.SuspendLayout()
        Me.pnlSaveCancel.SuspendLayout()
        Me.pnlAddRemove.SuspendLayout()
        Me.tapUserActions.SuspendLayout()
        Me.pnlUserActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'sbarStatusStrip
        '
        Me.sbarStatusStrip.Location = New System.Drawing.Point(0, 474)
        Me.sbarStatusStrip.Size = New System.Drawing.Size(640, 22)
        '
        'tabUserRolesActions
        '
        Me.tabUserRolesActions.Controls.Add(Me.TapRoles)
        Me.tabUserRolesActions.Controls.Add(Me.tapUserRoles)
        Me.tabUserRolesActions.Controls.Add(Me.tapUserActions)
        Me.tabUserRolesActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.tabUserRolesActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabUserRolesActions.Location = New System.Drawing.Point(8, 24)
        Me.tabUserRolesActions.Name = a.fn.GetValue(1)
        Me.tabUserRolesActions.SelectedIndex = 0
        Me.tabUserRolesActions.Size = New System.Drawing.Size(649, 473)
        Me.tabUserRolesActions.TabIndex = 24
        '
        'TapRoles
        '
        Me.TapRoles.BackColor = System.Drawing.SystemColors.Control
        Me.TapRoles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TapRoles.Controls.Add(Me.pnlActionGrantList)
        Me.TapRoles.Controls.Add(Me.pnlRoles)
        Me.TapRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.TapRoles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TapRoles.Location = New System.Drawing.Point(4, 25)
        Me.TapRoles.MyText = a.fn.GetValue(2)
        Me.TapRoles.Name = a.fn.GetValue(3)
        Me.TapRoles.ShowCloseButton = False
        Me.TapRoles.Size = New System.Drawing.Size(641, 444)
        Me.TapRoles.TabIndex = 0
        Me.TapRoles.Text = a.fn.GetValue(2)
        '
        'pnlActionGrantList
        '
        Me.pnlActionGrantList.Controls.Add(Me.lblRoleName)
        Me.pnlActionGrantList.Controls.Add(Me.txtRoleName)
        Me.pnlActionGrantList.Controls.Add(Me.btnSaveRoleActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnCancelRole)
        Me.pnlActionGrantList.Controls.Add(Me.btnEditRole)
        Me.pnlActionGrantList.Controls.Add(Me.btnAddRole)
        Me.pnlActionGrantList.Controls.Add(Me.btnRemDisAllowActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnRemDisAllowAction)
        Me.pnlActionGrantList.Controls.Add(Me.btnAddDisAllowAction)
        Me.pnlActionGrantList.Controls.Add(Me.btnAddDisAllowActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnRemAllAllowActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnAddAllowActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnAddAllowAction)
        Me.pnlActionGrantList.Controls.Add(Me.btnRemAllowAction)
        Me.pnlActionGrantList.Controls.Add(Me.lstDisAllowedActions)
        Me.pnlActionGrantList.Controls.Add(Me.lstAllowedActions)
        Me.pnlActionGrantList.Controls.Add(Me.lstActions)
        Me.pnlActionGrantList.Controls.Add(Me.btnClose)
        Me.pnlActionGrantList.Location = New System.Drawing.Point(192, 0)
        Me.pnlActionGrantList.Name = a.fn.GetValue(4)
        Me.pnlActionGrantList.Size = New System.Drawing.Size(424, 440)
        Me.pnlActionGrantList.TabIndex = 26
        '
        'lblRoleName
        '
        Me.lblRoleName.AutoSize = True
        Me.lblRoleName.BackColor = System.Drawing.SystemColors.Control
        Me.lblRoleName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRoleName.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblRoleName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoleName.Location = New System.Drawing.Point(8, 16)
        Me.lblRoleName.Name = a.fn.GetValue(5)
        Me.lblRoleName.Size = New System.Drawing.Size(61, 16)
        Me.lblRoleName.SkipBackColorOverride = False
        Me.lblRoleName.SkipFontOverride = False
        Me.lblRoleName.SkipForeColorOverride = False
        Me.lblRoleName.TabIndex = 28
        Me.lblRoleName.Text = a.fn.GetValue(6)
        '
        'txtRoleName
        '
        Me.txtRoleName.BackColor = System.Drawing.Color.White
        Me.txtRoleName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRoleName.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtRoleName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRoleName.Location = New System.Drawing.Point(8, 40)
        Me.txtRoleName.Name = a.fn.GetValue(7)
        Me.txtRoleName.Size = New System.Drawing.Size(152, 20)
        Me.txtRoleName.TabIndex = 27
        Me.txtRoleName.Text = a.fn.GetValue(8)
        '
        'btnSaveRoleActions
        '
        Me.btnSaveRoleActions.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveRoleActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveRoleActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveRoleActions.Location = New System.Drawing.Point(160, 392)
        Me.btnSaveRoleActions.Name = a.fn.GetValue(9)
        Me.btnSaveRoleActions.OverrideForeColor = False
        Me.btnSaveRoleActions.Size = New System.Drawing.Size(77, 23)
        Me.btnSaveRoleActions.TabIndex = 20
        Me.btnSaveRoleActions.Text = a.fn.GetValue(10)
        '
        'btnCancelRole
        '
        Me.btnCancelRole.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelRole.Location = New System.Drawing.Point(240, 392)
        Me.btnCancelRole.Name = a.fn.GetValue(11)
        Me.btnCancelRole.OverrideForeColor = False
        Me.btnCancelRole.Size = New System.Drawing.Size(77, 23)
        Me.btnCancelRole.TabIndex = 21
        Me.btnCancelRole.Text = a.fn.GetValue(12)
        '
        'btnEditRole
        '
        Me.btnEditRole.ChangeBackGroundImageAtRunTime = False
        Me.btnEditRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEditRole.Location = New System.Drawing.Point(80, 392)
        Me.btnEditRole.Name = a.fn.GetValue(13)
        Me.btnEditRole.OverrideForeColor = False
        Me.btnEditRole.Size = New System.Drawing.Size(77, 23)
        Me.btnEditRole.TabIndex = 8
        Me.btnEditRole.Text = a.fn.GetValue(14)
        '
        'btnAddRole
        '
        Me.btnAddRole.ChangeBackGroundImageAtRunTime = False
        Me.btnAddRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddRole.Location = New System.Drawing.Point(0, 392)
        Me.btnAddRole.Name = a.fn.GetValue(15)
        Me.btnAddRole.OverrideForeColor = False
        Me.btnAddRole.Size = New System.Drawing.Size(77, 23)
        Me.btnAddRole.TabIndex = 19
        Me.btnAddRole.Text = a.fn.GetValue(16)
        '
        'btnRemDisAllowActions
        '
        Me.btnRemDisAllowActions.ChangeBackGroundImageAtRunTime = False
        Me.btnRemDisAllowActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemDisAllowActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemDisAllowActions.Location = New System.Drawing.Point(176, 320)
        Me.btnRemDisAllowActions.Name = a.fn.GetValue(17)
        Me.btnRemDisAllowActions.OverrideForeColor = False
        Me.btnRemDisAllowActions.Size = New System.Drawing.Size(64, 24)
        Me.btnRemDisAllowActions.TabIndex = 16
        Me.btnRemDisAllowActions.Text = a.fn.GetValue(18)
        '
        'btnRemDisAllowAction
        '
        Me.btnRemDisAllowAction.ChangeBackGroundImageAtRunTime = False
        Me.btnRemDisAllowAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemDisAllowAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemDisAllowAction.Location = New System.Drawing.Point(176, 296)
        Me.btnRemDisAllowAction.Name = a.fn.GetValue(19)
        Me.btnRemDisAllowAction.OverrideForeColor = False
        Me.btnRemDisAllowAction.Size = New System.Drawing.Size(64, 24)
        Me.btnRemDisAllowAction.TabIndex = 15
        Me.btnRemDisAllowAction.Text = a.fn.GetValue(20)
        '
        'btnAddDisAllowAction
        '
        Me.btnAddDisAllowAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAddDisAllowAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddDisAllowAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddDisAllowAction.Location = New System.Drawing.Point(176, 272)
        Me.btnAddDisAllowAction.Name = a.fn.GetValue(21)
        Me.btnAddDisAllowAction.OverrideForeColor = False
        Me.btnAddDisAllowAction.Size = New System.Drawing.Size(64, 24)
        Me.btnAddDisAllowAction.TabIndex = 14
        Me.btnAddDisAllowAction.Text = a.fn.GetValue(22)
        '
        'btnAddDisAllowActions
        '
        Me.btnAddDisAllowActions.ChangeBackGroundImageAtRunTime = False
        Me.btnAddDisAllowActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddDisAllowActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddDisAllowActions.Location = New System.Drawing.Point(176, 248)
        Me.btnAddDisAllowActions.Name = a.fn.GetValue(23)
        Me.btnAddDisAllowActions.OverrideForeColor = False
        Me.btnAddDisAllowActions.Size = New System.Drawing.Size(64, 24)
        Me.btnAddDisAllowActions.TabIndex = 13
        Me.btnAddDisAllowActions.Text = a.fn.GetValue(24)
        '
        'btnRemAllAllowActions
        '
        Me.btnRemAllAllowActions.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAllAllowActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAllAllowActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAllAllowActions.Location = New System.Drawing.Point(176, 168)
        Me.btnRemAllAllowActions.Name = a.fn.GetValue(25)
        Me.btnRemAllAllowActions.OverrideForeColor = False
        Me.btnRemAllAllowActions.Size = New System.Drawing.Size(64, 24)
        Me.btnRemAllAllowActions.TabIndex = 12
        Me.btnRemAllAllowActions.Text = a.fn.GetValue(18)
        '
        'btnAddAllowActions
        '
        Me.btnAddAllowActions.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAllowActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAllowActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAllowActions.Location = New System.Drawing.Point(176, 96)
        Me.btnAddAllowActions.Name = a.fn.GetValue(26)
        Me.btnAddAllowActions.OverrideForeColor = False
        Me.btnAddAllowActions.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAllowActions.TabIndex = 9
        Me.btnAddAllowActions.Text = a.fn.GetValue(24)
        '
        'btnAddAllowAction
        '
        Me.btnAddAllowAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAllowAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAllowAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAllowAction.Location = New System.Drawing.Point(176, 120)
        Me.btnAddAllowAction.Name = a.fn.GetValue(27)
        Me.btnAddAllowAction.OverrideForeColor = False
        Me.btnAddAllowAction.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAllowAction.TabIndex = 10
        Me.btnAddAllowAction.Text = a.fn.GetValue(22)
        '
        'btnRemAllowAction
        '
        Me.btnRemAllowAction.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAllowAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAllowAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAllowAction.Location = New System.Drawing.Point(176, 144)
        Me.btnRemAllowAction.Name = a.fn.GetValue(28)
        Me.btnRemAllowAction.OverrideForeColor = False
        Me.btnRemAllowAction.Size = New System.Drawing.Size(64, 23)
        Me.btnRemAllowAction.TabIndex = 11
        Me.btnRemAllowAction.Text = a.fn.GetValue(20)
        '
        'lstDisAllowedActions
        '
        Me.lstDisAllowedActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstDisAllowedActions.FullRowSelect = True
        Me.lstDisAllowedActions.Location = New System.Drawing.Point(272, 224)
        Me.lstDisAllowedActions.Name = a.fn.GetValue(29)
        Me.lstDisAllowedActions.Size = New System.Drawing.Size(155, 138)
        Me.lstDisAllowedActions.TabIndex = 18
        Me.lstDisAllowedActions.View = System.Windows.Forms.View.Details
        '
        'lstAllowedActions
        '
        Me.lstAllowedActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstAllowedActions.FullRowSelect = True
        Me.lstAllowedActions.Location = New System.Drawing.Point(272, 72)
        Me.lstAllowedActions.Name = a.fn.GetValue(30)
        Me.lstAllowedActions.Size = New System.Drawing.Size(155, 138)
        Me.lstAllowedActions.TabIndex = 17
        Me.lstAllowedActions.View = System.Windows.Forms.View.Details
        '
        'lstActions
        '
        Me.lstActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstActions.FullRowSelect = True
        Me.lstActions.Location = New System.Drawing.Point(8, 80)
        Me.lstActions.Name = a.fn.GetValue(31)
        Me.lstActions.Size = New System.Drawing.Size(155, 290)
        Me.lstActions.TabIndex = 7
        Me.lstActions.View = System.Windows.Forms.View.Details
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(320, 392)
        Me.btnClose.Name = a.fn.GetValue(32)
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(77, 23)
        Me.btnClose.TabIndex = 25
        Me.btnClose.Text = a.fn.GetValue(33)
        '
        'pnlRoles
        '
        Me.pnlRoles.BackColor = System.Drawing.SystemColors.Control
        Me.pnlRoles.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRoles.Controls.Add(Me.txtRole)
        Me.pnlRoles.Controls.Add(Me.btnFindRoles)
        Me.pnlRoles.Controls.Add(Me.lblRole)
        Me.pnlRoles.Controls.Add(Me.lstRoles)
        Me.pnlRoles.Controls.Add(Me.btnGetRoleDetails)
        Me.pnlRoles.Controls.Add(Me.btnDeleteRole)
        Me.pnlRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlRoles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlRoles.Location = New System.Drawing.Point(0, 0)
        Me.pnlRoles.Name = a.fn.GetValue(34)
        Me.pnlRoles.Size = New System.Drawing.Size(189, 444)
        Me.pnlRoles.SkipBackColorOverride = False
        Me.pnlRoles.TabIndex = 22
        '
        'txtRole
        '
        Me.txtRole.AcceptsReturn = True
        Me.txtRole.BackColor = System.Drawing.Color.White
        Me.txtRole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtRole.Location = New System.Drawing.Point(16, 35)
        Me.txtRole.Name = a.fn.GetValue(35)
        Me.txtRole.Size = New System.Drawing.Size(95, 20)
        Me.txtRole.TabIndex = 0
        Me.txtRole.Text = a.fn.GetValue(8)
        '
        'btnFindRoles
        '
        Me.btnFindRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnFindRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFindRoles.Location = New System.Drawing.Point(116, 35)
        Me.btnFindRoles.Name = a.fn.GetValue(36)
        Me.btnFindRoles.OverrideForeColor = False
        Me.btnFindRoles.Size = New System.Drawing.Size(49, 20)
        Me.btnFindRoles.TabIndex = 21
        Me.btnFindRoles.Text = a.fn.GetValue(37)
        '
        'lblRole
        '
        Me.lblRole.AutoSize = True
        Me.lblRole.BackColor = System.Drawing.SystemColors.Control
        Me.lblRole.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRole.Location = New System.Drawing.Point(16, 16)
        Me.lblRole.Name = a.fn.GetValue(38)
        Me.lblRole.Size = New System.Drawing.Size(28, 16)
        Me.lblRole.SkipBackColorOverride = False
        Me.lblRole.SkipFontOverride = False
        Me.lblRole.SkipForeColorOverride = False
        Me.lblRole.TabIndex = 5
        Me.lblRole.Text = a.fn.GetValue(39)
        '
        'lstRoles
        '
        Me.lstRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstRoles.Location = New System.Drawing.Point(16, 71)
        Me.lstRoles.Name = a.fn.GetValue(40)
        Me.lstRoles.Size = New System.Drawing.Size(152, 290)
        Me.lstRoles.TabIndex = 4
        Me.lstRoles.View = System.Windows.Forms.View.Details
        '
        'btnGetRoleDetails
        '
        Me.btnGetRoleDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnGetRoleDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetRoleDetails.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetRoleDetails.Location = New System.Drawing.Point(8, 392)
        Me.btnGetRoleDetails.Name = a.fn.GetValue(41)
        Me.btnGetRoleDetails.OverrideForeColor = False
        Me.btnGetRoleDetails.Size = New System.Drawing.Size(96, 23)
        Me.btnGetRoleDetails.TabIndex = 5
        Me.btnGetRoleDetails.Text = a.fn.GetValue(42)
        '
        'btnDeleteRole
        '
        Me.btnDeleteRole.ChangeBackGroundImageAtRunTime = False
        Me.btnDeleteRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeleteRole.Location = New System.Drawing.Point(112, 392)
        Me.btnDeleteRole.Name = a.fn.GetValue(43)
        Me.btnDeleteRole.OverrideForeColor = False
        Me.btnDeleteRole.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteRole.TabIndex = 6
        Me.btnDeleteRole.Text = a.fn.GetValue(44)
        '
        'tapUserRoles
        '
        Me.tapUserRoles.BackColor = System.Drawing.SystemColors.Control
        Me.tapUserRoles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapUserRoles.Controls.Add(Me.pnlSaveCancel)
        Me.tapUserRoles.Controls.Add(Me.pnlAddRemove)
        Me.tapUserRoles.Controls.Add(Me.txtSelectRole)
        Me.tapUserRoles.Controls.Add(Me.lblSelectRole)
        Me.tapUserRoles.Controls.Add(Me.lblUSBackOfficeId)
        Me.tapUserRoles.Controls.Add(Me.btnGetRoles)
        Me.tapUserRoles.Controls.Add(Me.txtUserRole)
        Me.tapUserRoles.Controls.Add(Me.lblUserRole)
        Me.tapUserRoles.Controls.Add(Me.btnGetUserRoleDetails)
        Me.tapUserRoles.Controls.Add(Me.btnSearchUser)
        Me.tapUserRoles.Controls.Add(Me.txtUSBackOfficeId)
        Me.tapUserRoles.Controls.Add(Me.lstAssignedUserRoles)
        Me.tapUserRoles.Controls.Add(Me.lstUserRoles)
        Me.tapUserRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapUserRoles.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapUserRoles.Location = New System.Drawing.Point(4, 25)
        Me.tapUserRoles.MyText = a.fn.GetValue(45)
        Me.tapUserRoles.Name = a.fn.GetValue(46)
        Me.tapUserRoles.ShowCloseButton = False
        Me.tapUserRoles.Size = New System.Drawing.Size(641, 444)
        Me.tapUserRoles.TabIndex = 1
        Me.tapUserRoles.Text = a.fn.GetValue(45)
        '
        'pnlSaveCancel
        '
        Me.pnlSaveCancel.Controls.Add(Me.btnCancelUserRoles)
        Me.pnlSaveCancel.Controls.Add(Me.btnSaveUserRoles)
        Me.pnlSaveCancel.Location = New System.Drawing.Point(528, 200)
        Me.pnlSaveCancel.Name = a.fn.GetValue(47)
        Me.pnlSaveCancel.Size = New System.Drawing.Size(80, 96)
        Me.pnlSaveCancel.TabIndex = 24
        '
        'btnCancelUserRoles
        '
        Me.btnCancelUserRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelUserRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserRoles.Location = New System.Drawing.Point(0, 56)
        Me.btnCancelUserRoles.Name = a.fn.GetValue(48)
        Me.btnCancelUserRoles.OverrideForeColor = False
        Me.btnCancelUserRoles.Size = New System.Drawing.Size(77, 23)
        Me.btnCancelUserRoles.TabIndex = 15
        Me.btnCancelUserRoles.Text = a.fn.GetValue(12)
        '
        'btnSaveUserRoles
        '
        Me.btnSaveUserRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveUserRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUserRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUserRoles.Location = New System.Drawing.Point(0, 32)
        Me.btnSaveUserRoles.Name = a.fn.GetValue(49)
        Me.btnSaveUserRoles.OverrideForeColor = False
        Me.btnSaveUserRoles.Size = New System.Drawing.Size(77, 23)
        Me.btnSaveUserRoles.TabIndex = 14
        Me.btnSaveUserRoles.Text = a.fn.GetValue(10)
        '
        'pnlAddRemove
        '
        Me.pnlAddRemove.Controls.Add(Me.btnAddAssignRole)
        Me.pnlAddRemove.Controls.Add(Me.btnAddAssignRoles)
        Me.pnlAddRemove.Controls.Add(Me.btnRemAssignedRoles)
        Me.pnlAddRemove.Controls.Add(Me.btnRemAssignedRole)
        Me.pnlAddRemove.Location = New System.Drawing.Point(240, 200)
        Me.pnlAddRemove.Name = a.fn.GetValue(50)
        Me.pnlAddRemove.Size = New System.Drawing.Size(88, 112)
        Me.pnlAddRemove.TabIndex = 23
        '
        'btnAddAssignRole
        '
        Me.btnAddAssignRole.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAssignRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAssignRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAssignRole.Location = New System.Drawing.Point(8, 56)
        Me.btnAddAssignRole.Name = a.fn.GetValue(51)
        Me.btnAddAssignRole.OverrideForeColor = False
        Me.btnAddAssignRole.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAssignRole.TabIndex = 7
        Me.btnAddAssignRole.Text = a.fn.GetValue(20)
        '
        'btnAddAssignRoles
        '
        Me.btnAddAssignRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAssignRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAssignRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAssignRoles.Location = New System.Drawing.Point(8, 80)
        Me.btnAddAssignRoles.Name = a.fn.GetValue(52)
        Me.btnAddAssignRoles.OverrideForeColor = False
        Me.btnAddAssignRoles.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAssignRoles.TabIndex = 6
        Me.btnAddAssignRoles.Text = a.fn.GetValue(18)
        '
        'btnRemAssignedRoles
        '
        Me.btnRemAssignedRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAssignedRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAssignedRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAssignedRoles.Location = New System.Drawing.Point(8, 8)
        Me.btnRemAssignedRoles.Name = a.fn.GetValue(53)
        Me.btnRemAssignedRoles.OverrideForeColor = False
        Me.btnRemAssignedRoles.Size = New System.Drawing.Size(64, 24)
        Me.btnRemAssignedRoles.TabIndex = 9
        Me.btnRemAssignedRoles.Text = a.fn.GetValue(24)
        '
        'btnRemAssignedRole
        '
        Me.btnRemAssignedRole.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAssignedRole.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAssignedRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAssignedRole.Location = New System.Drawing.Point(8, 32)
        Me.btnRemAssignedRole.Name = a.fn.GetValue(54)
        Me.btnRemAssignedRole.OverrideForeColor = False
        Me.btnRemAssignedRole.Size = New System.Drawing.Size(64, 23)
        Me.btnRemAssignedRole.TabIndex = 8
        Me.btnRemAssignedRole.Text = a.fn.GetValue(22)
        '
        'txtSelectRole
        '
        Me.txtSelectRole.BackColor = System.Drawing.Color.White
        Me.txtSelectRole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSelectRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtSelectRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSelectRole.Location = New System.Drawing.Point(40, 64)
        Me.txtSelectRole.Name = a.fn.GetValue(55)
        Me.txtSelectRole.Size = New System.Drawing.Size(48, 20)
        Me.txtSelectRole.TabIndex = 22
        Me.txtSelectRole.Text = a.fn.GetValue(8)
        '
        'lblSelectRole
        '
        Me.lblSelectRole.AutoSize = True
        Me.lblSelectRole.BackColor = System.Drawing.SystemColors.Control
        Me.lblSelectRole.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSelectRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblSelectRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelectRole.Location = New System.Drawing.Point(32, 48)
        Me.lblSelectRole.Name = a.fn.GetValue(56)
        Me.lblSelectRole.Size = New System.Drawing.Size(61, 16)
        Me.lblSelectRole.SkipBackColorOverride = False
        Me.lblSelectRole.SkipFontOverride = False
        Me.lblSelectRole.SkipForeColorOverride = False
        Me.lblSelectRole.TabIndex = 21
        Me.lblSelectRole.Text = a.fn.GetValue(6)
        '
        'lblUSBackOfficeId
        '
        Me.lblUSBackOfficeId.AutoSize = True
        Me.lblUSBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSBackOfficeId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSBackOfficeId.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSBackOfficeId.Location = New System.Drawing.Point(96, 48)
        Me.lblUSBackOfficeId.Name = a.fn.GetValue(57)
        Me.lblUSBackOfficeId.Size = New System.Drawing.Size(118, 16)
        Me.lblUSBackOfficeId.SkipBackColorOverride = False
        Me.lblUSBackOfficeId.SkipFontOverride = False
        Me.lblUSBackOfficeId.SkipForeColorOverride = False
        Me.lblUSBackOfficeId.TabIndex = 20
        Me.lblUSBackOfficeId.Text = a.fn.GetValue(58)
        '
        'btnGetRoles
        '
        Me.btnGetRoles.ChangeBackGroundImageAtRunTime = False
        Me.btnGetRoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetRoles.Location = New System.Drawing.Point(469, 100)
        Me.btnGetRoles.Name = a.fn.GetValue(59)
        Me.btnGetRoles.OverrideForeColor = False
        Me.btnGetRoles.Size = New System.Drawing.Size(48, 20)
        Me.btnGetRoles.TabIndex = 19
        Me.btnGetRoles.Text = a.fn.GetValue(37)
        '
        'txtUserRole
        '
        Me.txtUserRole.BackColor = System.Drawing.Color.White
        Me.txtUserRole.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtUserRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserRole.Location = New System.Drawing.Point(349, 100)
        Me.txtUserRole.Name = a.fn.GetValue(60)
        Me.txtUserRole.Size = New System.Drawing.Size(115, 20)
        Me.txtUserRole.TabIndex = 18
        Me.txtUserRole.Text = a.fn.GetValue(8)
        '
        'lblUserRole
        '
        Me.lblUserRole.AutoSize = True
        Me.lblUserRole.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserRole.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserRole.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblUserRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserRole.Location = New System.Drawing.Point(349, 84)
        Me.lblUserRole.Name = a.fn.GetValue(61)
        Me.lblUserRole.Size = New System.Drawing.Size(61, 16)
        Me.lblUserRole.SkipBackColorOverride = False
        Me.lblUserRole.SkipFontOverride = False
        Me.lblUserRole.SkipForeColorOverride = False
        Me.lblUserRole.TabIndex = 17
        Me.lblUserRole.Text = a.fn.GetValue(6)
        '
        'btnGetUserRoleDetails
        '
        Me.btnGetUserRoleDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnGetUserRoleDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetUserRoleDetails.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetUserRoleDetails.Location = New System.Drawing.Point(40, 100)
        Me.btnGetUserRoleDetails.Name = a.fn.GetValue(62)
        Me.btnGetUserRoleDetails.OverrideForeColor = False
        Me.btnGetUserRoleDetails.Size = New System.Drawing.Size(168, 20)
        Me.btnGetUserRoleDetails.TabIndex = 16
        Me.btnGetUserRoleDetails.Text = a.fn.GetValue(63)
        '
        'btnSearchUser
        '
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearchUser.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(185, 64)
        Me.btnSearchUser.Name = a.fn.GetValue(64)
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(23, 20)
        Me.btnSearchUser.TabIndex = 3
        Me.btnSearchUser.Text = a.fn.GetValue(65)
        '
        'txtUSBackOfficeId
        '
        Me.txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUSBackOfficeId.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSBackOfficeId.Location = New System.Drawing.Point(96, 64)
        Me.txtUSBackOfficeId.Name = a.fn.GetValue(66)
        Me.txtUSBackOfficeId.Size = New System.Drawing.Size(80, 20)
        Me.txtUSBackOfficeId.TabIndex = 0
        Me.txtUSBackOfficeId.Text = a.fn.GetValue(8)
        '
        'lstAssignedUserRoles
        '
        Me.lstAssignedUserRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstAssignedUserRoles.FullRowSelect = True
        Me.lstAssignedUserRoles.Location = New System.Drawing.Point(40, 137)
        Me.lstAssignedUserRoles.Name = a.fn.GetValue(67)
        Me.lstAssignedUserRoles.Size = New System.Drawing.Size(168, 265)
        Me.lstAssignedUserRoles.TabIndex = 10
        Me.lstAssignedUserRoles.View = System.Windows.Forms.View.Details
        '
        'lstUserRoles
        '
        Me.lstUserRoles.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstUserRoles.FullRowSelect = True
        Me.lstUserRoles.Location = New System.Drawing.Point(349, 137)
        Me.lstUserRoles.Name = a.fn.GetValue(68)
        Me.lstUserRoles.Size = New System.Drawing.Size(168, 265)
        Me.lstUserRoles.TabIndex = 5
        Me.lstUserRoles.View = System.Windows.Forms.View.Details
        '
        'tapUserActions
        '
        Me.tapUserActions.BackColor = System.Drawing.SystemColors.Control
        Me.tapUserActions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapUserActions.Controls.Add(Me.pnlUserActions)
        Me.tapUserActions.Controls.Add(Me.lblUserId)
        Me.tapUserActions.Controls.Add(Me.lstUserActions)
        Me.tapUserActions.Controls.Add(Me.btnGetUserActionDetails)
        Me.tapUserActions.Controls.Add(Me.btnUserSearch)
        Me.tapUserActions.Controls.Add(Me.txtUserBackOfficeId)
        Me.tapUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapUserActions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapUserActions.Location = New System.Drawing.Point(4, 25)
        Me.tapUserActions.MyText = a.fn.GetValue(69)
        Me.tapUserActions.Name = a.fn.GetValue(70)
        Me.tapUserActions.ShowCloseButton = False
        Me.tapUserActions.Size = New System.Drawing.Size(641, 444)
        Me.tapUserActions.TabIndex = 2
        Me.tapUserActions.Text = a.fn.GetValue(69)
        '
        'pnlUserActions
        '
        Me.pnlUserActions.Controls.Add(Me.lstAllowedUserActions)
        Me.pnlUserActions.Controls.Add(Me.lstDisAllowedUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnAddAllowUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnSaveUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnCancelUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnRemDisAllowUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnRemDisAllowUserAction)
        Me.pnlUserActions.Controls.Add(Me.btnAddDisAllowUserAction)
        Me.pnlUserActions.Controls.Add(Me.btnAddDisAllowUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnRemAllowUserActions)
        Me.pnlUserActions.Controls.Add(Me.btnRemAllowUserAction)
        Me.pnlUserActions.Controls.Add(Me.btnAddAllowUserAction)
        Me.pnlUserActions.Location = New System.Drawing.Point(216, 104)
        Me.pnlUserActions.Name = a.fn.GetValue(71)
        Me.pnlUserActions.Size = New System.Drawing.Size(408, 304)
        Me.pnlUserActions.TabIndex = 27
        '
        'lstAllowedUserActions
        '
        Me.lstAllowedUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstAllowedUserActions.FullRowSelect = True
        Me.lstAllowedUserActions.Location = New System.Drawing.Point(144, 8)
        Me.lstAllowedUserActions.Name = a.fn.GetValue(72)
        Me.lstAllowedUserActions.Size = New System.Drawing.Size(155, 138)
        Me.lstAllowedUserActions.TabIndex = 21
        Me.lstAllowedUserActions.View = System.Windows.Forms.View.Details
        '
        'lstDisAllowedUserActions
        '
        Me.lstDisAllowedUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstDisAllowedUserActions.FullRowSelect = True
        Me.lstDisAllowedUserActions.Location = New System.Drawing.Point(144, 168)
        Me.lstDisAllowedUserActions.Name = a.fn.GetValue(73)
        Me.lstDisAllowedUserActions.Size = New System.Drawing.Size(155, 138)
        Me.lstDisAllowedUserActions.TabIndex = 19
        Me.lstDisAllowedUserActions.View = System.Windows.Forms.View.Details
        '
        'btnAddAllowUserActions
        '
        Me.btnAddAllowUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAllowUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAllowUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAllowUserActions.Location = New System.Drawing.Point(40, 8)
        Me.btnAddAllowUserActions.Name = a.fn.GetValue(74)
        Me.btnAddAllowUserActions.OverrideForeColor = False
        Me.btnAddAllowUserActions.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAllowUserActions.TabIndex = 5
        Me.btnAddAllowUserActions.Text = a.fn.GetValue(24)
        '
        'btnSaveUserActions
        '
        Me.btnSaveUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveUserActions.Location = New System.Drawing.Point(328, 104)
        Me.btnSaveUserActions.Name = a.fn.GetValue(75)
        Me.btnSaveUserActions.OverrideForeColor = False
        Me.btnSaveUserActions.Size = New System.Drawing.Size(77, 23)
        Me.btnSaveUserActions.TabIndex = 15
        Me.btnSaveUserActions.Text = a.fn.GetValue(10)
        '
        'btnCancelUserActions
        '
        Me.btnCancelUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnCancelUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancelUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancelUserActions.Location = New System.Drawing.Point(328, 136)
        Me.btnCancelUserActions.Name = a.fn.GetValue(76)
        Me.btnCancelUserActions.OverrideForeColor = False
        Me.btnCancelUserActions.Size = New System.Drawing.Size(77, 23)
        Me.btnCancelUserActions.TabIndex = 16
        Me.btnCancelUserActions.Text = a.fn.GetValue(12)
        '
        'btnRemDisAllowUserActions
        '
        Me.btnRemDisAllowUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnRemDisAllowUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemDisAllowUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemDisAllowUserActions.Location = New System.Drawing.Point(40, 240)
        Me.btnRemDisAllowUserActions.Name = a.fn.GetValue(77)
        Me.btnRemDisAllowUserActions.OverrideForeColor = False
        Me.btnRemDisAllowUserActions.Size = New System.Drawing.Size(64, 24)
        Me.btnRemDisAllowUserActions.TabIndex = 12
        Me.btnRemDisAllowUserActions.Text = a.fn.GetValue(18)
        '
        'btnRemDisAllowUserAction
        '
        Me.btnRemDisAllowUserAction.ChangeBackGroundImageAtRunTime = False
        Me.btnRemDisAllowUserAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemDisAllowUserAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemDisAllowUserAction.Location = New System.Drawing.Point(40, 216)
        Me.btnRemDisAllowUserAction.Name = a.fn.GetValue(78)
        Me.btnRemDisAllowUserAction.OverrideForeColor = False
        Me.btnRemDisAllowUserAction.Size = New System.Drawing.Size(64, 23)
        Me.btnRemDisAllowUserAction.TabIndex = 11
        Me.btnRemDisAllowUserAction.Text = a.fn.GetValue(20)
        '
        'btnAddDisAllowUserAction
        '
        Me.btnAddDisAllowUserAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAddDisAllowUserAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddDisAllowUserAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddDisAllowUserAction.Location = New System.Drawing.Point(40, 192)
        Me.btnAddDisAllowUserAction.Name = a.fn.GetValue(79)
        Me.btnAddDisAllowUserAction.OverrideForeColor = False
        Me.btnAddDisAllowUserAction.Size = New System.Drawing.Size(64, 23)
        Me.btnAddDisAllowUserAction.TabIndex = 10
        Me.btnAddDisAllowUserAction.Text = a.fn.GetValue(22)
        '
        'btnAddDisAllowUserActions
        '
        Me.btnAddDisAllowUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnAddDisAllowUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddDisAllowUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddDisAllowUserActions.Location = New System.Drawing.Point(40, 168)
        Me.btnAddDisAllowUserActions.Name = a.fn.GetValue(80)
        Me.btnAddDisAllowUserActions.OverrideForeColor = False
        Me.btnAddDisAllowUserActions.Size = New System.Drawing.Size(64, 23)
        Me.btnAddDisAllowUserActions.TabIndex = 9
        Me.btnAddDisAllowUserActions.Text = a.fn.GetValue(24)
        '
        'btnRemAllowUserActions
        '
        Me.btnRemAllowUserActions.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAllowUserActions.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAllowUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAllowUserActions.Location = New System.Drawing.Point(40, 80)
        Me.btnRemAllowUserActions.Name = a.fn.GetValue(81)
        Me.btnRemAllowUserActions.OverrideForeColor = False
        Me.btnRemAllowUserActions.Size = New System.Drawing.Size(64, 24)
        Me.btnRemAllowUserActions.TabIndex = 8
        Me.btnRemAllowUserActions.Text = a.fn.GetValue(18)
        '
        'btnRemAllowUserAction
        '
        Me.btnRemAllowUserAction.ChangeBackGroundImageAtRunTime = False
        Me.btnRemAllowUserAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemAllowUserAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemAllowUserAction.Location = New System.Drawing.Point(40, 56)
        Me.btnRemAllowUserAction.Name = a.fn.GetValue(82)
        Me.btnRemAllowUserAction.OverrideForeColor = False
        Me.btnRemAllowUserAction.Size = New System.Drawing.Size(64, 23)
        Me.btnRemAllowUserAction.TabIndex = 7
        Me.btnRemAllowUserAction.Text = a.fn.GetValue(20)
        '
        'btnAddAllowUserAction
        '
        Me.btnAddAllowUserAction.ChangeBackGroundImageAtRunTime = False
        Me.btnAddAllowUserAction.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddAllowUserAction.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAddAllowUserAction.Location = New System.Drawing.Point(40, 32)
        Me.btnAddAllowUserAction.Name = a.fn.GetValue(83)
        Me.btnAddAllowUserAction.OverrideForeColor = False
        Me.btnAddAllowUserAction.Size = New System.Drawing.Size(64, 23)
        Me.btnAddAllowUserAction.TabIndex = 6
        Me.btnAddAllowUserAction.Text = a.fn.GetValue(22)
        '
        'lblUserId
        '
        Me.lblUserId.AutoSize = True
        Me.lblUserId.BackColor = System.Drawing.SystemColors.Control
        Me.lblUserId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUserId.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.lblUserId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserId.Location = New System.Drawing.Point(24, 28)
        Me.lblUserId.Name = a.fn.GetValue(84)
        Me.lblUserId.Size = New System.Drawing.Size(118, 16)
        Me.lblUserId.SkipBackColorOverride = False
        Me.lblUserId.SkipFontOverride = False
        Me.lblUserId.SkipForeColorOverride = False
        Me.lblUserId.TabIndex = 25
        Me.lblUserId.Text = a.fn.GetValue(85)
        '
        'lstUserActions
        '
        Me.lstUserActions.Font = New System.Drawing.Font(a.fn.GetValue(0), 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lstUserActions.FullRowSelect = True
        Me.lstUserActions.Location = New System.Drawing.Point(8, 105)
        Me.lstUserActions.Name = a.fn.GetValue(86)
        Me.lstUserActions.Size = New System.Drawing.Size(200, 319)
        Me.lstUserActions.TabIndex = 4
        Me.lstUserActions.View = System.Windows.Forms.View.Details
        '
        'btnGetUserActionDetails
        '
        Me.btnGetUserActionDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnGetUserActionDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetUserActionDetails.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetUserActionDetails.Location = New System.Drawing.Point(8, 72)
        Me.btnGetUserActionDetails.Name = a.fn.GetValue(87)
        Me.btnGetUserActionDetails.OverrideForeColor = False
        Me.btnGetUserActionDetails.Size = New System.Drawing.Size(168, 20)
        Me.btnGetUserActionDetails.TabIndex = 3
        Me.btnGetUserActionDetails.Text = a.fn.GetValue(88)
        '
        'btnUserSearch
        '
        Me.btnUserSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnUserSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUserSearch.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUserSearch.Location = New System.Drawing.Point(180, 45)
        Me.btnUserSearch.Name = a.fn.GetValue(89)
        Me.btnUserSearch.OverrideForeColor = False
        Me.btnUserSearch.Size = New System.Drawing.Size(23, 20)
        Me.btnUserSearch.TabIndex = 2
        Me.btnUserSearch.Text = a.fn.GetValue(65)
        '
        'txtUserBackOfficeId
        '
        Me.txtUserBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtUserBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserBackOfficeId.Font = New System.Drawing.Font(a.fn.GetValue(0), 8.25!)
        Me.txtUserBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUserBackOfficeId.Location = New System.Drawing.Point(8, 45)
        Me.txtUserBackOfficeId.Name = a.fn.GetValue(90)
        Me.txtUserBackOfficeId.Size = New System.Drawing.Size(168, 20)
        Me.txtUserBackOfficeId.TabIndex = 1
        Me.txtUserBackOfficeId.Text = a.fn.GetValue(8)
        '
        'frmUserRoles
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 496)
        Me.Controls.Add(Me.tabUserRolesActions)
        Me.MyText = a.fn.GetValue(91)
        Me.Name = a.fn.GetValue(92)
        Me.Text = a.fn.GetValue(91)
        Me.Controls.SetChildIndex(Me.tabUserRolesActions, 0)
        Me.tabUserRolesActions.ResumeLayout(False)
        Me.TapRoles.ResumeLayout(False)
        Me.pnlActionGrantList.ResumeLayout(False)
        Me.pnlRoles.ResumeLayout(False)
        Me.tapUserRoles.ResumeLayout(False)
        Me.pnlSaveCancel.ResumeLayout(False)
        Me.pnlAddRemove.ResumeLayout(False)
        Me.tapUserActions.ResumeLayout(False)
        Me.pnlUserActions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
