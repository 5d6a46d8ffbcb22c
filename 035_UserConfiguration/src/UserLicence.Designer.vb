Imports Constants
Imports Constants.General

Partial Public Class UserLicence
    Inherits GUI.cmpUserControl

    Friend WithEvents chklstUserLicence As MyCheckedListBox
    Friend WithEvents btnSelectAll As GUI.cmpButton
    Friend WithEvents btnDeselectAll As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents pnlUserSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlControl As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel

    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Me.txtBackOfficeId = New GUI.cmpTextbox(components)
        Me.lblUSID = New GUI.cmpLabel(components)
        Me.chklstUserLicence = New MyCheckedListBox
        Me.btnSelectAll = New GUI.cmpButton(components)
        Me.btnDeselectAll = New GUI.cmpButton(components)
        Me.btnSave = New GUI.cmpButton(components)
        Me.btnSearchUser = New GUI.cmpButton(components)
        Me.pnlUserSearch = New System.Windows.Forms.Panel
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlUserSearch.SuspendLayout()
        Me.pnlControl.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtBackOfficeId
        '
        Me.txtBackOfficeId.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBackOfficeId.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!)
        Me.txtBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeId.Location = New System.Drawing.Point(85, 8)
        Me.txtBackOfficeId.Name = "txtBackOfficeId"
        Me.txtBackOfficeId.Size = New System.Drawing.Size(176, 20)
        Me.txtBackOfficeId.TabIndex = 56
        Me.txtBackOfficeId.Text = MY_EMPTY_STRING
        '
        'lblUSID
        '
        Me.lblUSID.AutoSize = True
        Me.lblUSID.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSID.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!)
        Me.lblUSID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSID.Location = New System.Drawing.Point(9, 8)
        Me.lblUSID.Name = "lblUSID"
        Me.lblUSID.Size = New System.Drawing.Size(69, 16)
        Me.lblUSID.SkipBackColorOverride = False
        Me.lblUSID.SkipFontOverride = False
        Me.lblUSID.SkipForeColorOverride = False
        Me.lblUSID.TabIndex = 58
        Me.lblUSID.Text = "BackOffice ID :"
        '
        'chklstUserLicence
        '
        Me.chklstUserLicence.CheckOnClick = True
        Me.chklstUserLicence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstUserLicence.Location = New System.Drawing.Point(0, 0)
        Me.chklstUserLicence.Name = "chklstUserLicence"
        Me.chklstUserLicence.Size = New System.Drawing.Size(192, 199)
        Me.chklstUserLicence.TabIndex = 59
        '
        'btnSelectAll
        '
        Me.btnSelectAll.ChangeBackGroundImageAtRunTime = False
        Me.btnSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectAll.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSelectAll.Location = New System.Drawing.Point(205, 16)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.OverrideForeColor = False
        Me.btnSelectAll.Size = New System.Drawing.Size(77, 23)
        Me.btnSelectAll.TabIndex = 60
        Me.btnSelectAll.Text = "Select All"
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.ChangeBackGroundImageAtRunTime = False
        Me.btnDeselectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeselectAll.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDeselectAll.Location = New System.Drawing.Point(205, 48)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.OverrideForeColor = False
        Me.btnDeselectAll.Size = New System.Drawing.Size(77, 23)
        Me.btnDeselectAll.TabIndex = 61
        Me.btnDeselectAll.Text = "Deselect All"
        '
        'btnSave
        '
        Me.btnSave.ChangeBackGroundImageAtRunTime = False
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSave.Location = New System.Drawing.Point(205, 168)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.OverrideForeColor = False
        Me.btnSave.Size = New System.Drawing.Size(77, 23)
        Me.btnSave.TabIndex = 62
        Me.btnSave.Text = "Save"
        '
        'btnSearch
        '
        Me.btnSearchUser.ChangeBackGroundImageAtRunTime = False
        Me.btnSearchUser.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchUser.Font = New System.Drawing.Font(FONT_TAHOAMA, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearchUser.Location = New System.Drawing.Point(266, 8)
        Me.btnSearchUser.Name = "btnSearch"
        Me.btnSearchUser.OverrideForeColor = False
        Me.btnSearchUser.Size = New System.Drawing.Size(16, 20)
        Me.btnSearchUser.TabIndex = 63
        Me.btnSearchUser.Text = "..."
        '
        'pnlUserSearch
        '
        Me.pnlUserSearch.Controls.Add(Me.btnSearchUser)
        Me.pnlUserSearch.Controls.Add(Me.txtBackOfficeId)
        Me.pnlUserSearch.Controls.Add(Me.lblUSID)
        Me.pnlUserSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlUserSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlUserSearch.Name = "pnlUserSearch"
        Me.pnlUserSearch.Size = New System.Drawing.Size(290, 32)
        Me.pnlUserSearch.TabIndex = 64
        '
        'pnlControl
        '
        Me.pnlControl.Controls.Add(Me.chklstUserLicence)
        Me.pnlControl.Location = New System.Drawing.Point(5, 0)
        Me.pnlControl.Name = "pnlControl"
        Me.pnlControl.Size = New System.Drawing.Size(192, 200)
        Me.pnlControl.TabIndex = 65
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.btnSave)
        Me.pnlMain.Controls.Add(Me.pnlControl)
        Me.pnlMain.Controls.Add(Me.btnSelectAll)
        Me.pnlMain.Controls.Add(Me.btnDeselectAll)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 32)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(290, 200)
        Me.pnlMain.TabIndex = 66
        '
        'UserLicence
        '
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.pnlUserSearch)
        Me.Name = "UserLicence"
        Me.Size = New System.Drawing.Size(290, 232)
        Me.pnlUserSearch.ResumeLayout(False)
        Me.pnlControl.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
