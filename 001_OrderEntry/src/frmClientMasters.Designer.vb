Partial Public Class frmClientMasters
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblLoginid As GUI.cmpLabel
    Friend WithEvents lblBackOfficeID As GUI.cmpLabel
    Friend WithEvents lblFirstName As GUI.cmpLabel
    Friend WithEvents lblLastName As GUI.cmpLabel
    Friend WithEvents txtLoginID As GUI.AutoCompleteTextBox
    Friend WithEvents txtBackOfficeID As GUI.AutoCompleteTextBox
    Friend WithEvents txtFirstName As GUI.AutoCompleteTextBox
    Friend WithEvents txtLastName As GUI.AutoCompleteTextBox
    Friend WithEvents btnSearch As GUI.cmpButton
    Friend WithEvents btnListAll As GUI.cmpButton
    Friend WithEvents pnlClientDetails As GUI.cmpPanel
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents btnCloseForm As GUI.cmpButton
    Friend WithEvents btnClearBoxes As GUI.cmpButton
    Friend WithEvents lblStatus As GUI.cmpLabel
    Friend WithEvents lblUSType As GUI.cmpLabel
    Friend WithEvents txtUSstatus As GUI.AutoCompleteTextBox
    Friend WithEvents lblUSCreatedAt As GUI.cmpLabel
    Friend WithEvents txtUSCreatedAt As GUI.AutoCompleteTextBox
    Friend WithEvents txtUSType As GUI.AutoCompleteTextBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlClientDetails = New GUI.cmpPanel(Me.components)
        Me.lblUSCreatedAt = New GUI.cmpLabel(Me.components)
        Me.txtUSCreatedAt = New GUI.AutoCompleteTextBox()
        Me.lblStatus = New GUI.cmpLabel(Me.components)
        Me.lblUSType = New GUI.cmpLabel(Me.components)
        Me.txtUSType = New GUI.AutoCompleteTextBox()
        Me.txtUSstatus = New GUI.AutoCompleteTextBox()
        Me.btnCloseForm = New GUI.cmpButton(Me.components)
        Me.btnClearBoxes = New GUI.cmpButton(Me.components)
        Me.btnListAll = New GUI.cmpButton(Me.components)
        Me.btnSearch = New GUI.cmpButton(Me.components)
        Me.lblLoginid = New GUI.cmpLabel(Me.components)
        Me.lblLastName = New GUI.cmpLabel(Me.components)
        Me.lblFirstName = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.txtLastName = New GUI.AutoCompleteTextBox()
        Me.txtFirstName = New GUI.AutoCompleteTextBox()
        Me.txtBackOfficeID = New GUI.AutoCompleteTextBox()
        Me.txtLoginID = New GUI.AutoCompleteTextBox()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlClientDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlClientDetails
        '
        Me.pnlClientDetails.BackColor = System.Drawing.SystemColors.Control
        Me.pnlClientDetails.Controls.Add(Me.lblUSCreatedAt)
        Me.pnlClientDetails.Controls.Add(Me.txtUSCreatedAt)
        Me.pnlClientDetails.Controls.Add(Me.lblStatus)
        Me.pnlClientDetails.Controls.Add(Me.lblUSType)
        Me.pnlClientDetails.Controls.Add(Me.txtUSType)
        Me.pnlClientDetails.Controls.Add(Me.txtUSstatus)
        Me.pnlClientDetails.Controls.Add(Me.btnCloseForm)
        Me.pnlClientDetails.Controls.Add(Me.btnClearBoxes)
        Me.pnlClientDetails.Controls.Add(Me.btnListAll)
        Me.pnlClientDetails.Controls.Add(Me.btnSearch)
        Me.pnlClientDetails.Controls.Add(Me.lblLoginid)
        Me.pnlClientDetails.Controls.Add(Me.lblLastName)
        Me.pnlClientDetails.Controls.Add(Me.lblFirstName)
        Me.pnlClientDetails.Controls.Add(Me.lblBackOfficeID)
        Me.pnlClientDetails.Controls.Add(Me.txtLastName)
        Me.pnlClientDetails.Controls.Add(Me.txtFirstName)
        Me.pnlClientDetails.Controls.Add(Me.txtBackOfficeID)
        Me.pnlClientDetails.Controls.Add(Me.txtLoginID)
        Me.pnlClientDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlClientDetails.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlClientDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlClientDetails.Location = New System.Drawing.Point(0, 0)
        Me.pnlClientDetails.Name = "pnlClientDetails"
        Me.pnlClientDetails.Size = New System.Drawing.Size(536, 192)
        Me.pnlClientDetails.SkipBackColorOverride = False
        Me.pnlClientDetails.TabIndex = 2
        '
        'lblUSCreatedAt
        '
        Me.lblUSCreatedAt.AutoSize = True
        Me.lblUSCreatedAt.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSCreatedAt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSCreatedAt.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblUSCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSCreatedAt.Location = New System.Drawing.Point(8, 114)
        Me.lblUSCreatedAt.Name = "lblUSCreatedAt"
        Me.lblUSCreatedAt.Size = New System.Drawing.Size(92, 14)
        Me.lblUSCreatedAt.SkipBackColorOverride = False
        Me.lblUSCreatedAt.SkipFontOverride = True
        Me.lblUSCreatedAt.SkipForeColorOverride = False
        Me.lblUSCreatedAt.TabIndex = 16
        Me.lblUSCreatedAt.Text = "Created At"
        Me.lblUSCreatedAt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUSCreatedAt
        '
        Me.txtUSCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtUSCreatedAt.Choices = New String(-1) {}
        Me.txtUSCreatedAt.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtUSCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSCreatedAt.Location = New System.Drawing.Point(120, 110)
        Me.txtUSCreatedAt.Name = "txtUSCreatedAt"
        Me.txtUSCreatedAt.Size = New System.Drawing.Size(121, 22)
        Me.txtUSCreatedAt.TabIndex = 10
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(8, 80)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(71, 14)
        Me.lblStatus.SkipBackColorOverride = False
        Me.lblStatus.SkipFontOverride = True
        Me.lblStatus.SkipForeColorOverride = False
        Me.lblStatus.TabIndex = 120
        Me.lblStatus.Text = "Status"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUSType
        '
        Me.lblUSType.AutoSize = True
        Me.lblUSType.BackColor = System.Drawing.SystemColors.Control
        Me.lblUSType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblUSType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblUSType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUSType.Location = New System.Drawing.Point(251, 80)
        Me.lblUSType.Name = "lblUSType"
        Me.lblUSType.Size = New System.Drawing.Size(62, 14)
        Me.lblUSType.SkipBackColorOverride = False
        Me.lblUSType.SkipFontOverride = True
        Me.lblUSType.SkipForeColorOverride = False
        Me.lblUSType.TabIndex = 140
        Me.lblUSType.Text = "Type"
        Me.lblUSType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUSType
        '
        Me.txtUSType.BackColor = System.Drawing.Color.White
        Me.txtUSType.Choices = New String(-1) {}
        Me.txtUSType.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtUSType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSType.Location = New System.Drawing.Point(360, 76)
        Me.txtUSType.Name = "txtUSType"
        Me.txtUSType.Size = New System.Drawing.Size(121, 22)
        Me.txtUSType.TabIndex = 9
        '
        'txtUSstatus
        '
        Me.txtUSstatus.BackColor = System.Drawing.Color.White
        Me.txtUSstatus.Choices = New String(-1) {}
        Me.txtUSstatus.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtUSstatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtUSstatus.Location = New System.Drawing.Point(120, 76)
        Me.txtUSstatus.Name = "txtUSstatus"
        Me.txtUSstatus.Size = New System.Drawing.Size(121, 22)
        Me.txtUSstatus.TabIndex = 8
        '
        'btnCloseForm
        '
        Me.btnCloseForm.ChangeBackGroundImageAtRunTime = False
        Me.btnCloseForm.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCloseForm.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCloseForm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCloseForm.Location = New System.Drawing.Point(368, 160)
        Me.btnCloseForm.Name = "btnCloseForm"
        Me.btnCloseForm.OverrideForeColor = False
        Me.btnCloseForm.Size = New System.Drawing.Size(68, 22)
        Me.btnCloseForm.TabIndex = 14
        Me.btnCloseForm.Text = "Close"
        '
        'btnClearBoxes
        '
        Me.btnClearBoxes.ChangeBackGroundImageAtRunTime = False
        Me.btnClearBoxes.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearBoxes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearBoxes.Location = New System.Drawing.Point(288, 160)
        Me.btnClearBoxes.Name = "btnClearBoxes"
        Me.btnClearBoxes.OverrideForeColor = False
        Me.btnClearBoxes.Size = New System.Drawing.Size(68, 22)
        Me.btnClearBoxes.TabIndex = 13
        Me.btnClearBoxes.Text = "Clear"
        '
        'btnListAll
        '
        Me.btnListAll.ChangeBackGroundImageAtRunTime = False
        Me.btnListAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnListAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListAll.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnListAll.Location = New System.Drawing.Point(208, 160)
        Me.btnListAll.Name = "btnListAll"
        Me.btnListAll.OverrideForeColor = False
        Me.btnListAll.Size = New System.Drawing.Size(68, 22)
        Me.btnListAll.TabIndex = 12
        Me.btnListAll.Text = "List All"
        '
        'btnSearch
        '
        Me.btnSearch.ChangeBackGroundImageAtRunTime = False
        Me.btnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSearch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnSearch.Location = New System.Drawing.Point(128, 160)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.OverrideForeColor = False
        Me.btnSearch.Size = New System.Drawing.Size(68, 22)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        '
        'lblLoginid
        '
        Me.lblLoginid.AutoSize = True
        Me.lblLoginid.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginid.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblLoginid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginid.Location = New System.Drawing.Point(8, 12)
        Me.lblLoginid.Name = "lblLoginid"
        Me.lblLoginid.Size = New System.Drawing.Size(48, 14)
        Me.lblLoginid.SkipBackColorOverride = False
        Me.lblLoginid.SkipFontOverride = True
        Me.lblLoginid.SkipForeColorOverride = False
        Me.lblLoginid.TabIndex = 0
        Me.lblLoginid.Text = "Login ID"
        Me.lblLoginid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.BackColor = System.Drawing.SystemColors.Control
        Me.lblLastName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLastName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastName.Location = New System.Drawing.Point(251, 46)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(62, 14)
        Me.lblLastName.SkipBackColorOverride = False
        Me.lblLastName.SkipFontOverride = True
        Me.lblLastName.SkipForeColorOverride = False
        Me.lblLastName.TabIndex = 6
        Me.lblLastName.Text = "Last Name"
        Me.lblLastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BackColor = System.Drawing.SystemColors.Control
        Me.lblFirstName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFirstName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirstName.Location = New System.Drawing.Point(8, 46)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(63, 14)
        Me.lblFirstName.SkipBackColorOverride = False
        Me.lblFirstName.SkipFontOverride = True
        Me.lblFirstName.SkipForeColorOverride = False
        Me.lblFirstName.TabIndex = 4
        Me.lblFirstName.Text = "First Name"
        Me.lblFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBackOfficeID
        '
        Me.lblBackOfficeID.AutoSize = True
        Me.lblBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lblBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeID.Location = New System.Drawing.Point(251, 12)
        Me.lblBackOfficeID.Name = "lblBackOfficeID"
        Me.lblBackOfficeID.Size = New System.Drawing.Size(75, 14)
        Me.lblBackOfficeID.SkipBackColorOverride = False
        Me.lblBackOfficeID.SkipFontOverride = True
        Me.lblBackOfficeID.SkipForeColorOverride = False
        Me.lblBackOfficeID.TabIndex = 2
        Me.lblBackOfficeID.Text = "Back Office ID"
        Me.lblBackOfficeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLastName
        '
        Me.txtLastName.BackColor = System.Drawing.Color.White
        Me.txtLastName.Choices = New String(-1) {}
        Me.txtLastName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLastName.Location = New System.Drawing.Point(360, 42)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(121, 22)
        Me.txtLastName.TabIndex = 7
        '
        'txtFirstName
        '
        Me.txtFirstName.BackColor = System.Drawing.Color.White
        Me.txtFirstName.Choices = New String(-1) {}
        Me.txtFirstName.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtFirstName.Location = New System.Drawing.Point(120, 42)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(121, 22)
        Me.txtFirstName.TabIndex = 5
        '
        'txtBackOfficeID
        '
        Me.txtBackOfficeID.BackColor = System.Drawing.Color.White
        Me.txtBackOfficeID.Choices = New String(-1) {}
        Me.txtBackOfficeID.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBackOfficeID.Location = New System.Drawing.Point(360, 8)
        Me.txtBackOfficeID.Name = "txtBackOfficeID"
        Me.txtBackOfficeID.Size = New System.Drawing.Size(121, 22)
        Me.txtBackOfficeID.TabIndex = 3
        '
        'txtLoginID
        '
        Me.txtLoginID.BackColor = System.Drawing.Color.White
        Me.txtLoginID.Choices = New String(-1) {}
        Me.txtLoginID.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.txtLoginID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtLoginID.Location = New System.Drawing.Point(120, 8)
        Me.txtLoginID.Name = "txtLoginID"
        Me.txtLoginID.Size = New System.Drawing.Size(121, 22)
        Me.txtLoginID.TabIndex = 1
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.FromArgb(247, 247, 247)
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.LabelEdit = True
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 211)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(536, 187)
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = ""
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'frmClientMasters
        '
        Me.AcceptButton = Me.btnSearch
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(536, 398)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlClientDetails)
        Me.MyText = "Client Masters"
        Me.Name = "frmClientMasters"
        Me.Text = "Client Masters"
        Me.Controls.SetChildIndex(Me.pnlClientDetails, 0)
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.pnlClientDetails.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
