<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm6A_7A
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlInheritedList = New InheritedList.InheritedVirtualListfast()
        Me.pnlOrderEntry = New GUI.cmpPanel(Me.components)
        Me.chkBlockDeal = New GUI.cmpCheckbox(Me.components)
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.btnADD = New GUI.cmpButton(Me.components)
        Me.lblComments = New GUI.cmpLabel(Me.components)
        Me.txtComment = New GUI.cmpTextbox(Me.components)
        Me.txtContractNumber = New GUI.cmpTextbox(Me.components)
        Me.lblSettDate = New GUI.cmpLabel(Me.components)
        Me.dtpSettelmentDate = New System.Windows.Forms.DateTimePicker()
        Me.txtSettlementNo = New GUI.cmpTextbox(Me.components)
        Me.txtContractValue = New GUI.cmpTextbox(Me.components)
        Me.cboDelivery = New GUI.cmpCombobox(Me.components)
        Me.lblContractDate = New GUI.cmpLabel(Me.components)
        Me.dtpContractDate = New System.Windows.Forms.DateTimePicker()
        Me.txtCustodian = New GUI.cmpTextbox(Me.components)
        Me.ctlSymbols = New GUI.AutoCompleteTextBox()
        Me.lblScrip = New GUI.cmpLabel(Me.components)
        Me.txtVolume = New GUI.cmpTextbox(Me.components)
        Me.lblLoginId = New GUI.cmpLabel(Me.components)
        Me.ctlBackOfficeID = New LoginBackOfficeIdControl.BackOffice()
        Me.grpBuySell = New GUI.cmpGroupBox(Me.components)
        Me.radBuy = New GUI.cmpRadioButton(Me.components)
        Me.chkSell = New GUI.cmpRadioButton(Me.components)
        Me.lblQty = New GUI.cmpLabel(Me.components)
        Me.lblContractValue = New GUI.cmpLabel(Me.components)
        Me.lblContractNo = New GUI.cmpLabel(Me.components)
        Me.lblCustodianID = New GUI.cmpLabel(Me.components)
        Me.lblSettlementNo = New GUI.cmpLabel(Me.components)
        Me.lblDelivery = New GUI.cmpLabel(Me.components)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOrderEntry.SuspendLayout()
        Me.grpBuySell.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlInheritedList
        '
        Me.ctlInheritedList.AllowColumnReorder = True
        Me.ctlInheritedList.AllowTextFileSaveOption = False
        Me.ctlInheritedList.AutoAdjustSize = False
        Me.ctlInheritedList.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlInheritedList.CheckBoxes = False
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ControlIndex = CType(1, Short)
        Me.ctlInheritedList.DisableRightClick = False
        Me.ctlInheritedList.Dock = System.Windows.Forms.DockStyle.Top
        Me.ctlInheritedList.FetchNSaveToZALRORO = False
        Me.ctlInheritedList.ForeColor = System.Drawing.Color.White
        Me.ctlInheritedList.FullRowSelect = True
        Me.ctlInheritedList.HideSelection = False
        Me.ctlInheritedList.IsCollapsed = False
        Me.ctlInheritedList.IsSkipOverrideBackColor = False
        Me.ctlInheritedList.IsSkipOverrideFont = False
        Me.ctlInheritedList.IsSkipOverrideForeColor = False
        Me.ctlInheritedList.IsTotalIncluded = False
        Me.ctlInheritedList.Location = New System.Drawing.Point(0, 0)
        Me.ctlInheritedList.Name = "ctlInheritedList"
        Me.ctlInheritedList.OverlayText.TextColor = System.Drawing.Color.Red
        Me.ctlInheritedList.OverriddeFont = Nothing
        Me.ctlInheritedList.RowIndexOfTotals = -1
        Me.ctlInheritedList.SaveCheckBoxColumn = False
        Me.ctlInheritedList.ScreenId = Nothing
        Me.ctlInheritedList.ShowCommandMenuOnRightClick = True
        Me.ctlInheritedList.ShowContextMenu = True
        Me.ctlInheritedList.ShowGetColumnsWidth = False
        Me.ctlInheritedList.ShowGroups = False
        Me.ctlInheritedList.ShowListviewColorSetting = False
        Me.ctlInheritedList.ShowSaveSettings = True
        Me.ctlInheritedList.ShowSaveToTextFile = True
        Me.ctlInheritedList.ShowSelectColumns = True
        Me.ctlInheritedList.Size = New System.Drawing.Size(940, 263)
        Me.ctlInheritedList.stopFlicker = False
        Me.ctlInheritedList.TabIndex = 0
        Me.ctlInheritedList.Title = Constants.General.BLANK
        Me.ctlInheritedList.TotalIncluded = False
        Me.ctlInheritedList.UseCompatibleStateImageBehavior = False
        Me.ctlInheritedList.View = System.Windows.Forms.View.Details
        Me.ctlInheritedList.VirtualMode = True
        '
        'pnlOrderEntry
        '
        Me.pnlOrderEntry.BackColor = System.Drawing.SystemColors.Control
        Me.pnlOrderEntry.Controls.Add(Me.chkBlockDeal)
        Me.pnlOrderEntry.Controls.Add(Me.btnRefresh)
        Me.pnlOrderEntry.Controls.Add(Me.btnADD)
        Me.pnlOrderEntry.Controls.Add(Me.lblComments)
        Me.pnlOrderEntry.Controls.Add(Me.txtComment)
        Me.pnlOrderEntry.Controls.Add(Me.txtContractNumber)
        Me.pnlOrderEntry.Controls.Add(Me.lblSettDate)
        Me.pnlOrderEntry.Controls.Add(Me.dtpSettelmentDate)
        Me.pnlOrderEntry.Controls.Add(Me.txtSettlementNo)
        Me.pnlOrderEntry.Controls.Add(Me.txtContractValue)
        Me.pnlOrderEntry.Controls.Add(Me.cboDelivery)
        Me.pnlOrderEntry.Controls.Add(Me.lblContractDate)
        Me.pnlOrderEntry.Controls.Add(Me.dtpContractDate)
        Me.pnlOrderEntry.Controls.Add(Me.txtCustodian)
        Me.pnlOrderEntry.Controls.Add(Me.ctlSymbols)
        Me.pnlOrderEntry.Controls.Add(Me.lblScrip)
        Me.pnlOrderEntry.Controls.Add(Me.txtVolume)
        Me.pnlOrderEntry.Controls.Add(Me.lblLoginId)
        Me.pnlOrderEntry.Controls.Add(Me.ctlBackOfficeID)
        Me.pnlOrderEntry.Controls.Add(Me.grpBuySell)
        Me.pnlOrderEntry.Controls.Add(Me.lblQty)
        Me.pnlOrderEntry.Controls.Add(Me.lblContractValue)
        Me.pnlOrderEntry.Controls.Add(Me.lblContractNo)
        Me.pnlOrderEntry.Controls.Add(Me.lblCustodianID)
        Me.pnlOrderEntry.Controls.Add(Me.lblSettlementNo)
        Me.pnlOrderEntry.Controls.Add(Me.lblDelivery)
        Me.pnlOrderEntry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOrderEntry.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderEntry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlOrderEntry.Location = New System.Drawing.Point(0, 263)
        Me.pnlOrderEntry.Name = "pnlOrderEntry"
        Me.pnlOrderEntry.Size = New System.Drawing.Size(940, 88)
        Me.pnlOrderEntry.SkipBackColorOverride = False
        Me.pnlOrderEntry.SkipForeColorOverride = False
        Me.pnlOrderEntry.TabIndex = 2
        '
        'chkBlockDeal
        '
        Me.chkBlockDeal.AutoSize = True
        Me.chkBlockDeal.BackColor = System.Drawing.SystemColors.Control
        Me.chkBlockDeal.Checked = True
        Me.chkBlockDeal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBlockDeal.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.chkBlockDeal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBlockDeal.Location = New System.Drawing.Point(556, 47)
        Me.chkBlockDeal.Name = "chkBlockDeal"
        Me.chkBlockDeal.Size = New System.Drawing.Size(78, 17)
        Me.chkBlockDeal.SkipBackColorOverride = False
        Me.chkBlockDeal.SkipFontOverride = False
        Me.chkBlockDeal.SkipForeColorOverride = False
        Me.chkBlockDeal.TabIndex = 11
        Me.chkBlockDeal.Text = "Block Deal"
        Me.chkBlockDeal.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(739, 71)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(77, 23)
        Me.btnRefresh.TabIndex = 14
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.ChangeBackGroundImageAtRunTime = False
        Me.btnADD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnADD.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnADD.Location = New System.Drawing.Point(842, 71)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.OverrideForeColor = False
        Me.btnADD.Size = New System.Drawing.Size(77, 23)
        Me.btnADD.TabIndex = 13
        Me.btnADD.Text = "&Execute"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.BackColor = System.Drawing.SystemColors.Control
        Me.lblComments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblComments.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblComments.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComments.Location = New System.Drawing.Point(643, 47)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.Size = New System.Drawing.Size(51, 13)
        Me.lblComments.SkipBackColorOverride = False
        Me.lblComments.SkipFontOverride = False
        Me.lblComments.SkipForeColorOverride = False
        Me.lblComments.TabIndex = 23
        Me.lblComments.Text = "Settle. No"
        '
        'txtComment
        '
        Me.txtComment.BackColor = System.Drawing.Color.White
        Me.txtComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtComment.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtComment.Location = New System.Drawing.Point(698, 45)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(237, 20)
        Me.txtComment.TabIndex = 12
        '
        'txtContractNumber
        '
        Me.txtContractNumber.BackColor = System.Drawing.Color.White
        Me.txtContractNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContractNumber.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtContractNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtContractNumber.Location = New System.Drawing.Point(529, 14)
        Me.txtContractNumber.Name = "txtContractNumber"
        Me.txtContractNumber.Size = New System.Drawing.Size(88, 20)
        Me.txtContractNumber.TabIndex = 4
        '
        'lblSettDate
        '
        Me.lblSettDate.AutoSize = True
        Me.lblSettDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettDate.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblSettDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettDate.Location = New System.Drawing.Point(301, 47)
        Me.lblSettDate.Name = "lblSettDate"
        Me.lblSettDate.Size = New System.Drawing.Size(52, 13)
        Me.lblSettDate.SkipBackColorOverride = False
        Me.lblSettDate.SkipFontOverride = False
        Me.lblSettDate.SkipForeColorOverride = False
        Me.lblSettDate.TabIndex = 18
        Me.lblSettDate.Text = "Delivery"
        '
        'dtpSettelmentDate
        '
        Me.dtpSettelmentDate.CustomFormat = "dd MMM yyyy"
        Me.dtpSettelmentDate.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSettelmentDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpSettelmentDate.Location = New System.Drawing.Point(355, 45)
        Me.dtpSettelmentDate.Name = "dtpSettelmentDate"
        Me.dtpSettelmentDate.Size = New System.Drawing.Size(84, 20)
        Me.dtpSettelmentDate.TabIndex = 9
        '
        'txtSettlementNo
        '
        Me.txtSettlementNo.BackColor = System.Drawing.Color.White
        Me.txtSettlementNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSettlementNo.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtSettlementNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSettlementNo.Location = New System.Drawing.Point(227, 45)
        Me.txtSettlementNo.Name = "txtSettlementNo"
        Me.txtSettlementNo.Size = New System.Drawing.Size(70, 20)
        Me.txtSettlementNo.TabIndex = 8
        '
        'txtContractValue
        '
        Me.txtContractValue.BackColor = System.Drawing.Color.White
        Me.txtContractValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtContractValue.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtContractValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtContractValue.Location = New System.Drawing.Point(698, 14)
        Me.txtContractValue.Name = "txtContractValue"
        Me.txtContractValue.Size = New System.Drawing.Size(77, 20)
        Me.txtContractValue.TabIndex = 5
        '
        'cboDelivery
        '
        Me.cboDelivery.BackColor = System.Drawing.Color.White
        Me.cboDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDelivery.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.cboDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDelivery.FormattingEnabled = True
        Me.cboDelivery.IS_ReadOnly = False
        Me.cboDelivery.Items.AddRange(New Object() {Constants.DropDownContract.HeldInPool, Constants.DropDownContract.AllOrNone})
        Me.cboDelivery.Location = New System.Drawing.Point(489, 45)
        Me.cboDelivery.Name = "cboDelivery"
        Me.cboDelivery.Size = New System.Drawing.Size(60, 21)
        Me.cboDelivery.TabIndex = 10
        '
        'lblContractDate
        '
        Me.lblContractDate.AutoSize = True
        Me.lblContractDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractDate.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblContractDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractDate.Location = New System.Drawing.Point(778, 17)
        Me.lblContractDate.Name = "lblContractDate"
        Me.lblContractDate.Size = New System.Drawing.Size(73, 13)
        Me.lblContractDate.SkipBackColorOverride = False
        Me.lblContractDate.SkipFontOverride = False
        Me.lblContractDate.SkipForeColorOverride = False
        Me.lblContractDate.TabIndex = 12
        Me.lblContractDate.Text = "Contract No"
        '
        'dtpContractDate
        '
        Me.dtpContractDate.CustomFormat = "dd MMM yyyy"
        Me.dtpContractDate.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpContractDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpContractDate.Location = New System.Drawing.Point(851, 14)
        Me.dtpContractDate.Name = "dtpContractDate"
        Me.dtpContractDate.Size = New System.Drawing.Size(84, 20)
        Me.dtpContractDate.TabIndex = 6
        '
        'txtCustodian
        '
        Me.txtCustodian.BackColor = System.Drawing.Color.White
        Me.txtCustodian.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCustodian.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtCustodian.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtCustodian.Location = New System.Drawing.Point(62, 14)
        Me.txtCustodian.Name = "txtCustodian"
        Me.txtCustodian.Size = New System.Drawing.Size(70, 20)
        Me.txtCustodian.TabIndex = 0
        '
        'ctlSymbols
        '
        Me.ctlSymbols.BackColor = System.Drawing.Color.White
        Me.ctlSymbols.Choices = New String() {}
        Me.ctlSymbols.ChoiceswithBlank = New String() {}
        Me.ctlSymbols.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ctlSymbols.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.ctlSymbols.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlSymbols.FormattingEnabled = True
        Me.ctlSymbols.IS_ReadOnly = False
        Me.ctlSymbols.Items.AddRange(New Object() {Constants.General.BLANK, Constants.General.BLANK, Constants.General.BLANK, Constants.General.BLANK, Constants.General.BLANK, Constants.General.BLANK, Constants.General.BLANK})
        Me.ctlSymbols.Location = New System.Drawing.Point(227, 17)
        Me.ctlSymbols.Name = "ctlSymbols"
        Me.ctlSymbols.Size = New System.Drawing.Size(114, 21)
        Me.ctlSymbols.TabIndex = 2
        '
        'lblScrip
        '
        Me.lblScrip.AutoSize = True
        Me.lblScrip.BackColor = System.Drawing.SystemColors.Control
        Me.lblScrip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScrip.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblScrip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScrip.Location = New System.Drawing.Point(185, 17)
        Me.lblScrip.Name = "lblScrip"
        Me.lblScrip.Size = New System.Drawing.Size(41, 13)
        Me.lblScrip.SkipBackColorOverride = False
        Me.lblScrip.SkipFontOverride = False
        Me.lblScrip.SkipForeColorOverride = False
        Me.lblScrip.TabIndex = 5
        Me.lblScrip.Text = "Scrip"
        '
        'txtVolume
        '
        Me.txtVolume.BackColor = System.Drawing.Color.White
        Me.txtVolume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtVolume.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.txtVolume.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtVolume.Location = New System.Drawing.Point(372, 14)
        Me.txtVolume.Name = "txtVolume"
        Me.txtVolume.Size = New System.Drawing.Size(67, 20)
        Me.txtVolume.TabIndex = 3
        '
        'lblLoginId
        '
        Me.lblLoginId.AutoSize = True
        Me.lblLoginId.BackColor = System.Drawing.SystemColors.Control
        Me.lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblLoginId.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoginId.Location = New System.Drawing.Point(1, 47)
        Me.lblLoginId.Name = "lblLoginId"
        Me.lblLoginId.Size = New System.Drawing.Size(33, 13)
        Me.lblLoginId.SkipBackColorOverride = False
        Me.lblLoginId.SkipFontOverride = False
        Me.lblLoginId.SkipForeColorOverride = False
        Me.lblLoginId.TabIndex = 1
        Me.lblLoginId.Text = "Cust"
        '
        'ctlBackOfficeID
        '
        Me.ctlBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeID.CheckInstrumentFlag = False
        Me.ctlBackOfficeID.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.ctlBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeID.Location = New System.Drawing.Point(42, 45)
        Me.ctlBackOfficeID.LoginDetails = Nothing
        Me.ctlBackOfficeID.Name = "ctlBackOfficeID"
        Me.ctlBackOfficeID.SearchInstitutionalClientsOnly = False
        Me.ctlBackOfficeID.ShowAccountPrefix = False
        Me.ctlBackOfficeID.Size = New System.Drawing.Size(141, 21)
        Me.ctlBackOfficeID.SkipOverride = False
        Me.ctlBackOfficeID.TabIndex = 7
        Me.ctlBackOfficeID.UserId = 0
        '
        'grpBuySell
        '
        Me.grpBuySell.BackColor = System.Drawing.SystemColors.Control
        Me.grpBuySell.Controls.Add(Me.radBuy)
        Me.grpBuySell.Controls.Add(Me.chkSell)
        Me.grpBuySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpBuySell.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.grpBuySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpBuySell.Location = New System.Drawing.Point(136, -3)
        Me.grpBuySell.Name = "grpBuySell"
        Me.grpBuySell.Size = New System.Drawing.Size(48, 47)
        Me.grpBuySell.SkipBackColorOverride = False
        Me.grpBuySell.SkipFontOverride = False
        Me.grpBuySell.SkipForeColorOverride = False
        Me.grpBuySell.TabIndex = 1
        Me.grpBuySell.TabStop = False
        '
        'radBuy
        '
        Me.radBuy.AutoSize = True
        Me.radBuy.BackColor = System.Drawing.SystemColors.Control
        Me.radBuy.Checked = True
        Me.radBuy.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.radBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radBuy.Location = New System.Drawing.Point(4, 9)
        Me.radBuy.Name = "radBuy"
        Me.radBuy.Size = New System.Drawing.Size(43, 17)
        Me.radBuy.SkipBackColorOverride = False
        Me.radBuy.SkipFontOverride = False
        Me.radBuy.SkipForeColorOverride = False
        Me.radBuy.TabIndex = 0
        Me.radBuy.TabStop = True
        Me.radBuy.Text = "Buy"
        Me.radBuy.UseVisualStyleBackColor = False
        '
        'chkSell
        '
        Me.chkSell.AutoSize = True
        Me.chkSell.BackColor = System.Drawing.SystemColors.Control
        Me.chkSell.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.chkSell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSell.Location = New System.Drawing.Point(4, 27)
        Me.chkSell.Name = "chkSell"
        Me.chkSell.Size = New System.Drawing.Size(42, 17)
        Me.chkSell.SkipBackColorOverride = False
        Me.chkSell.SkipFontOverride = False
        Me.chkSell.SkipForeColorOverride = False
        Me.chkSell.TabIndex = 1
        Me.chkSell.Text = "Sell"
        Me.chkSell.UseVisualStyleBackColor = False
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.BackColor = System.Drawing.SystemColors.Control
        Me.lblQty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblQty.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblQty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQty.Location = New System.Drawing.Point(346, 17)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(23, 13)
        Me.lblQty.SkipBackColorOverride = False
        Me.lblQty.SkipFontOverride = False
        Me.lblQty.SkipForeColorOverride = False
        Me.lblQty.TabIndex = 4
        Me.lblQty.Text = "Qty"
        '
        'lblContractValue
        '
        Me.lblContractValue.AutoSize = True
        Me.lblContractValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractValue.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblContractValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractValue.Location = New System.Drawing.Point(618, 17)
        Me.lblContractValue.Name = "lblContractValue"
        Me.lblContractValue.Size = New System.Drawing.Size(77, 13)
        Me.lblContractValue.SkipBackColorOverride = False
        Me.lblContractValue.SkipFontOverride = False
        Me.lblContractValue.SkipForeColorOverride = False
        Me.lblContractValue.TabIndex = 10
        Me.lblContractValue.Text = "Contract Val"
        '
        'lblContractNo
        '
        Me.lblContractNo.AutoSize = True
        Me.lblContractNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblContractNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblContractNo.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblContractNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblContractNo.Location = New System.Drawing.Point(441, 17)
        Me.lblContractNo.Name = "lblContractNo"
        Me.lblContractNo.Size = New System.Drawing.Size(87, 13)
        Me.lblContractNo.SkipBackColorOverride = False
        Me.lblContractNo.SkipFontOverride = False
        Me.lblContractNo.SkipForeColorOverride = False
        Me.lblContractNo.TabIndex = 20
        Me.lblContractNo.Text = "Delivery Basis"
        '
        'lblCustodianID
        '
        Me.lblCustodianID.AutoSize = True
        Me.lblCustodianID.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustodianID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCustodianID.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblCustodianID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCustodianID.Location = New System.Drawing.Point(1, 17)
        Me.lblCustodianID.Name = "lblCustodianID"
        Me.lblCustodianID.Size = New System.Drawing.Size(54, 13)
        Me.lblCustodianID.SkipBackColorOverride = False
        Me.lblCustodianID.SkipFontOverride = False
        Me.lblCustodianID.SkipForeColorOverride = False
        Me.lblCustodianID.TabIndex = 8
        Me.lblCustodianID.Text = "Comment"
        '
        'lblSettlementNo
        '
        Me.lblSettlementNo.AutoSize = True
        Me.lblSettlementNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblSettlementNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSettlementNo.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblSettlementNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSettlementNo.Location = New System.Drawing.Point(186, 47)
        Me.lblSettlementNo.Name = "lblSettlementNo"
        Me.lblSettlementNo.Size = New System.Drawing.Size(43, 13)
        Me.lblSettlementNo.SkipBackColorOverride = False
        Me.lblSettlementNo.SkipFontOverride = False
        Me.lblSettlementNo.SkipForeColorOverride = False
        Me.lblSettlementNo.TabIndex = 16
        Me.lblSettlementNo.Text = "Contract"
        '
        'lblDelivery
        '
        Me.lblDelivery.AutoSize = True
        Me.lblDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.lblDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDelivery.Font = New System.Drawing.Font(Constants.General.FONT_NAME, 8.25!)
        Me.lblDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDelivery.Location = New System.Drawing.Point(441, 47)
        Me.lblDelivery.Name = "lblDelivery"
        Me.lblDelivery.Size = New System.Drawing.Size(45, 13)
        Me.lblDelivery.SkipBackColorOverride = False
        Me.lblDelivery.SkipFontOverride = False
        Me.lblDelivery.SkipForeColorOverride = False
        Me.lblDelivery.TabIndex = 13
        Me.lblDelivery.Text = "Delivery"
        '
        'frm6A_7A
        '
        Me.AcceptButton = Me.btnADD
        Me.AllowWinStateSave = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(940, 373)
        Me.Controls.Add(Me.pnlOrderEntry)
        Me.Controls.Add(Me.ctlInheritedList)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_MWLinked = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MyText = "B+.32"
        Me.Name = "frm6A_7A"
        Me.ShowInTaskbar = False
        Me.Text = "B+.32"
        Me.Controls.SetChildIndex(Me.ctlInheritedList, 0)
        Me.Controls.SetChildIndex(Me.pnlOrderEntry, 0)
        CType(Me.ctlInheritedList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOrderEntry.ResumeLayout(False)
        Me.pnlOrderEntry.PerformLayout()
        Me.grpBuySell.ResumeLayout(False)
        Me.grpBuySell.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents pnlOrderEntry As GUI.cmpPanel
    Friend WithEvents lblQty As GUI.cmpLabel
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents ctlBackOfficeID As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents grpBuySell As GUI.cmpGroupBox
    Friend WithEvents chkSell As GUI.cmpRadioButton
    Friend WithEvents radBuy As GUI.cmpRadioButton
    Friend WithEvents lblCustodianID As GUI.cmpLabel
    Friend WithEvents txtCustodian As GUI.cmpTextbox
    Friend WithEvents ctlSymbols As GUI.AutoCompleteTextBox
    Friend WithEvents lblScrip As GUI.cmpLabel
    Friend WithEvents cboDelivery As GUI.cmpCombobox
    Friend WithEvents lblDelivery As GUI.cmpLabel
    Friend WithEvents lblContractDate As GUI.cmpLabel
    Friend WithEvents dtpContractDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblContractValue As GUI.cmpLabel
    Friend WithEvents txtContractValue As GUI.cmpTextbox
    Friend WithEvents lblContractNo As GUI.cmpLabel
    Friend WithEvents txtContractNumber As GUI.cmpTextbox
    Friend WithEvents lblSettDate As GUI.cmpLabel
    Friend WithEvents dtpSettelmentDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSettlementNo As GUI.cmpTextbox
    Friend WithEvents lblSettlementNo As GUI.cmpLabel
    Friend WithEvents lblComments As GUI.cmpLabel
    Friend WithEvents txtComment As GUI.cmpTextbox
    Friend WithEvents btnADD As GUI.cmpButton
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents chkBlockDeal As GUI.cmpCheckbox
End Class
