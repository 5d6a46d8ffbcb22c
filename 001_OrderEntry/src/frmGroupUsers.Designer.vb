Partial Class frmGroupUsers
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtUser As GUI.cmpTextbox
    Friend WithEvents btnUserFind As GUI.cmpButton
    Friend WithEvents btnSubUsersFind As GUI.cmpButton
    Friend WithEvents txtSubUser As GUI.cmpTextbox
    Friend WithEvents lstUsers As System.Windows.Forms.ListBox
    Friend WithEvents lstSubUsers As System.Windows.Forms.ListBox
    Friend WithEvents btnBack As GUI.cmpButton
    Friend WithEvents btnRemove As GUI.cmpButton
    Friend WithEvents btnRemoveUser As GUI.cmpButton
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents lstRemoveSubUsers As System.Windows.Forms.ListBox
    Friend WithEvents lstrAddUser As System.Windows.Forms.ListBox
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents GroupBox2 As GUI.cmpGroupBox
    Friend WithEvents rbSubUserBackOfficeID As GUI.cmpRadioButton
    Friend WithEvents rbSubUserLoginID As GUI.cmpRadioButton
    Friend WithEvents rbSubUserFirstName As GUI.cmpRadioButton
    Friend WithEvents rbSubUserOwnerId As GUI.cmpRadioButton
    Friend WithEvents GroupBox3 As GUI.cmpGroupBox
    Friend WithEvents rbUserOwnerId As GUI.cmpRadioButton
    Friend WithEvents rbUserFirstName As GUI.cmpRadioButton
    Friend WithEvents rbUserBackOfficeId As GUI.cmpRadioButton
    Friend WithEvents rbUserLoginID As GUI.cmpRadioButton
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents GroupBox4 As GUI.cmpGroupBox
    Friend WithEvents GroupBox5 As GUI.cmpGroupBox
    Friend WithEvents btnGroupFind As GUI.cmpButton
    Friend WithEvents txtGroup As GUI.cmpTextbox
    Friend WithEvents lstGroups As System.Windows.Forms.ListBox
    Friend WithEvents btnSaveNewGroup As GUI.cmpButton
    Friend WithEvents grpSearchOrCreate As GUI.cmpGroupBox
    Friend WithEvents radSearchGroups As GUI.cmpRadioButton
    Friend WithEvents radCreateGroups As GUI.cmpRadioButton

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.txtUser = New GUI.cmpTextbox(Me.components)
        Me.btnUserFind = New GUI.cmpButton(Me.components)
        Me.btnBack = New GUI.cmpButton(Me.components)
        Me.btnRemove = New GUI.cmpButton(Me.components)
        Me.btnRemoveUser = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnSave = New GUI.cmpButton(Me.components)
        Me.btnGroupFind = New GUI.cmpButton(Me.components)
        Me.txtGroup = New GUI.cmpTextbox(Me.components)
        Me.btnSubUsersFind = New GUI.cmpButton(Me.components)
        Me.txtSubUser = New GUI.cmpTextbox(Me.components)
        Me.lstGroups = New System.Windows.Forms.ListBox
        Me.lstSubUsers = New System.Windows.Forms.ListBox
        Me.lstUsers = New System.Windows.Forms.ListBox
        Me.lstRemoveSubUsers = New System.Windows.Forms.ListBox
        Me.lstrAddUser = New System.Windows.Forms.ListBox
        Me.GroupBox2 = New GUI.cmpGroupBox(Me.components)
        Me.rbSubUserOwnerId = New GUI.cmpRadioButton(Me.components)
        Me.rbSubUserFirstName = New GUI.cmpRadioButton(Me.components)
        Me.rbSubUserBackOfficeID = New GUI.cmpRadioButton(Me.components)
        Me.rbSubUserLoginID = New GUI.cmpRadioButton(Me.components)
        Me.GroupBox3 = New GUI.cmpGroupBox(Me.components)
        Me.rbUserOwnerId = New GUI.cmpRadioButton(Me.components)
        Me.rbUserFirstName = New GUI.cmpRadioButton(Me.components)
        Me.rbUserBackOfficeId = New GUI.cmpRadioButton(Me.components)
        Me.rbUserLoginID = New GUI.cmpRadioButton(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.GroupBox4 = New GUI.cmpGroupBox(Me.components)
        Me.GroupBox5 = New GUI.cmpGroupBox(Me.components)
        Me.btnSaveNewGroup = New GUI.cmpButton(Me.components)
        Me.grpSearchOrCreate = New GUI.cmpGroupBox(Me.components)
        Me.radCreateGroups = New GUI.cmpRadioButton(Me.components)
        Me.radSearchGroups = New GUI.cmpRadioButton(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpSearchOrCreate.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtUser
        '
        Me.txtUser.BackColor = System.Drawing.Color.White
        Me.txtUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUser.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUser.Location = New System.Drawing.Point(6, 18)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(85, 20)
        Me.txtUser.TabIndex = 8
        Me.txtUser.Text = Constants.General.EMPTY
        '
        'btnUserFind
        '
        Me.btnUserFind.ChangeBackGroundImageAtRunTime = False
        Me.btnUserFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUserFind.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnUserFind.Location = New System.Drawing.Point(92, 15)
        Me.btnUserFind.Name = "btnUserFind"
        Me.btnUserFind.OverrideForeColor = False
        Me.btnUserFind.Size = New System.Drawing.Size(91, 24)
        Me.btnUserFind.TabIndex = 11
        Me.btnUserFind.Text = "Search"
        '
        'btnBack
        '
        Me.btnBack.ChangeBackGroundImageAtRunTime = False
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBack.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnBack.Location = New System.Drawing.Point(400, 121)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.OverrideForeColor = False
        Me.btnBack.Size = New System.Drawing.Size(64, 24)
        Me.btnBack.TabIndex = 13
        Me.btnBack.Text = "Find"
        '
        'btnRemove
        '
        Me.btnRemove.ChangeBackGroundImageAtRunTime = False
        Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemove.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemove.Location = New System.Drawing.Point(400, 93)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.OverrideForeColor = False
        Me.btnRemove.Size = New System.Drawing.Size(64, 24)
        Me.btnRemove.TabIndex = 12
        Me.btnRemove.Text = "<<"
        '
        'btnRemoveUser
        '
        Me.btnRemoveUser.ChangeBackGroundImageAtRunTime = False
        Me.btnRemoveUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRemoveUser.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRemoveUser.Location = New System.Drawing.Point(654, 314)
        Me.btnRemoveUser.Name = "btnRemoveUser"
        Me.btnRemoveUser.OverrideForeColor = False
        Me.btnRemoveUser.Size = New System.Drawing.Size(64, 24)
        Me.btnRemoveUser.TabIndex = 15
        Me.btnRemoveUser.Text = "<<"
        '
        'btnAdd
        '
        Me.btnAdd.ChangeBackGroundImageAtRunTime = False
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(654, 285)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.OverrideForeColor = False
        Me.btnAdd.Size = New System.Drawing.Size(64, 24)
        Me.btnAdd.TabIndex = 14
        Me.btnAdd.Text = ">>"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(488, 363)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(64, 24)
        Me.btnSave.TabIndex = 16
        Me.btnSave.Text = "Save"
        '
        'btnGroupFind
        '
        Me.btnGroupFind.ChangeBackGroundImageAtRunTime = False
        Me.btnGroupFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGroupFind.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGroupFind.Location = New System.Drawing.Point(94, 15)
        Me.btnGroupFind.Name = "btnGroupFind"
        Me.btnGroupFind.OverrideForeColor = False
        Me.btnGroupFind.Size = New System.Drawing.Size(88, 24)
        Me.btnGroupFind.TabIndex = 2
        Me.btnGroupFind.Text = "Search Groups"
        '
        'txtGroup
        '
        Me.txtGroup.BackColor = System.Drawing.Color.White
        Me.txtGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGroup.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtGroup.Location = New System.Drawing.Point(8, 18)
        Me.txtGroup.Name = "txtGroup"
        Me.txtGroup.Size = New System.Drawing.Size(85, 20)
        Me.txtGroup.TabIndex = 0
        Me.txtGroup.Text = Constants.General.EMPTY
        '
        'btnSubUsersFind
        '
        Me.btnSubUsersFind.ChangeBackGroundImageAtRunTime = False
        Me.btnSubUsersFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubUsersFind.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSubUsersFind.Location = New System.Drawing.Point(93, 15)
        Me.btnSubUsersFind.Name = "btnSubUsersFind"
        Me.btnSubUsersFind.OverrideForeColor = False
        Me.btnSubUsersFind.Size = New System.Drawing.Size(111, 24)
        Me.btnSubUsersFind.TabIndex = 7
        Me.btnSubUsersFind.Text = "Create Groups"
        '
        'txtSubUser
        '
        Me.txtSubUser.BackColor = System.Drawing.Color.White
        Me.txtSubUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubUser.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtSubUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSubUser.Location = New System.Drawing.Point(6, 16)
        Me.txtSubUser.Name = "txtSubUser"
        Me.txtSubUser.Size = New System.Drawing.Size(85, 20)
        Me.txtSubUser.TabIndex = 4
        Me.txtSubUser.Text = Constants.General.EMPTY
        '
        'lstGroups
        '
        Me.lstGroups.Location = New System.Drawing.Point(8, 88)
        Me.lstGroups.Name = "lstGroups"
        Me.lstGroups.Size = New System.Drawing.Size(164, 228)
        Me.lstGroups.TabIndex = 3
        '
        'lstSubUsers
        '
        Me.lstSubUsers.Location = New System.Drawing.Point(8, 88)
        Me.lstSubUsers.Name = "lstSubUsers"
        Me.lstSubUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSubUsers.Size = New System.Drawing.Size(192, 228)
        Me.lstSubUsers.TabIndex = 6
        '
        'lstUsers
        '
        Me.lstUsers.Location = New System.Drawing.Point(4, 88)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstUsers.Size = New System.Drawing.Size(176, 228)
        Me.lstUsers.TabIndex = 10
        '
        'lstRemoveSubUsers
        '
        Me.lstRemoveSubUsers.Location = New System.Drawing.Point(6, 16)
        Me.lstRemoveSubUsers.Name = "lstRemoveSubUsers"
        Me.lstRemoveSubUsers.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstRemoveSubUsers.Size = New System.Drawing.Size(168, 130)
        Me.lstRemoveSubUsers.TabIndex = 18
        '
        'lstrAddUser
        '
        Me.lstrAddUser.Location = New System.Drawing.Point(6, 16)
        Me.lstrAddUser.Name = "lstrAddUser"
        Me.lstrAddUser.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstrAddUser.Size = New System.Drawing.Size(168, 144)
        Me.lstrAddUser.TabIndex = 19
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.rbSubUserOwnerId)
        Me.GroupBox2.Controls.Add(Me.rbSubUserFirstName)
        Me.GroupBox2.Controls.Add(Me.rbSubUserLoginID)
        Me.GroupBox2.Controls.Add(Me.btnSubUsersFind)
        Me.GroupBox2.Controls.Add(Me.txtSubUser)
        Me.GroupBox2.Controls.Add(Me.rbSubUserBackOfficeID)
        Me.GroupBox2.Controls.Add(Me.lstSubUsers)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(189, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(208, 336)
        Me.GroupBox2.SkipBackColorOverride = False
        Me.GroupBox2.SkipFontOverride = True
        Me.GroupBox2.SkipForeColorOverride = False
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sub User Name"
        '
        'rbSubUserOwnerId
        '
        Me.rbSubUserOwnerId.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserOwnerId.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbSubUserOwnerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserOwnerId.Location = New System.Drawing.Point(95, 62)
        Me.rbSubUserOwnerId.Name = "rbSubUserOwnerId"
        Me.rbSubUserOwnerId.Size = New System.Drawing.Size(80, 16)
        Me.rbSubUserOwnerId.SkipBackColorOverride = False
        Me.rbSubUserOwnerId.SkipFontOverride = True
        Me.rbSubUserOwnerId.SkipForeColorOverride = False
        Me.rbSubUserOwnerId.TabIndex = 3
        Me.rbSubUserOwnerId.Text = "Owner Id"
        '
        'rbSubUserFirstName
        '
        Me.rbSubUserFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserFirstName.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbSubUserFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserFirstName.Location = New System.Drawing.Point(5, 41)
        Me.rbSubUserFirstName.Name = "rbSubUserFirstName"
        Me.rbSubUserFirstName.Size = New System.Drawing.Size(86, 16)
        Me.rbSubUserFirstName.SkipBackColorOverride = False
        Me.rbSubUserFirstName.SkipFontOverride = True
        Me.rbSubUserFirstName.SkipForeColorOverride = False
        Me.rbSubUserFirstName.TabIndex = 2
        Me.rbSubUserFirstName.Text = "First Name"
        '
        'rbSubUserBackOfficeID
        '
        Me.rbSubUserBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserBackOfficeID.Checked = True
        Me.rbSubUserBackOfficeID.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbSubUserBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserBackOfficeID.Location = New System.Drawing.Point(94, 41)
        Me.rbSubUserBackOfficeID.Name = "rbSubUserBackOfficeID"
        Me.rbSubUserBackOfficeID.Size = New System.Drawing.Size(110, 16)
        Me.rbSubUserBackOfficeID.SkipBackColorOverride = False
        Me.rbSubUserBackOfficeID.SkipFontOverride = True
        Me.rbSubUserBackOfficeID.SkipForeColorOverride = False
        Me.rbSubUserBackOfficeID.TabIndex = 1
        Me.rbSubUserBackOfficeID.TabStop = True
        Me.rbSubUserBackOfficeID.Text = "BackOffice Id"
        '
        'rbSubUserLoginID
        '
        Me.rbSubUserLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.rbSubUserLoginID.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbSubUserLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSubUserLoginID.Location = New System.Drawing.Point(5, 62)
        Me.rbSubUserLoginID.Name = "rbSubUserLoginID"
        Me.rbSubUserLoginID.Size = New System.Drawing.Size(80, 16)
        Me.rbSubUserLoginID.SkipBackColorOverride = False
        Me.rbSubUserLoginID.SkipFontOverride = True
        Me.rbSubUserLoginID.SkipForeColorOverride = False
        Me.rbSubUserLoginID.TabIndex = 0
        Me.rbSubUserLoginID.Text = "Login Id"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.Controls.Add(Me.rbUserOwnerId)
        Me.GroupBox3.Controls.Add(Me.rbUserFirstName)
        Me.GroupBox3.Controls.Add(Me.rbUserBackOfficeId)
        Me.GroupBox3.Controls.Add(Me.rbUserLoginID)
        Me.GroupBox3.Controls.Add(Me.txtUser)
        Me.GroupBox3.Controls.Add(Me.btnUserFind)
        Me.GroupBox3.Controls.Add(Me.lstUsers)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(720, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 336)
        Me.GroupBox3.SkipBackColorOverride = False
        Me.GroupBox3.SkipFontOverride = True
        Me.GroupBox3.SkipForeColorOverride = False
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Add Users"
        '
        'rbUserOwnerId
        '
        Me.rbUserOwnerId.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserOwnerId.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbUserOwnerId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserOwnerId.Location = New System.Drawing.Point(91, 63)
        Me.rbUserOwnerId.Name = "rbUserOwnerId"
        Me.rbUserOwnerId.Size = New System.Drawing.Size(89, 16)
        Me.rbUserOwnerId.SkipBackColorOverride = False
        Me.rbUserOwnerId.SkipFontOverride = True
        Me.rbUserOwnerId.SkipForeColorOverride = False
        Me.rbUserOwnerId.TabIndex = 3
        Me.rbUserOwnerId.Text = "Owner Id"
        '
        'rbUserFirstName
        '
        Me.rbUserFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserFirstName.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbUserFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserFirstName.Location = New System.Drawing.Point(5, 63)
        Me.rbUserFirstName.Name = "rbUserFirstName"
        Me.rbUserFirstName.Size = New System.Drawing.Size(86, 16)
        Me.rbUserFirstName.SkipBackColorOverride = False
        Me.rbUserFirstName.SkipFontOverride = True
        Me.rbUserFirstName.SkipForeColorOverride = False
        Me.rbUserFirstName.TabIndex = 2
        Me.rbUserFirstName.Text = "First Name"
        '
        'rbUserBackOfficeId
        '
        Me.rbUserBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserBackOfficeId.Checked = True
        Me.rbUserBackOfficeId.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbUserBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserBackOfficeId.Location = New System.Drawing.Point(91, 42)
        Me.rbUserBackOfficeId.Name = "rbUserBackOfficeId"
        Me.rbUserBackOfficeId.Size = New System.Drawing.Size(98, 16)
        Me.rbUserBackOfficeId.SkipBackColorOverride = False
        Me.rbUserBackOfficeId.SkipFontOverride = True
        Me.rbUserBackOfficeId.SkipForeColorOverride = False
        Me.rbUserBackOfficeId.TabIndex = 1
        Me.rbUserBackOfficeId.TabStop = True
        Me.rbUserBackOfficeId.Text = "BackOffice Id"
        '
        'rbUserLoginID
        '
        Me.rbUserLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.rbUserLoginID.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.rbUserLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbUserLoginID.Location = New System.Drawing.Point(5, 42)
        Me.rbUserLoginID.Name = "rbUserLoginID"
        Me.rbUserLoginID.Size = New System.Drawing.Size(75, 16)
        Me.rbUserLoginID.SkipBackColorOverride = False
        Me.rbUserLoginID.SkipFontOverride = True
        Me.rbUserLoginID.SkipForeColorOverride = False
        Me.rbUserLoginID.TabIndex = 0
        Me.rbUserLoginID.Text = "Login Id"
        '
        'btnClose
        '
        Me.btnClose.ChangeBackGroundImageAtRunTime = False
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(560, 363)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.OverrideForeColor = False
        Me.btnClose.Size = New System.Drawing.Size(64, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Remove"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lstRemoveSubUsers)
        Me.GroupBox4.Location = New System.Drawing.Point(470, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(180, 160)
        Me.GroupBox4.SkipBackColorOverride = False
        Me.GroupBox4.SkipFontOverride = True
        Me.GroupBox4.SkipForeColorOverride = False
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Remove Users"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.lstrAddUser)
        Me.GroupBox5.Location = New System.Drawing.Point(470, 176)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(180, 168)
        Me.GroupBox5.SkipBackColorOverride = False
        Me.GroupBox5.SkipFontOverride = True
        Me.GroupBox5.SkipForeColorOverride = False
        Me.GroupBox5.TabIndex = 21
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Available Users"
        '
        'btnSaveNewGroup
        '
        Me.btnSaveNewGroup.ChangeBackGroundImageAtRunTime = False
        Me.btnSaveNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSaveNewGroup.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSaveNewGroup.Location = New System.Drawing.Point(100, 16)
        Me.btnSaveNewGroup.Name = "btnSaveNewGroup"
        Me.btnSaveNewGroup.OverrideForeColor = False
        Me.btnSaveNewGroup.Size = New System.Drawing.Size(72, 18)
        Me.btnSaveNewGroup.TabIndex = 22
        Me.btnSaveNewGroup.Text = "Save"
        '
        'grpSearchOrCreate
        '
        Me.grpSearchOrCreate.Controls.Add(Me.radCreateGroups)
        Me.grpSearchOrCreate.Controls.Add(Me.radSearchGroups)
        Me.grpSearchOrCreate.Controls.Add(Me.lstGroups)
        Me.grpSearchOrCreate.Controls.Add(Me.txtGroup)
        Me.grpSearchOrCreate.Controls.Add(Me.btnGroupFind)
        Me.grpSearchOrCreate.Controls.Add(Me.btnSaveNewGroup)
        Me.grpSearchOrCreate.Location = New System.Drawing.Point(2, 8)
        Me.grpSearchOrCreate.Name = "grpSearchOrCreate"
        Me.grpSearchOrCreate.Size = New System.Drawing.Size(184, 336)
        Me.grpSearchOrCreate.SkipBackColorOverride = False
        Me.grpSearchOrCreate.SkipFontOverride = True
        Me.grpSearchOrCreate.SkipForeColorOverride = False
        Me.grpSearchOrCreate.TabIndex = 23
        Me.grpSearchOrCreate.TabStop = False
        Me.grpSearchOrCreate.Text = "Search or Create Group"
        '
        'radCreateGroups
        '
        Me.radCreateGroups.Location = New System.Drawing.Point(8, 61)
        Me.radCreateGroups.Name = "radCreateGroups"
        Me.radCreateGroups.Size = New System.Drawing.Size(164, 24)
        Me.radCreateGroups.SkipBackColorOverride = False
        Me.radCreateGroups.SkipFontOverride = True
        Me.radCreateGroups.SkipForeColorOverride = False
        Me.radCreateGroups.TabIndex = 1
        Me.radCreateGroups.Text = "Search for existing group"
        '
        'radSearchGroups
        '
        Me.radSearchGroups.Checked = True
        Me.radSearchGroups.Location = New System.Drawing.Point(8, 40)
        Me.radSearchGroups.Name = "radSearchGroups"
        Me.radSearchGroups.Size = New System.Drawing.Size(120, 24)
        Me.radSearchGroups.SkipBackColorOverride = False
        Me.radSearchGroups.SkipFontOverride = True
        Me.radSearchGroups.SkipForeColorOverride = False
        Me.radSearchGroups.TabIndex = 0
        Me.radSearchGroups.TabStop = True
        Me.radSearchGroups.Text = "Create new group"
        '
        'frmGroupUsers
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(912, 412)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.grpSearchOrCreate)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRemoveUser)
        Me.Controls.Add(Me.btnAdd)
        Me.MaximizeBox = False
        Me.MyText = "Create or Modify Groups"
        Me.Name = "frmGroupUsers"
        Me.Text = "Create or Modify Groups"
        Me.Controls.SetChildIndex(Me.btnAdd, 0)
        Me.Controls.SetChildIndex(Me.btnRemoveUser, 0)
        Me.Controls.SetChildIndex(Me.btnSave, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.GroupBox3, 0)
        Me.Controls.SetChildIndex(Me.btnClose, 0)
        Me.Controls.SetChildIndex(Me.GroupBox4, 0)
        Me.Controls.SetChildIndex(Me.GroupBox5, 0)
        Me.Controls.SetChildIndex(Me.grpSearchOrCreate, 0)
        Me.Controls.SetChildIndex(Me.btnRemove, 0)
        Me.Controls.SetChildIndex(Me.btnBack, 0)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.grpSearchOrCreate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
