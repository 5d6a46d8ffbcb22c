<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPortfolio
    Inherits GUI.cmpForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPortfolio))
        Me.btnSavePortfolio = New GUI.cmpButton(Me.components)
        Me.pnlRecords = New System.Windows.Forms.Panel
        Me.btnDeleteRecords = New GUI.cmpButton(Me.components)
        Me.btnEditRecord = New GUI.cmpButton(Me.components)
        Me.btnAddRecord = New GUI.cmpButton(Me.components)
        Me.txtWeightage = New GUI.cmpTextbox(Me.components)
        Me.txtSeries = New GUI.cmpTextbox(Me.components)
        Me.txtSymbolIndex = New GUI.cmpTextbox(Me.components)
        Me.lblSeries = New GUI.cmpLabel(Me.components)
        Me.lblWeightage = New GUI.cmpLabel(Me.components)
        Me.gpSymbolIndex = New GUI.cmpGroupBox(Me.components)
        Me.optSymbol = New GUI.cmpRadioButton(Me.components)
        Me.optIndex = New GUI.cmpRadioButton(Me.components)
        Me.lstPortfolioDetails = New InheritedList.InheritedList
        Me.pnlPortfolio = New System.Windows.Forms.Panel
        Me.btnAddPortfolio = New GUI.cmpButton(Me.components)
        Me.cboPContract = New GUI.cmpCombobox(Me.components)
        Me.CmpLabel1 = New GUI.cmpLabel(Me.components)
        Me.btnDeletePortfolio = New GUI.cmpButton(Me.components)
        Me.btnFatchPortfolioDetails = New GUI.cmpButton(Me.components)
        Me.lblName = New GUI.cmpLabel(Me.components)
        Me.cboPortfolios = New GUI.cmpCombobox(Me.components)
        Me.txtName = New GUI.cmpTextbox(Me.components)
        Me.pnlRecords.SuspendLayout()
        Me.gpSymbolIndex.SuspendLayout()
        Me.pnlPortfolio.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSavePortfolio
        '
        Me.btnSavePortfolio.BackgroundImage = CType(resources.GetObject("btnSavePortfolio.BackgroundImage"), System.Drawing.Image)
        Me.btnSavePortfolio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSavePortfolio.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnSavePortfolio.Location = New System.Drawing.Point(552, 5)
        Me.btnSavePortfolio.Name = "btnSavePortfolio"
        Me.btnSavePortfolio.Size = New System.Drawing.Size(96, 23)
        Me.btnSavePortfolio.TabIndex = 5
        Me.btnSavePortfolio.Text = "SAVE"
        Me.btnSavePortfolio.Visible = False
        '
        'pnlRecords
        '
        Me.pnlRecords.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlRecords.Controls.Add(Me.btnDeleteRecords)
        Me.pnlRecords.Controls.Add(Me.btnEditRecord)
        Me.pnlRecords.Controls.Add(Me.btnAddRecord)
        Me.pnlRecords.Controls.Add(Me.txtWeightage)
        Me.pnlRecords.Controls.Add(Me.txtSeries)
        Me.pnlRecords.Controls.Add(Me.txtSymbolIndex)
        Me.pnlRecords.Controls.Add(Me.lblSeries)
        Me.pnlRecords.Controls.Add(Me.lblWeightage)
        Me.pnlRecords.Controls.Add(Me.gpSymbolIndex)
        Me.pnlRecords.Controls.Add(Me.lstPortfolioDetails)
        Me.pnlRecords.Location = New System.Drawing.Point(8, 56)
        Me.pnlRecords.Name = "pnlRecords"
        Me.pnlRecords.Size = New System.Drawing.Size(656, 336)
        Me.pnlRecords.TabIndex = 11
        '
        'btnDeleteRecords
        '
        Me.btnDeleteRecords.BackgroundImage = CType(resources.GetObject("btnDeleteRecords.BackgroundImage"), System.Drawing.Image)
        Me.btnDeleteRecords.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteRecords.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDeleteRecords.Location = New System.Drawing.Point(592, 8)
        Me.btnDeleteRecords.Name = "btnDeleteRecords"
        Me.btnDeleteRecords.Size = New System.Drawing.Size(48, 23)
        Me.btnDeleteRecords.TabIndex = 5
        Me.btnDeleteRecords.Text = "Delete"
        '
        'btnEditRecord
        '
        Me.btnEditRecord.BackgroundImage = CType(resources.GetObject("btnEditRecord.BackgroundImage"), System.Drawing.Image)
        Me.btnEditRecord.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnEditRecord.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnEditRecord.Location = New System.Drawing.Point(536, 8)
        Me.btnEditRecord.Name = "btnEditRecord"
        Me.btnEditRecord.Size = New System.Drawing.Size(48, 23)
        Me.btnEditRecord.TabIndex = 4
        Me.btnEditRecord.Text = "Edit"
        '
        'btnAddRecord
        '
        Me.btnAddRecord.BackgroundImage = CType(resources.GetObject("btnAddRecord.BackgroundImage"), System.Drawing.Image)
        Me.btnAddRecord.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddRecord.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnAddRecord.Location = New System.Drawing.Point(480, 8)
        Me.btnAddRecord.Name = "btnAddRecord"
        Me.btnAddRecord.Size = New System.Drawing.Size(48, 23)
        Me.btnAddRecord.TabIndex = 3
        Me.btnAddRecord.Text = "Add"
        '
        'txtWeightage
        '
        Me.txtWeightage.BackColor = System.Drawing.Color.White
        Me.txtWeightage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtWeightage.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtWeightage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtWeightage.Location = New System.Drawing.Point(376, 8)
        Me.txtWeightage.Name = "txtWeightage"
        Me.txtWeightage.Size = New System.Drawing.Size(96, 20)
        Me.txtWeightage.TabIndex = 2
        Me.txtWeightage.Text = ""
        '
        'txtSeries
        '
        Me.txtSeries.BackColor = System.Drawing.Color.White
        Me.txtSeries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSeries.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSeries.Location = New System.Drawing.Point(272, 8)
        Me.txtSeries.Name = "txtSeries"
        Me.txtSeries.Size = New System.Drawing.Size(32, 20)
        Me.txtSeries.TabIndex = 1
        Me.txtSeries.Text = ""
        '
        'txtSymbolIndex
        '
        Me.txtSymbolIndex.BackColor = System.Drawing.Color.White
        Me.txtSymbolIndex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSymbolIndex.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSymbolIndex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSymbolIndex.Location = New System.Drawing.Point(120, 6)
        Me.txtSymbolIndex.Name = "txtSymbolIndex"
        Me.txtSymbolIndex.TabIndex = 0
        Me.txtSymbolIndex.Text = ""
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblSeries.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblSeries.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSeries.Location = New System.Drawing.Point(232, 8)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(36, 16)
        Me.lblSeries.TabIndex = 1
        Me.lblSeries.Tag = ""
        Me.lblSeries.Text = "Symbol"
        '
        'lblWeightage
        '
        Me.lblWeightage.AutoSize = True
        Me.lblWeightage.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblWeightage.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblWeightage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWeightage.Location = New System.Drawing.Point(312, 8)
        Me.lblWeightage.Name = "lblWeightage"
        Me.lblWeightage.Size = New System.Drawing.Size(58, 16)
        Me.lblWeightage.TabIndex = 0
        Me.lblWeightage.Tag = ""
        Me.lblWeightage.Text = "Weightage"
        '
        'gpSymbolIndex
        '
        Me.gpSymbolIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.gpSymbolIndex.Controls.Add(Me.optSymbol)
        Me.gpSymbolIndex.Controls.Add(Me.optIndex)
        Me.gpSymbolIndex.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.gpSymbolIndex.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.gpSymbolIndex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gpSymbolIndex.Location = New System.Drawing.Point(0, 0)
        Me.gpSymbolIndex.Name = "gpSymbolIndex"
        Me.gpSymbolIndex.Size = New System.Drawing.Size(120, 24)
        Me.gpSymbolIndex.TabIndex = 23
        Me.gpSymbolIndex.TabStop = False
        '
        'optSymbol
        '
        Me.optSymbol.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.optSymbol.Checked = True
        Me.optSymbol.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optSymbol.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optSymbol.Location = New System.Drawing.Point(64, 0)
        Me.optSymbol.Name = "optSymbol"
        Me.optSymbol.Size = New System.Drawing.Size(64, 24)
        Me.optSymbol.TabIndex = 1
        Me.optSymbol.TabStop = True
        Me.optSymbol.Text = "Symbol"
        '
        'optIndex
        '
        Me.optIndex.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.optIndex.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.optIndex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optIndex.Location = New System.Drawing.Point(8, 0)
        Me.optIndex.Name = "optIndex"
        Me.optIndex.Size = New System.Drawing.Size(64, 24)
        Me.optIndex.TabIndex = 0
        Me.optIndex.Text = "Index"
        '
        'lstPortfolioDetails
        '
        Me.lstPortfolioDetails.AllowColumnReorder = True
        Me.lstPortfolioDetails.AllowTextFileSaveOption = False
        Me.lstPortfolioDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPortfolioDetails.AutoAdjustSize = False
        Me.lstPortfolioDetails.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstPortfolioDetails.DisableRightClick = False
        Me.lstPortfolioDetails.FetchNSaveToZALRORO = False
        Me.lstPortfolioDetails.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.lstPortfolioDetails.ForeColor = System.Drawing.Color.Black
        Me.lstPortfolioDetails.FullRowSelect = True
        Me.lstPortfolioDetails.HideSelection = False
        Me.lstPortfolioDetails.Location = New System.Drawing.Point(8, 40)
        Me.lstPortfolioDetails.Name = "lstPortfolioDetails"
        Me.lstPortfolioDetails.SaveCheckBoxColumn = False
        Me.lstPortfolioDetails.ScreenId = Nothing
        Me.lstPortfolioDetails.ShowGetColumnsWidth = False
        Me.lstPortfolioDetails.ShowSaveSettings = True
        Me.lstPortfolioDetails.ShowSaveToTextFile = True
        Me.lstPortfolioDetails.ShowSelectColumns = True
        Me.lstPortfolioDetails.Size = New System.Drawing.Size(640, 288)
        Me.lstPortfolioDetails.TabIndex = 6
        Me.lstPortfolioDetails.TotalIncluded = False
        Me.lstPortfolioDetails.View = System.Windows.Forms.View.Details
        '
        'pnlPortfolio
        '
        Me.pnlPortfolio.Controls.Add(Me.btnAddPortfolio)
        Me.pnlPortfolio.Controls.Add(Me.cboPContract)
        Me.pnlPortfolio.Controls.Add(Me.CmpLabel1)
        Me.pnlPortfolio.Controls.Add(Me.btnDeletePortfolio)
        Me.pnlPortfolio.Controls.Add(Me.btnFatchPortfolioDetails)
        Me.pnlPortfolio.Controls.Add(Me.lblName)
        Me.pnlPortfolio.Controls.Add(Me.cboPortfolios)
        Me.pnlPortfolio.Controls.Add(Me.btnSavePortfolio)
        Me.pnlPortfolio.Controls.Add(Me.txtName)
        Me.pnlPortfolio.Location = New System.Drawing.Point(8, 24)
        Me.pnlPortfolio.Name = "pnlPortfolio"
        Me.pnlPortfolio.Size = New System.Drawing.Size(656, 32)
        Me.pnlPortfolio.TabIndex = 16
        '
        'btnAddPortfolio
        '
        Me.btnAddPortfolio.BackgroundImage = CType(resources.GetObject("btnAddPortfolio.BackgroundImage"), System.Drawing.Image)
        Me.btnAddPortfolio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAddPortfolio.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnAddPortfolio.Location = New System.Drawing.Point(552, 5)
        Me.btnAddPortfolio.Name = "btnAddPortfolio"
        Me.btnAddPortfolio.Size = New System.Drawing.Size(96, 23)
        Me.btnAddPortfolio.TabIndex = 6
        Me.btnAddPortfolio.Text = "Add "
        '
        'cboPContract
        '
        Me.cboPContract.BackColor = System.Drawing.Color.White
        Me.cboPContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPContract.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cboPContract.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboPContract.Items.AddRange(New Object() {"n.a", "Current", "Next"})
        Me.cboPContract.Location = New System.Drawing.Point(200, 5)
        Me.cboPContract.Name = "cboPContract"
        Me.cboPContract.Size = New System.Drawing.Size(100, 21)
        Me.cboPContract.TabIndex = 2
        '
        'CmpLabel1
        '
        Me.CmpLabel1.AutoSize = True
        Me.CmpLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.CmpLabel1.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CmpLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CmpLabel1.Location = New System.Drawing.Point(152, 5)
        Me.CmpLabel1.Name = "CmpLabel1"
        Me.CmpLabel1.Size = New System.Drawing.Size(50, 16)
        Me.CmpLabel1.TabIndex = 0
        Me.CmpLabel1.Tag = ""
        Me.CmpLabel1.Text = "Contract"
        '
        'btnDeletePortfolio
        '
        Me.btnDeletePortfolio.BackgroundImage = CType(resources.GetObject("btnDeletePortfolio.BackgroundImage"), System.Drawing.Image)
        Me.btnDeletePortfolio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeletePortfolio.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnDeletePortfolio.Location = New System.Drawing.Point(448, 5)
        Me.btnDeletePortfolio.Name = "btnDeletePortfolio"
        Me.btnDeletePortfolio.Size = New System.Drawing.Size(96, 23)
        Me.btnDeletePortfolio.TabIndex = 4
        Me.btnDeletePortfolio.Text = "Delete"
        '
        'btnFatchPortfolioDetails
        '
        Me.btnFatchPortfolioDetails.BackgroundImage = CType(resources.GetObject("btnFatchPortfolioDetails.BackgroundImage"), System.Drawing.Image)
        Me.btnFatchPortfolioDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFatchPortfolioDetails.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.btnFatchPortfolioDetails.Location = New System.Drawing.Point(312, 5)
        Me.btnFatchPortfolioDetails.Name = "btnFatchPortfolioDetails"
        Me.btnFatchPortfolioDetails.Size = New System.Drawing.Size(128, 23)
        Me.btnFatchPortfolioDetails.TabIndex = 3
        Me.btnFatchPortfolioDetails.Text = "Fatch Data"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.lblName.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.lblName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblName.Location = New System.Drawing.Point(8, 5)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(34, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Tag = ""
        Me.lblName.Text = "Name"
        '
        'cboPortfolios
        '
        Me.cboPortfolios.BackColor = System.Drawing.Color.White
        Me.cboPortfolios.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPortfolios.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.cboPortfolios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cboPortfolios.Location = New System.Drawing.Point(48, 4)
        Me.cboPortfolios.Name = "cboPortfolios"
        Me.cboPortfolios.Size = New System.Drawing.Size(100, 21)
        Me.cboPortfolios.TabIndex = 1
        '
        'txtName
        '
        Me.txtName.BackColor = System.Drawing.Color.White
        Me.txtName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtName.Font = New System.Drawing.Font(Gui.Top_Panel_Panels.FONT_MICROSOFT_SANS_SERIF, 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.txtName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtName.Location = New System.Drawing.Point(48, 4)
        Me.txtName.Name = "txtName"
        Me.txtName.TabIndex = 0
        Me.txtName.Text = ""
        '
        'frmPortfolio
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 400)
        Me.Controls.Add(Me.pnlRecords)
        Me.Controls.Add(Me.pnlPortfolio)
        Me.MyText = "MyRequest.htm"
        Me.Name = "frmPortfolio"
        Me.Controls.SetChildIndex(Me.pnlPortfolio, 0)
        Me.Controls.SetChildIndex(Me.pnlRecords, 0)
        Me.pnlRecords.ResumeLayout(False)
        Me.gpSymbolIndex.ResumeLayout(False)
        Me.pnlPortfolio.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlRecords As System.Windows.Forms.Panel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents txtSymbolIndex As GUI.cmpTextbox
    Friend WithEvents btnDeleteRecords As GUI.cmpButton
    Friend WithEvents btnEditRecord As GUI.cmpButton
    Friend WithEvents btnAddRecord As GUI.cmpButton
    Friend WithEvents btnSavePortfolio As GUI.cmpButton
    Friend WithEvents txtWeightage As GUI.cmpTextbox
    Friend WithEvents lblWeightage As GUI.cmpLabel
    Friend WithEvents gpSymbolIndex As GUI.cmpGroupBox
    Friend WithEvents optIndex As GUI.cmpRadioButton
    Friend WithEvents optSymbol As GUI.cmpRadioButton
    Friend WithEvents lstPortfolioDetails As InheritedList.InheritedList
    Friend WithEvents pnlPortfolio As System.Windows.Forms.Panel
    Friend WithEvents cboPContract As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents cboPortfolios As GUI.cmpCombobox
    Friend WithEvents btnDeletePortfolio As GUI.cmpButton
    Friend WithEvents btnFatchPortfolioDetails As GUI.cmpButton
    Friend WithEvents lblName As GUI.cmpLabel
    Friend WithEvents btnAddPortfolio As GUI.cmpButton
    Friend WithEvents txtName As GUI.cmpTextbox
    Friend WithEvents lblSeries As GUI.cmpLabel

End Class
