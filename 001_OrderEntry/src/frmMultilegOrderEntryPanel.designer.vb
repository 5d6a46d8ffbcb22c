Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Me.tblOrderEntry = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlHeader = New GUI.cmpPanel(Me.components)
        Me.lblClientAccountIDText = New GUI.cmpLabel(Me.components)
        Me.lblLoginID = New GUI.cmpCheckbox(Me.components)
        Me.lblExchangeID = New GUI.cmpCheckbox(Me.components)
        Me.BackOfficeButton = New GUI.cmpButton(Me.components)
        Me.lblProductType = New GUI.cmpButton(Me.components)
        Me.cmbContract = New GUI.cmpCombobox(Me.components)
        Me.lblAtGtdStopLoss = New GUI.cmpLabel(Me.components)
        Me.pnlEntryGrid = New GUI.cmpPanel(Me.components)
        Me.btnLess = New GUI.cmpButton(Me.components)
        Me.cmbSign = New GUI.cmpCombobox(Me.components)
        Me.lblPrice2 = New GUI.cmpLabel(Me.components)
        Me.cmbPrice2 = New GUI.cmpCombobox(Me.components)
        Me.lblLeg1_Qty = New GUI.cmpLabel(Me.components)
        Me.cmbQty1 = New GUI.cmpCombobox(Me.components)
        Me.lblField3 = New GUI.cmpLabel(Me.components)
        Me.cmbField3 = New GUI.cmpCombobox(Me.components)
        Me.lblField1 = New GUI.cmpLabel(Me.components)
        Me.cmbField1 = New GUI.cmpCombobox(Me.components)
        Me.lblField5 = New GUI.cmpLabel(Me.components)
        Me.Panel1 = New LoginBackOfficeIdControl.BackOffice()
        Me.btnClearRefine = New GUI.cmpButton(Me.components)
        Me.pnlBase = New GUI.cmpPanel(Me.components)
        Me.pnlControls = New GUI.cmpPanel(Me.components)
        Me.lblLeg1_OrderTypeText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_OrderExchangeText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_ActionText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_DisclosedQtyText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_OrderQtyText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_ProductTypeText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_InstCodeText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_EnteredPriceText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_ValidityText = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_Tag2426Text = New GUI.cmpLabel(Me.components)
        Me.lblLeg1_DateText = New GUI.cmpLabel(Me.components)
        Me.lblvalBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.tblOrderEntry.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlEntryGrid.SuspendLayout()
        Me.pnlBase.SuspendLayout()
        Me.pnlControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblOrderEntry
        '
        Me.tblOrderEntry.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tblOrderEntry.ColumnCount = 1
        Me.tblOrderEntry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblOrderEntry.Controls.Add(Me.pnlHeader, 0, 0)
        Me.tblOrderEntry.Controls.Add(Me.pnlEntryGrid, 0, 2)
        Me.tblOrderEntry.Controls.Add(Me.pnlBase, 0, 1)
        Me.tblOrderEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblOrderEntry.Location = New System.Drawing.Point(0, 0)
        Me.tblOrderEntry.Name = "tblOrderEntry"
        Me.tblOrderEntry.RowCount = 3
        Me.tblOrderEntry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblOrderEntry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblOrderEntry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.tblOrderEntry.Size = New System.Drawing.Size(898, 175)
        Me.tblOrderEntry.TabIndex = 0
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.SystemColors.Control
        Me.pnlHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlHeader.Controls.Add(Me.lblClientAccountIDText)
        Me.pnlHeader.Controls.Add(Me.lblLoginID)
        Me.pnlHeader.Controls.Add(Me.lblExchangeID)
        Me.pnlHeader.Controls.Add(Me.BackOfficeButton)
        Me.pnlHeader.Controls.Add(Me.lblProductType)
        Me.pnlHeader.Controls.Add(Me.cmbContract)
        Me.pnlHeader.Controls.Add(Me.lblAtGtdStopLoss)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHeader.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlHeader.Location = New System.Drawing.Point(4, 4)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(890, 24)
        Me.pnlHeader.SkipBackColorOverride = False
        Me.pnlHeader.SkipForeColorOverride = False
        Me.pnlHeader.TabIndex = 0
        '
        'lblClientAccountIDText
        '
        Me.lblClientAccountIDText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblClientAccountIDText.AutoSize = True
        Me.lblClientAccountIDText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblClientAccountIDText.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblClientAccountIDText.Location = New System.Drawing.Point(64, 4)
        Me.lblClientAccountIDText.Name = "lblClientAccountIDText"
        Me.lblClientAccountIDText.Size = New System.Drawing.Size(27, 14)
        Me.lblClientAccountIDText.SkipBackColorOverride = False
        Me.lblClientAccountIDText.SkipFontOverride = True
        Me.lblClientAccountIDText.SkipForeColorOverride = False
        Me.lblClientAccountIDText.TabIndex = 0
        Me.lblClientAccountIDText.Text = "Info"
        Me.lblClientAccountIDText.Visible = False
        '
        'lblLoginID
        '
        Me.lblLoginID.AutoSize = True
        Me.lblLoginID.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLoginID.Location = New System.Drawing.Point(557, 3)
        Me.lblLoginID.Name = "lblLoginID"
        Me.lblLoginID.Size = New System.Drawing.Size(49, 18)
        Me.lblLoginID.SkipBackColorOverride = False
        Me.lblLoginID.SkipFontOverride = True
        Me.lblLoginID.SkipForeColorOverride = False
        Me.lblLoginID.TabIndex = 1
        Me.lblLoginID.Text = "Ref ID"
        Me.lblLoginID.UseVisualStyleBackColor = False
        Me.lblLoginID.Visible = False
        '
        'lblExchangeID
        '
        Me.lblExchangeID.AutoSize = True
        Me.lblExchangeID.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchangeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblExchangeID.Location = New System.Drawing.Point(609, 3)
        Me.lblExchangeID.Name = "lblExchangeID"
        Me.lblExchangeID.Size = New System.Drawing.Size(104, 18)
        Me.lblExchangeID.SkipBackColorOverride = False
        Me.lblExchangeID.SkipFontOverride = True
        Me.lblExchangeID.SkipForeColorOverride = False
        Me.lblExchangeID.TabIndex = 2
        Me.lblExchangeID.Text = "Exchange ID"
        Me.lblExchangeID.UseVisualStyleBackColor = False
        Me.lblExchangeID.Visible = False
        '
        'BackOfficeButton
        '
        Me.BackOfficeButton.ChangeBackGroundImageAtRunTime = False
        Me.BackOfficeButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.BackOfficeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BackOfficeButton.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.BackOfficeButton.Location = New System.Drawing.Point(730, 0)
        Me.BackOfficeButton.Name = "BackOfficeButton"
        Me.BackOfficeButton.OverrideForeColor = False
        Me.BackOfficeButton.Size = New System.Drawing.Size(79, 22)
        Me.BackOfficeButton.TabIndex = 3
        Me.BackOfficeButton.Text = "Run Report"
        Me.BackOfficeButton.UseVisualStyleBackColor = True
        Me.BackOfficeButton.Visible = False
        '
        'lblProductType
        '
        Me.lblProductType.ChangeBackGroundImageAtRunTime = False
        Me.lblProductType.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblProductType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblProductType.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblProductType.Location = New System.Drawing.Point(809, 0)
        Me.lblProductType.Name = "lblProductType"
        Me.lblProductType.OverrideForeColor = False
        Me.lblProductType.Size = New System.Drawing.Size(79, 22)
        Me.lblProductType.TabIndex = 3
        Me.lblProductType.Text = "Products"
        Me.lblProductType.UseVisualStyleBackColor = True
        Me.lblProductType.Visible = False
        '
        'cmbContract
        '
        Me.cmbContract.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbContract.BackColor = System.Drawing.Color.White
        Me.cmbContract.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbContract.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContract.FormattingEnabled = True
        Me.cmbContract.IS_ReadOnly = False
        Me.cmbContract.Location = New System.Drawing.Point(74, 0)
        Me.cmbContract.Name = "cmbContract"
        Me.cmbContract.Size = New System.Drawing.Size(60, 22)
        Me.cmbContract.TabIndex = 0
        '
        'lblAtGtdStopLoss
        '
        Me.lblAtGtdStopLoss.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAtGtdStopLoss.AutoSize = True
        Me.lblAtGtdStopLoss.BackColor = System.Drawing.SystemColors.Control
        Me.lblAtGtdStopLoss.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAtGtdStopLoss.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAtGtdStopLoss.Location = New System.Drawing.Point(3, 4)
        Me.lblAtGtdStopLoss.Name = "lblAtGtdStopLoss"
        Me.lblAtGtdStopLoss.Size = New System.Drawing.Size(62, 14)
        Me.lblAtGtdStopLoss.SkipBackColorOverride = False
        Me.lblAtGtdStopLoss.SkipFontOverride = True
        Me.lblAtGtdStopLoss.SkipForeColorOverride = False
        Me.lblAtGtdStopLoss.TabIndex = 0
        Me.lblAtGtdStopLoss.Text = "Multileg"
        '
        'pnlEntryGrid
        '
        Me.pnlEntryGrid.BackColor = System.Drawing.SystemColors.Control
        Me.pnlEntryGrid.Controls.Add(Me.btnLess)
        Me.pnlEntryGrid.Controls.Add(Me.cmbSign)
        Me.pnlEntryGrid.Controls.Add(Me.lblPrice2)
        Me.pnlEntryGrid.Controls.Add(Me.lblvalBackOfficeID)
        Me.pnlEntryGrid.Controls.Add(Me.cmbPrice2)
        Me.pnlEntryGrid.Controls.Add(Me.lblLeg1_Qty)
        Me.pnlEntryGrid.Controls.Add(Me.cmbQty1)
        Me.pnlEntryGrid.Controls.Add(Me.lblField3)
        Me.pnlEntryGrid.Controls.Add(Me.cmbField3)
        Me.pnlEntryGrid.Controls.Add(Me.lblField1)
        Me.pnlEntryGrid.Controls.Add(Me.cmbField1)
        Me.pnlEntryGrid.Controls.Add(Me.lblField5)
        Me.pnlEntryGrid.Controls.Add(Me.Panel1)
        Me.pnlEntryGrid.Controls.Add(Me.btnClearRefine)
        Me.pnlEntryGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEntryGrid.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlEntryGrid.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlEntryGrid.Location = New System.Drawing.Point(4, 117)
        Me.pnlEntryGrid.Name = "pnlEntryGrid"
        Me.pnlEntryGrid.Size = New System.Drawing.Size(890, 54)
        Me.pnlEntryGrid.SkipBackColorOverride = False
        Me.pnlEntryGrid.SkipForeColorOverride = False
        Me.pnlEntryGrid.TabIndex = 2
        '
        'btnLess
        '
        Me.btnLess.ChangeBackGroundImageAtRunTime = False
        Me.btnLess.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLess.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnLess.ForeColor = System.Drawing.Color.White
        Me.btnLess.Location = New System.Drawing.Point(803, 19)
        Me.btnLess.Name = "btnLess"
        Me.btnLess.OverrideForeColor = False
        Me.btnLess.Size = New System.Drawing.Size(80, 28)
        Me.btnLess.TabIndex = 39
        Me.btnLess.Text = "Save"
        Me.btnLess.Visible = True
        Me.btnLess.UseVisualStyleBackColor = False
        '
        'cmbSign
        '
        Me.cmbSign.BackColor = System.Drawing.Color.White
        Me.cmbSign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSign.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbSign.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbSign.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbSign.FormattingEnabled = True
        Me.cmbSign.IS_ReadOnly = False
        Me.cmbSign.Location = New System.Drawing.Point(563, 24)
        Me.cmbSign.Name = "cmbSign"
        Me.cmbSign.Size = New System.Drawing.Size(138, 22)
        Me.cmbSign.TabIndex = 36
        '
        'lblPrice2
        '
        Me.lblPrice2.AutoSize = True
        Me.lblPrice2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPrice2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblPrice2.Location = New System.Drawing.Point(585, 6)
        Me.lblPrice2.Name = "lblPrice2"
        Me.lblPrice2.Size = New System.Drawing.Size(97, 14)
        Me.lblPrice2.SkipBackColorOverride = False
        Me.lblPrice2.SkipFontOverride = True
        Me.lblPrice2.SkipForeColorOverride = False
        Me.lblPrice2.TabIndex = 35
        Me.lblPrice2.Text = "Price 2"
        '
        'lblvalBackOfficeID
        '
        Me.lblvalBackOfficeID.AutoSize = True
        Me.lblvalBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblvalBackOfficeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblvalBackOfficeID.Location = New System.Drawing.Point(121, 6)
        Me.lblvalBackOfficeID.Name = "lblvalBackOfficeID"
        Me.lblvalBackOfficeID.Size = New System.Drawing.Size(76, 14)
        Me.lblvalBackOfficeID.SkipBackColorOverride = False
        Me.lblvalBackOfficeID.SkipFontOverride = True
        Me.lblvalBackOfficeID.SkipForeColorOverride = False
        Me.lblvalBackOfficeID.TabIndex = 34
        Me.lblvalBackOfficeID.Text = "BackOfficeID"
        '
        'cmbPrice2
        '
        Me.cmbPrice2.BackColor = System.Drawing.Color.White
        Me.cmbPrice2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrice2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPrice2.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbPrice2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPrice2.FormattingEnabled = True
        Me.cmbPrice2.IS_ReadOnly = False
        Me.cmbPrice2.Location = New System.Drawing.Point(112, 24)
        Me.cmbPrice2.Name = "cmbPrice2"
        Me.cmbPrice2.Size = New System.Drawing.Size(106, 22)
        Me.cmbPrice2.TabIndex = 2
        '
        'lblLeg1_Qty
        '
        Me.lblLeg1_Qty.AutoSize = True
        Me.lblLeg1_Qty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_Qty.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLeg1_Qty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLeg1_Qty.Location = New System.Drawing.Point(341, 6)
        Me.lblLeg1_Qty.Name = "lblLeg1_Qty"
        Me.lblLeg1_Qty.Size = New System.Drawing.Size(43, 14)
        Me.lblLeg1_Qty.SkipBackColorOverride = False
        Me.lblLeg1_Qty.SkipFontOverride = True
        Me.lblLeg1_Qty.SkipForeColorOverride = False
        Me.lblLeg1_Qty.TabIndex = 32
        Me.lblLeg1_Qty.Text = "Qty(1)"
        '
        'cmbQty1
        '
        Me.cmbQty1.BackColor = System.Drawing.Color.White
        Me.cmbQty1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQty1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbQty1.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbQty1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbQty1.FormattingEnabled = True
        Me.cmbQty1.IS_ReadOnly = False
        Me.cmbQty1.Location = New System.Drawing.Point(334, 24)
        Me.cmbQty1.Name = "cmbQty1"
        Me.cmbQty1.Size = New System.Drawing.Size(73, 22)
        Me.cmbQty1.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblField3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblField3.Location = New System.Drawing.Point(230, 6)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(68, 14)
        Me.lblField3.SkipBackColorOverride = False
        Me.lblField3.SkipFontOverride = True
        Me.lblField3.SkipForeColorOverride = False
        Me.lblField3.TabIndex = 7
        Me.lblField3.Text = "Field 3"
        '
        'cmbField3
        '
        Me.cmbField3.BackColor = System.Drawing.Color.White
        Me.cmbField3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbField3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbField3.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbField3.IS_ReadOnly = False
        Me.cmbField3.Location = New System.Drawing.Point(226, 24)
        Me.cmbField3.Name = "cmbField3"
        Me.cmbField3.Size = New System.Drawing.Size(100, 22)
        Me.cmbField3.TabIndex = 2
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblField1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblField1.Location = New System.Drawing.Point(18, 6)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(57, 14)
        Me.lblField1.SkipBackColorOverride = False
        Me.lblField1.SkipFontOverride = True
        Me.lblField1.SkipForeColorOverride = False
        Me.lblField1.TabIndex = 7
        Me.lblField1.Text = "Field 1"
        '
        'cmbField1
        '
        Me.cmbField1.BackColor = System.Drawing.Color.White
        Me.cmbField1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbField1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbField1.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.cmbField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbField1.IS_ReadOnly = False
        Me.cmbField1.Location = New System.Drawing.Point(4, 24)
        Me.cmbField1.Name = "cmbField1"
        Me.cmbField1.Size = New System.Drawing.Size(100, 22)
        Me.cmbField1.TabIndex = 1
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblField5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblField5.Location = New System.Drawing.Point(456, 6)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(37, 14)
        Me.lblField5.SkipBackColorOverride = False
        Me.lblField5.SkipFontOverride = True
        Me.lblField5.SkipForeColorOverride = False
        Me.lblField5.TabIndex = 5
        Me.lblField5.Text = "Field 5"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.CheckInstrumentFlag = False
        Me.Panel1.CurrentDMA_Broker = Nothing
        Me.Panel1.Font = New System.Drawing.Font(GUI.FontName, 8.25!)
        Me.Panel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(415, 24)
        Me.Panel1.LoginDetails = Nothing
        Me.Panel1.Name = "Panel1"
        Me.Panel1.SearchInstitutionalClientsOnly = False
        Me.Panel1.ShowAccountPrefix = False
        Me.Panel1.Size = New System.Drawing.Size(140, 21)
        Me.Panel1.SkipOverride = False
        Me.Panel1.TabIndex = 4
        Me.Panel1.UserId = 0
        '
        'btnClearRefine
        '
        Me.btnClearRefine.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearRefine.ChangeBackGroundImageAtRunTime = False
        Me.btnClearRefine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClearRefine.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearRefine.Location = New System.Drawing.Point(710, 21)
        Me.btnClearRefine.Name = "btnClearRefine"
        Me.btnClearRefine.OverrideForeColor = False
        Me.btnClearRefine.Size = New System.Drawing.Size(80, 28)
        Me.btnClearRefine.TabIndex = 4
        Me.btnClearRefine.Text = "Generate"
        Me.btnClearRefine.UseVisualStyleBackColor = True
        '
        'pnlBase
        '
        Me.pnlBase.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBase.Controls.Add(Me.pnlControls)
        Me.pnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBase.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlBase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlBase.Location = New System.Drawing.Point(4, 35)
        Me.pnlBase.Name = "pnlBase"
        Me.pnlBase.Size = New System.Drawing.Size(890, 75)
        Me.pnlBase.SkipBackColorOverride = False
        Me.pnlBase.SkipForeColorOverride = False
        Me.pnlBase.TabIndex = 1
        '
        'pnlControls
        '
        Me.pnlControls.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlControls.Controls.Add(Me.lblLeg1_OrderTypeText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_OrderExchangeText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_ActionText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_DisclosedQtyText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_OrderQtyText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_ProductTypeText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_InstCodeText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_EnteredPriceText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_ValidityText)
        Me.pnlControls.Controls.Add(Me.lblLeg1_Tag2426Text)
        Me.pnlControls.Controls.Add(Me.lblLeg1_DateText)
        Me.pnlControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlControls.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlControls.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(890, 21)
        Me.pnlControls.SkipBackColorOverride = True
        Me.pnlControls.SkipForeColorOverride = True
        Me.pnlControls.TabIndex = 0
        '
        'lblLeg1_OrderTypeText
        '
        Me.lblLeg1_OrderTypeText.AutoSize = True
        Me.lblLeg1_OrderTypeText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_OrderTypeText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_OrderTypeText.Location = New System.Drawing.Point(727, 4)
        Me.lblLeg1_OrderTypeText.Name = "lblLeg1_OrderTypeText"
        Me.lblLeg1_OrderTypeText.Size = New System.Drawing.Size(NO_OF_PARAMETERS, 14)
        Me.lblLeg1_OrderTypeText.SkipBackColorOverride = False
        Me.lblLeg1_OrderTypeText.SkipFontOverride = True
        Me.lblLeg1_OrderTypeText.SkipForeColorOverride = True
        Me.lblLeg1_OrderTypeText.TabIndex = 10
        Me.lblLeg1_OrderTypeText.Text = "Order1 Type"
        Me.lblLeg1_OrderTypeText.Visible = False
        '
        'lblLeg1_OrderExchangeText
        '
        Me.lblLeg1_OrderExchangeText.AutoSize = True
        Me.lblLeg1_OrderExchangeText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_OrderExchangeText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_OrderExchangeText.Location = New System.Drawing.Point(757, 4)
        Me.lblLeg1_OrderExchangeText.Name = "lblLeg1_OrderExchangeText"
        Me.lblLeg1_OrderExchangeText.Size = New System.Drawing.Size(63, 14)
        Me.lblLeg1_OrderExchangeText.SkipBackColorOverride = False
        Me.lblLeg1_OrderExchangeText.SkipFontOverride = True
        Me.lblLeg1_OrderExchangeText.SkipForeColorOverride = True
        Me.lblLeg1_OrderExchangeText.TabIndex = 9
        Me.lblLeg1_OrderExchangeText.Text = "Exchange"
        '
        'lblLeg1_ActionText
        '
        Me.lblLeg1_ActionText.AutoSize = True
        Me.lblLeg1_ActionText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_ActionText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_ActionText.Location = New System.Drawing.Point(665, 4)
        Me.lblLeg1_ActionText.Name = "lblLeg1_ActionText"
        Me.lblLeg1_ActionText.Size = New System.Drawing.Size(64, 14)
        Me.lblLeg1_ActionText.SkipBackColorOverride = False
        Me.lblLeg1_ActionText.SkipFontOverride = True
        Me.lblLeg1_ActionText.SkipForeColorOverride = True
        Me.lblLeg1_ActionText.TabIndex = 8
        Me.lblLeg1_ActionText.Text = "Order Qty"
        '
        'lblLeg1_DisclosedQtyText
        '
        Me.lblLeg1_DisclosedQtyText.AutoSize = True
        Me.lblLeg1_DisclosedQtyText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_DisclosedQtyText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLeg1_DisclosedQtyText.Location = New System.Drawing.Point(362, 4)
        Me.lblLeg1_DisclosedQtyText.Name = "lblLeg1_DisclosedQtyText"
        Me.lblLeg1_DisclosedQtyText.Size = New System.Drawing.Size(40, 14)
        Me.lblLeg1_DisclosedQtyText.SkipBackColorOverride = True
        Me.lblLeg1_DisclosedQtyText.SkipFontOverride = True
        Me.lblLeg1_DisclosedQtyText.SkipForeColorOverride = True
        Me.lblLeg1_DisclosedQtyText.TabIndex = 7
        Me.lblLeg1_DisclosedQtyText.Text = "Price1"
        '
        'lblLeg1_OrderQtyText
        '
        Me.lblLeg1_OrderQtyText.AutoSize = True
        Me.lblLeg1_OrderQtyText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_OrderQtyText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_OrderQtyText.Location = New System.Drawing.Point(653, 4)
        Me.lblLeg1_OrderQtyText.Name = "lblLeg1_OrderQtyText"
        Me.lblLeg1_OrderQtyText.Size = New System.Drawing.Size(60, 14)
        Me.lblLeg1_OrderQtyText.SkipBackColorOverride = False
        Me.lblLeg1_OrderQtyText.SkipFontOverride = True
        Me.lblLeg1_OrderQtyText.SkipForeColorOverride = True
        Me.lblLeg1_OrderQtyText.TabIndex = 6
        Me.lblLeg1_OrderQtyText.Text = "Inst. Type"
        Me.lblLeg1_OrderQtyText.Visible = False
        '
        'lblLeg1_ProductTypeText
        '
        Me.lblLeg1_ProductTypeText.AutoSize = True
        Me.lblLeg1_ProductTypeText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_ProductTypeText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_ProductTypeText.Location = New System.Drawing.Point(600, 4)
        Me.lblLeg1_ProductTypeText.Name = "lblLeg1_ProductTypeText"
        Me.lblLeg1_ProductTypeText.Size = New System.Drawing.Size(29, 14)
        Me.lblLeg1_ProductTypeText.SkipBackColorOverride = False
        Me.lblLeg1_ProductTypeText.SkipFontOverride = True
        Me.lblLeg1_ProductTypeText.SkipForeColorOverride = True
        Me.lblLeg1_ProductTypeText.TabIndex = 5
        Me.lblLeg1_ProductTypeText.Text = "Type"
        Me.lblLeg1_ProductTypeText.Visible = True
        '
        'lblLeg1_InstCodeText
        '
        Me.lblLeg1_InstCodeText.AutoSize = True
        Me.lblLeg1_InstCodeText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_InstCodeText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_InstCodeText.Location = New System.Drawing.Point(535, 4)
        Me.lblLeg1_InstCodeText.Name = "lblLeg1_InstCodeText"
        Me.lblLeg1_InstCodeText.Size = New System.Drawing.Size(25, 14)
        Me.lblLeg1_InstCodeText.SkipBackColorOverride = False
        Me.lblLeg1_InstCodeText.SkipFontOverride = True
        Me.lblLeg1_InstCodeText.SkipForeColorOverride = True
        Me.lblLeg1_InstCodeText.TabIndex = 4
        Me.lblLeg1_InstCodeText.Text = "Sign"
        '
        'lblLeg1_EnteredPriceText
        '
        Me.lblLeg1_EnteredPriceText.AutoSize = True
        Me.lblLeg1_EnteredPriceText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_EnteredPriceText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_EnteredPriceText.Location = New System.Drawing.Point(434, 4)
        Me.lblLeg1_EnteredPriceText.Name = "lblLeg1_EnteredPriceText"
        Me.lblLeg1_EnteredPriceText.Size = New System.Drawing.Size(67, 14)
        Me.lblLeg1_EnteredPriceText.SkipBackColorOverride = False
        Me.lblLeg1_EnteredPriceText.SkipFontOverride = True
        Me.lblLeg1_EnteredPriceText.SkipForeColorOverride = True
        Me.lblLeg1_EnteredPriceText.TabIndex = 3
        Me.lblLeg1_EnteredPriceText.Text = "Instrument"
        '
        'lblLeg1_ValidityText
        '
        Me.lblLeg1_ValidityText.AutoSize = True
        Me.lblLeg1_ValidityText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_ValidityText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_ValidityText.Location = New System.Drawing.Point(171, 4)
        Me.lblLeg1_ValidityText.Name = "lblLeg1_ValidityText"
        Me.lblLeg1_ValidityText.Size = New System.Drawing.Size(48, 14)
        Me.lblLeg1_ValidityText.SkipBackColorOverride = False
        Me.lblLeg1_ValidityText.SkipFontOverride = True
        Me.lblLeg1_ValidityText.SkipForeColorOverride = True
        Me.lblLeg1_ValidityText.TabIndex = 2
        Me.lblLeg1_ValidityText.Text = "Contract"
        '
        'lblLeg1_Tag2426Text
        '
        Me.lblLeg1_Tag2426Text.AutoSize = True
        Me.lblLeg1_Tag2426Text.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_Tag2426Text.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_Tag2426Text.Location = New System.Drawing.Point(2, 4)
        Me.lblLeg1_Tag2426Text.Name = "lblLeg1_Tag2426Text"
        Me.lblLeg1_Tag2426Text.Size = New System.Drawing.Size(50, 14)
        Me.lblLeg1_Tag2426Text.SkipBackColorOverride = False
        Me.lblLeg1_Tag2426Text.SkipFontOverride = True
        Me.lblLeg1_Tag2426Text.SkipForeColorOverride = True
        Me.lblLeg1_Tag2426Text.TabIndex = 1
        Me.lblLeg1_Tag2426Text.Text = "Cl. Acc"
        '
        'lblLeg1_DateText
        '
        Me.lblLeg1_DateText.AutoSize = True
        Me.lblLeg1_DateText.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLeg1_DateText.ForeColor = System.Drawing.Color.Black
        Me.lblLeg1_DateText.Location = New System.Drawing.Point(82, 4)
        Me.lblLeg1_DateText.Name = "lblLeg1_DateText"
        Me.lblLeg1_DateText.Size = New System.Drawing.Size(46, 14)
        Me.lblLeg1_DateText.SkipBackColorOverride = False
        Me.lblLeg1_DateText.SkipFontOverride = True
        Me.lblLeg1_DateText.SkipForeColorOverride = True
        Me.lblLeg1_DateText.TabIndex = 0
        Me.lblLeg1_DateText.Text = "Price"
        '
        'lblvalBackOfficeID
        '
        Me.lblvalBackOfficeID.AutoSize = True
        Me.lblvalBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblvalBackOfficeID.Font = New System.Drawing.Font(GUI.FontName, 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblvalBackOfficeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblvalBackOfficeID.Location = New System.Drawing.Point(137, 6)
        Me.lblvalBackOfficeID.Name = "lblvalBackOfficeID"
        Me.lblvalBackOfficeID.Size = New System.Drawing.Size(76, 14)
        Me.lblvalBackOfficeID.SkipBackColorOverride = False
        Me.lblvalBackOfficeID.SkipFontOverride = True
        Me.lblvalBackOfficeID.SkipForeColorOverride = False
        Me.lblvalBackOfficeID.TabIndex = 34
        Me.lblvalBackOfficeID.Text = "BackOfficeID"
        '
        'frmMultilegOrderEntryPanel
        '
        Me.AcceptButton = Me.btnClearRefine
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 200)
        Me.Controls.Add(Me.tblOrderEntry)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.IS_OpenInTab = False
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(894, 150)
        Me.MyText = "Multileg Order entry"
        Me.Name = "frmMultilegOrderEntryPanel"
        Me.ShowInTaskbar = False
        Me.SkipForeColorOverride = True
        Me.Text = "Multileg Order entry"
        Me.Controls.SetChildIndex(Me.tblOrderEntry, 0)
        Me.tblOrderEntry.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlEntryGrid.ResumeLayout(False)
        Me.pnlEntryGrid.PerformLayout()
        Me.pnlBase.ResumeLayout(False)
        Me.pnlControls.ResumeLayout(False)
        Me.pnlControls.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BackOfficeButton As GUI.cmpButton
    Friend WithEvents btnClearRefine As GUI.cmpButton
    Friend WithEvents btnLess As GUI.cmpButton
    Friend WithEvents cmbContract As GUI.cmpCombobox
    Friend WithEvents cmbField1 As GUI.cmpCombobox
    Friend WithEvents cmbField3 As GUI.cmpCombobox
    Friend WithEvents cmbPrice2 As GUI.cmpCombobox
    Friend WithEvents cmbQty1 As GUI.cmpCombobox
    Friend WithEvents cmbSign As GUI.cmpCombobox
    Friend WithEvents lblAtGtdStopLoss As GUI.cmpLabel
    Friend WithEvents lblClientAccountIDText As GUI.cmpLabel
    Friend WithEvents lblExchangeID As GUI.cmpCheckbox
    Friend WithEvents lblField1 As GUI.cmpLabel
    Friend WithEvents lblField3 As GUI.cmpLabel
    Friend WithEvents lblField5 As GUI.cmpLabel
    Friend WithEvents lblLeg1_ActionText As GUI.cmpLabel
    Friend WithEvents lblLeg1_DateText As GUI.cmpLabel
    Friend WithEvents lblLeg1_DisclosedQtyText As GUI.cmpLabel
    Friend WithEvents lblLeg1_EnteredPriceText As GUI.cmpLabel
    Friend WithEvents lblLeg1_InstCodeText As GUI.cmpLabel
    Friend WithEvents lblLeg1_OrderExchangeText As GUI.cmpLabel
    Friend WithEvents lblLeg1_OrderQtyText As GUI.cmpLabel
    Friend WithEvents lblLeg1_OrderTypeText As GUI.cmpLabel
    Friend WithEvents lblLeg1_ProductTypeText As GUI.cmpLabel
    Friend WithEvents lblLeg1_Qty As GUI.cmpLabel
    Friend WithEvents lblLeg1_Tag2426Text As GUI.cmpLabel
    Friend WithEvents lblLeg1_ValidityText As GUI.cmpLabel
    Friend WithEvents lblLoginID As GUI.cmpCheckbox
    Friend WithEvents lblPrice2 As GUI.cmpLabel
    Friend WithEvents lblProductType As GUI.cmpButton
    Friend WithEvents lblvalBackOfficeID As GUI.cmpLabel
    Friend WithEvents Panel1 As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlControls As GUI.cmpPanel
    Friend WithEvents pnlEntryGrid As GUI.cmpPanel
    Friend WithEvents pnlHeader As GUI.cmpPanel
    Friend WithEvents tblOrderEntry As System.Windows.Forms.TableLayoutPanel
End Class
