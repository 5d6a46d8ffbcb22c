<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListUserConfiguration
    Inherits GUI.cmpUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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

    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents btnAdd As GUI.cmpButton
    Friend WithEvents btnEdit As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnClose As GUI.cmpButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ListUserConfiguration))
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.pnlSearch = New GUI.cmpPanel(Me.components)
        Me.btnClose = New GUI.cmpButton(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice
        Me.btnDelete = New GUI.cmpButton(Me.components)
        Me.btnEdit = New GUI.cmpButton(Me.components)
        Me.btnAdd = New GUI.cmpButton(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtProfileName = New GUI.cmpTextbox(Me.components)
        Me.CmpLabel2 = New GUI.cmpLabel(Me.components)
        Me.ctlInheritedList = New InheritedList.InheritedList
        Me.pnlSearch.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmpLabel1
        '
        Me.CmpLabel1.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel1.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!)
        Me.CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel1.Location = New System.Drawing.Point(3, 16)
        Me.CmpLabel1.Name = My.Resources.Resource_UserConfig.CTRL_CMPLABEL1()
        Me.CmpLabel1.Size = New System.Drawing.Size(80, 16)
        Me.CmpLabel1.SkipBackColorOverride = False
        Me.CmpLabel1.SkipFontOverride = False
        Me.CmpLabel1.SkipForeColorOverride = False
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Text = My.Resources.Resource_UserConfig.LABEL_CMPLABEL1_TEXT()
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSearch.Controls.Add(Me.btnClose)
        Me.pnlSearch.Controls.Add(Me.ctlBackOfficeId)
        Me.pnlSearch.Controls.Add(Me.btnDelete)
        Me.pnlSearch.Controls.Add(Me.btnEdit)
        Me.pnlSearch.Controls.Add(Me.btnAdd)
        Me.pnlSearch.Controls.Add(Me.btnFind)
        Me.pnlSearch.Controls.Add(Me.txtProfileName)
        Me.pnlSearch.Controls.Add(Me.CmpLabel2)
        Me.pnlSearch.Controls.Add(Me.CmpLabel1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSearch.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Name = My.Resources.Resource_UserConfig.CTRL_PNLSEARCH()
        Me.pnlSearch.Size = New System.Drawing.Size(664, 48)
        Me.pnlSearch.SkipBackColorOverride = False
        Me.pnlSearch.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Window
        Me.btnClose.BackgroundImage = CType(resources.GetObject(My.Resources.Resource_UserConfig.IMAGE_BTNCLOSE()), System.Drawing.Image)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClose.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClose.Location = New System.Drawing.Point(600, 14)
        Me.btnClose.Name = My.Resources.Resource_UserConfig.CTRL_BTNCLOSE()
        Me.btnClose.Size = New System.Drawing.Size(60, 24)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = My.Resources.Resource_UserConfig.TEXT_BTNCLOSE()
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Window
        Me.ctlBackOfficeId.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(76, 14)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = My.Resources.Resource_UserConfig.CTRL_BACKOFFICEID()
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(131, 26)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 9
        Me.ctlBackOfficeId.UserId = 0
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.Window
        Me.btnDelete.BackgroundImage = CType(resources.GetObject(My.Resources.Resource_UserConfig.IMAGE_BTNDELETE()), System.Drawing.Image)
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDelete.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDelete.Location = New System.Drawing.Point(536, 14)
        Me.btnDelete.Name = My.Resources.Resource_UserConfig.CTRL_BTNDELETE()
        Me.btnDelete.Size = New System.Drawing.Size(60, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = My.Resources.Resource_UserConfig.TEXT_BTNDELETE()
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Window
        Me.btnEdit.BackgroundImage = CType(resources.GetObject(My.Resources.Resource_UserConfig.IMAGE_BTNEDIT()), System.Drawing.Image)
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEdit.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnEdit.Location = New System.Drawing.Point(472, 14)
        Me.btnEdit.Name = My.Resources.Resource_UserConfig.CTRL_BTNEDIT()
        Me.btnEdit.Size = New System.Drawing.Size(60, 24)
        Me.btnEdit.TabIndex = 6
        Me.btnEdit.Text = My.Resources.Resource_UserConfig.TEXT_BTNEDIT()
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.SystemColors.Window
        Me.btnAdd.BackgroundImage = CType(resources.GetObject(My.Resources.Resource_UserConfig.IMAGE_BTNADD()), System.Drawing.Image)
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAdd.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.Location = New System.Drawing.Point(408, 14)
        Me.btnAdd.Name = My.Resources.Resource_UserConfig.CTRL_BTNADD()
        Me.btnAdd.Size = New System.Drawing.Size(60, 24)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = My.Resources.Resource_UserConfig.TEXT_BTNADD()
        '
        'btnFind
        '
        Me.btnFind.BackColor = System.Drawing.SystemColors.Window
        Me.btnFind.BackgroundImage = CType(resources.GetObject(My.Resources.Resource_UserConfig.IMAGE_BTNFIND()), System.Drawing.Image)
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(344, 14)
        Me.btnFind.Name = My.Resources.Resource_UserConfig.CTRL_BTNFIND()
        Me.btnFind.Size = New System.Drawing.Size(60, 24)
        Me.btnFind.TabIndex = 4
        Me.btnFind.Text = My.Resources.Resource_UserConfig.TEXT_BTNFIND()
        '
        'txtProfileName
        '
        Me.txtProfileName.BackColor = System.Drawing.Color.White
        Me.txtProfileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtProfileName.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!)
        Me.txtProfileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtProfileName.Location = New System.Drawing.Point(244, 16)
        Me.txtProfileName.Name = My.Resources.Resource_UserConfig.CTRL_TXTPROFILENAME()
        Me.txtProfileName.Size = New System.Drawing.Size(93, 20)
        Me.txtProfileName.TabIndex = 3
        Me.txtProfileName.Text = My.Resources.Resource_UserConfig.DEFAULT_TEXT()
        '
        'CmpLabel2
        '
        Me.CmpLabel2.BackColor = System.Drawing.SystemColors.Window
        Me.CmpLabel2.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!)
        Me.CmpLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmpLabel2.Location = New System.Drawing.Point(207, 16)
        Me.CmpLabel2.Name = My.Resources.Resource_UserConfig.CTRL_CMPLABEL2()
        Me.CmpLabel2.Size = New System.Drawing.Size(40, 16)
        Me.CmpLabel2.SkipBackColorOverride = False
        Me.CmpLabel2.SkipFontOverride = False
        Me.CmpLabel2.SkipForeColorOverride = False
        Me.CmpLabel2.TabIndex = 2
        Me.CmpLabel2.Text = My.Resources.Resource_UserConfig.LABEL_CMPLABEL2_TEXT()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.DisableRightClick = True
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.Black
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.GridLines = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 48)
        Me.ctlInheritedList.Name = My.Resources.Resource_UserConfig.CTRL_INHERITEDLIST()
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(664, 344)
        Me.ctlInheritedList.TabIndex = 2
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        '
        'ListUserConfiguration
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.Controls.Add(Me.ctlInheritedList)
        Me.Controls.Add(Me.pnlSearch)
        Me.Font = New System.Drawing.Font(My.Resources.Resource_UserConfig.FONT_NAME(), 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = My.Resources.Resource_UserConfig.CTRL_LISTUSERCONFIGURATION()
        Me.Size = New System.Drawing.Size(664, 392)
        Me.pnlSearch.ResumeLayout(False)
        Me.ctlInheritedList.ResumeLayout(True)
        Me.ResumeLayout(False)

    End Sub

End Class
