Imports System.ComponentModel
Imports GUI.cmpCheckbox
Imports GUI.cmpCombobox
Imports GUI.cmpUserControl
Imports Infrastructure.CustomColor
Imports Infrastructure.Delegates.General
Imports Infrastructure.Interfaces.Dates
Imports Infrastructure.Interfaces.GUI.Delegate
Imports Infrastructure.Interfaces.Other
Imports Infrastructure.Interfaces.Timing
Imports Infrastructure.Repositories.Other
Imports Infrastructure.Repositories.Timing
Imports LoginBackOfficeIdControl
Imports Search.Interfaces.Constants
Imports Search.Interfaces.Entities
Imports Infrastructure.Interfaces.Other.Enums
Imports Infrastructure.StaticClasses.Other
Imports Utilities
Imports Search
Imports Constants
Imports GUI
Imports Infrastructure
Imports ExpiryDateControl
Imports Constants.Constants


Namespace SearchControl
Partial Public Class SearchControl
    Inherits cmpUserControl


#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlControlHolder = New System.Windows.Forms.Panel
        Me.tbpControlHolder = New System.Windows.Forms.TableLayoutPanel
        Me.cboFilterBy = New GUI.cmpCombobox(Me.components)
        Me.lblFilterBy = New GUI.cmpLabel(Me.components)
        Me.txtSubAccountNo = New GUI.cmpTextbox(Me.components)
        Me.pnlAccountNo = New GUI.cmpPanel(Me.components)
        Me.pnlSubAccountNo = New GUI.cmpPanel(Me.components)
        Me.tblpnlSubAccountNo = New System.Windows.Forms.TableLayoutPanel
        Me.pnlSubAccountValue = New GUI.cmpPanel(Me.components)
        Me.tblpnlSubAccountValue = New System.Windows.Forms.TableLayoutPanel
        Me.lblSubAccountNo = New GUI.cmpLabel(Me.components)
        Me.pnlQtyOptions = New GUI.cmpPanel(Me.components)
        Me.rdoQtyPercent = New GUI.cmpRadioButton(Me.components)
        Me.rdoExecutedQty = New GUI.cmpRadioButton(Me.components)
        Me.chkTime = New GUI.cmpCheckbox(Me.components)
        Me.pnlOrderType = New GUI.cmpPanel(Me.components)
        Me.tblpnlOrderType = New System.Windows.Forms.TableLayoutPanel
        Me.pnlExchangeFlag = New GUI.cmpPanel(Me.components)
        Me.tblpnlExchangeFlag = New System.Windows.Forms.TableLayoutPanel
        Me.lblExchangeFlag = New GUI.cmpLabel(Me.components)
        Me.cboExchangeFlag = New GUI.cmpCombobox(Me.components)
        Me.pnlSession = New GUI.cmpPanel(Me.components)
        Me.tblpnlSession = New System.Windows.Forms.TableLayoutPanel
        Me.cboSession = New GUI.cmpCombobox(Me.components)
        Me.lblSession = New GUI.cmpLabel(Me.components)
        Me.pnlExchangeDetails = New GUI.cmpPanel(Me.components)
        Me.pnlMaturityMonthYear = New System.Windows.Forms.Panel
        Me.tblpnlMaturityMonthYear = New System.Windows.Forms.TableLayoutPanel
        Me.lblMaturityMonthYear = New GUI.cmpLabel(Me.components)
        Me.ExpiryDateControl1 = New ExpiryDateControl.ExpiryDateControl
        Me.pnlExchangeSeqNumber = New System.Windows.Forms.Panel
        Me.tblpnlExchangeSeqNumber = New System.Windows.Forms.TableLayoutPanel
        Me.lblExchangeSeqNumber = New GUI.cmpLabel(Me.components)
        Me.cboExchangeSeqNumber = New GUI.cmpCombobox(Me.components)
        Me.pnlReportingEntity = New System.Windows.Forms.Panel
        Me.tblpnlReportingEntity = New System.Windows.Forms.TableLayoutPanel
        Me.lblReportingEntity = New GUI.cmpLabel(Me.components)
        Me.cboReportingEntity = New GUI.cmpCombobox(Me.components)
        Me.pnlStation = New System.Windows.Forms.Panel
        Me.tblpnlStation = New System.Windows.Forms.TableLayoutPanel
        Me.lblStation = New GUI.cmpLabel(Me.components)
        Me.cboStation = New GUI.cmpCombobox(Me.components)
        Me.pnlDeliveringCP = New GUI.cmpPanel(Me.components)
        Me.tblpnlDeliveringCP = New System.Windows.Forms.TableLayoutPanel
        Me.cboDeliveringCP = New GUI.AutoCompleteTextBox
        Me.lblDeliveringCP = New GUI.cmpLabel(Me.components)
        Me.pnlCurrency = New System.Windows.Forms.Panel
        Me.tblpnlCurrency = New System.Windows.Forms.TableLayoutPanel
        Me.ddlCurrency = New GUI.cmpCombobox(Me.components)
        Me.lblCurrency = New GUI.cmpLabel(Me.components)
        Me.pnlOrderDetails = New GUI.cmpPanel(Me.components)
        Me.pnlOrderSource = New System.Windows.Forms.Panel
        Me.tblpnlOrderSource = New System.Windows.Forms.TableLayoutPanel
        Me.lblOrderSource = New GUI.cmpLabel(Me.components)
        Me.cboOrderSource = New GUI.cmpCombobox(Me.components)
        Me.pnlExpireDate = New System.Windows.Forms.Panel
        Me.tblpnlExpireDate = New System.Windows.Forms.TableLayoutPanel
        Me.lblExpireDate = New GUI.cmpLabel(Me.components)
        Me.cmpDateExpiry = New ExpiryDateControl.ExpiryDateControl
        Me.cboExpiryDate = New GUI.cmpCombobox(Me.components)
        Me.pnlSequenceNumber = New GUI.cmpPanel(Me.components)
        Me.pnlSequence = New System.Windows.Forms.Panel
        Me.tblpnlSequence = New System.Windows.Forms.TableLayoutPanel
        Me.txtSequenceNumber = New GUI.cmpTextbox(Me.components)
        Me.lblSequenceNumber = New GUI.cmpLabel(Me.components)
        Me.pnlCounterparty = New GUI.cmpPanel(Me.components)
        Me.tblpnlCounterparty = New System.Windows.Forms.TableLayoutPanel
        Me.txtAccount = New GUI.cmpTextbox(Me.components)
        Me.pnlCounterpartyList = New GUI.cmpPanel(Me.components)
        Me.cboCounterparty1 = New GUI.AutoCompleteTextBox
        Me.cboCounterparty2 = New GUI.AutoCompleteTextBox
        Me.lblAccount = New GUI.cmpLabel(Me.components)
        Me.lblCounterparty = New GUI.cmpLabel(Me.components)
        Me.tblpnlSender = New System.Windows.Forms.TableLayoutPanel
        Me.cmpBackOffice = New LoginBackOfficeIdControl.BackOffice
        Me.lblSender = New GUI.cmpLabel(Me.components)
        Me.pnlSender = New GUI.cmpPanel(Me.components)
        Me.pnlSenderHolder = New GUI.cmpPanel(Me.components)
        Me.tblpnlSecurityCode = New System.Windows.Forms.TableLayoutPanel
        Me.cboCCP = New GUI.cmpCombobox(Me.components)
        Me.lblCCP = New GUI.cmpLabel(Me.components)
        Me.cboTrueCurrency = New GUI.cmpCombobox(Me.components)
        Me.cboBackOfficeID = New GUI.cmpCombobox(Me.components)
        Me.lblBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.lblTrueCurrency = New GUI.cmpLabel(Me.components)
        Me.pnlSecurityCode = New GUI.cmpPanel(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.pnlControlHolder.SuspendLayout()
        Me.tbpControlHolder.SuspendLayout()
        Me.pnlAccountNo.SuspendLayout()
        Me.pnlSubAccountNo.SuspendLayout()
        Me.tblpnlSubAccountNo.SuspendLayout()
        Me.pnlSubAccountValue.SuspendLayout()
        Me.tblpnlSubAccountValue.SuspendLayout()
        Me.pnlQtyOptions.SuspendLayout()
        Me.pnlOrderType.SuspendLayout()
        Me.tblpnlOrderType.SuspendLayout()
        Me.pnlExchangeFlag.SuspendLayout()
        Me.tblpnlExchangeFlag.SuspendLayout()
        Me.pnlSession.SuspendLayout()
        Me.tblpnlSession.SuspendLayout()
        Me.pnlExchangeDetails.SuspendLayout()
        Me.pnlMaturityMonthYear.SuspendLayout()
        Me.tblpnlMaturityMonthYear.SuspendLayout()
        Me.pnlExchangeSeqNumber.SuspendLayout()
        Me.tblpnlExchangeSeqNumber.SuspendLayout()
        Me.pnlReportingEntity.SuspendLayout()
        Me.tblpnlReportingEntity.SuspendLayout()
        Me.pnlStation.SuspendLayout()
        Me.tblpnlStation.SuspendLayout()
        Me.pnlDeliveringCP.SuspendLayout()
        Me.tblpnlDeliveringCP.SuspendLayout()
        Me.pnlCurrency.SuspendLayout()
        Me.tblpnlCurrency.SuspendLayout()
        Me.pnlOrderDetails.SuspendLayout()
        Me.pnlOrderSource.SuspendLayout()
        Me.tblpnlOrderSource.SuspendLayout()
        Me.pnlExpireDate.SuspendLayout()
        Me.tblpnlExpireDate.SuspendLayout()
        Me.cmpDateExpiry.SuspendLayout()
        Me.pnlSequenceNumber.SuspendLayout()
        Me.pnlSequence.SuspendLayout()
        Me.tblpnlSequence.SuspendLayout()
        Me.pnlCounterparty.SuspendLayout()
        Me.tblpnlCounterparty.SuspendLayout()
        Me.pnlCounterpartyList.SuspendLayout()
        Me.pnlSecurityCode.SuspendLayout()
        Me.tblpnlSecurityCode.SuspendLayout()
        Me.pnlSender.SuspendLayout()
        Me.pnlSenderHolder.SuspendLayout()
        Me.tblpnlSender.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlControlHolder
        '
        Me.pnlControlHolder.BackColor = System.Drawing.Color.Transparent
        Me.pnlControlHolder.Controls.Add(Me.tbpControlHolder)
        Me.pnlControlHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlControlHolder.Location = New System.Drawing.Point(0, 129)
        Me.pnlControlHolder.Name = "pnlControlHolder"
        Me.pnlControlHolder.Size = New System.Drawing.Size(240, 27)
        Me.pnlControlHolder.TabIndex = 4
        '
        'tbpControlHolder
        '
        Me.tbpControlHolder.ColumnCount = 2
        Me.tbpControlHolder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tbpControlHolder.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tbpControlHolder.Controls.Add(Me.cboFilterBy, 1, 0)
        Me.tbpControlHolder.Controls.Add(Me.lblFilterBy, 0, 0)
        Me.tbpControlHolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbpControlHolder.Location = New System.Drawing.Point(0, 0)
        Me.tbpControlHolder.Name = "tbpControlHolder"
        Me.tbpControlHolder.RowCount = 1
        Me.tbpControlHolder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tbpControlHolder.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tbpControlHolder.Size = New System.Drawing.Size(240, 27)
        Me.tbpControlHolder.TabIndex = 7
        '
        'cboFilterBy
        '
        Me.cboFilterBy.BackColor = System.Drawing.Color.White
        Me.cboFilterBy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboFilterBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilterBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboFilterBy.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboFilterBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboFilterBy.IS_ReadOnly = False
        Me.cboFilterBy.Location = New System.Drawing.Point(75, 3)
        Me.cboFilterBy.Name = "cboFilterBy"
        Me.cboFilterBy.Size = New System.Drawing.Size(162, 21)
        Me.cboFilterBy.TabIndex = 0
        '
        'lblFilterBy
        '
        Me.lblFilterBy.AutoSize = True
        Me.lblFilterBy.BackColor = System.Drawing.Color.Transparent
        Me.lblFilterBy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblFilterBy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFilterBy.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblFilterBy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblFilterBy.Location = New System.Drawing.Point(3, 0)
        Me.lblFilterBy.Name = "lblFilterBy"
        Me.lblFilterBy.Size = New System.Drawing.Size(66, 27)
        Me.lblFilterBy.SkipBackColorOverride = False
        Me.lblFilterBy.SkipFontOverride = True
        Me.lblFilterBy.SkipForeColorOverride = False
        Me.lblFilterBy.TabIndex = 1
        Me.lblFilterBy.Text = "Filter By :"
        Me.lblFilterBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSubAccountNo
        '
        Me.txtSubAccountNo.BackColor = System.Drawing.Color.White
        Me.txtSubAccountNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSubAccountNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSubAccountNo.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.txtSubAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSubAccountNo.Location = New System.Drawing.Point(28, 3)
        Me.txtSubAccountNo.MaxLength = 15
        Me.txtSubAccountNo.Name = "txtSubAccountNo"
        Me.txtSubAccountNo.Size = New System.Drawing.Size(95, 20)
        Me.txtSubAccountNo.TabIndex = 0
        Me.txtSubAccountNo.Visible = False
        '
        'pnlAccountNo
        '
        Me.pnlAccountNo.AutoSize = True
        Me.pnlAccountNo.BackColor = System.Drawing.SystemColors.Window
        Me.pnlAccountNo.Controls.Add(Me.pnlSubAccountNo)
        Me.pnlAccountNo.Controls.Add(Me.pnlOrderType)
        Me.pnlAccountNo.Controls.Add(Me.pnlExchangeDetails)
        Me.pnlAccountNo.Controls.Add(Me.pnlOrderDetails)
        Me.pnlAccountNo.Controls.Add(Me.pnlSecurityCode)
        Me.pnlAccountNo.Controls.Add(Me.pnlSender)
        Me.pnlAccountNo.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlAccountNo.Location = New System.Drawing.Point(3, 6)
        Me.pnlAccountNo.Name = "pnlAccountNo"
        Me.pnlAccountNo.Size = New System.Drawing.Size(240, 535)
        Me.pnlAccountNo.SkipBackColorOverride = False
        Me.pnlAccountNo.SkipForeColorOverride = False
        Me.pnlAccountNo.TabIndex = 0
        '
        'pnlSubAccountNo
        '
        Me.pnlSubAccountNo.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSubAccountNo.Controls.Add(Me.tblpnlSubAccountNo)
        Me.pnlSubAccountNo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSubAccountNo.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSubAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlSubAccountNo.Location = New System.Drawing.Point(0, 474)
        Me.pnlSubAccountNo.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSubAccountNo.Name = "pnlSubAccountNo"
        Me.pnlSubAccountNo.Size = New System.Drawing.Size(240, 61)
        Me.pnlSubAccountNo.SkipBackColorOverride = False
        Me.pnlSubAccountNo.SkipForeColorOverride = False
        Me.pnlSubAccountNo.TabIndex = 5
        '
        'tblpnlSubAccountNo
        '
        Me.tblpnlSubAccountNo.ColumnCount = 2
        Me.tblpnlSubAccountNo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.tblpnlSubAccountNo.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.tblpnlSubAccountNo.Controls.Add(Me.pnlSubAccountValue, 1, 0)
        Me.tblpnlSubAccountNo.Controls.Add(Me.pnlQtyOptions, 0, 0)
        Me.tblpnlSubAccountNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlSubAccountNo.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSubAccountNo.Name = "tblpnlSubAccountNo"
        Me.tblpnlSubAccountNo.RowCount = 1
        Me.tblpnlSubAccountNo.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlSubAccountNo.Size = New System.Drawing.Size(240, 61)
        Me.tblpnlSubAccountNo.TabIndex = 11
        '
        'pnlSubAccountValue
        '
        Me.pnlSubAccountValue.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSubAccountValue.Controls.Add(Me.tblpnlSubAccountValue)
        Me.pnlSubAccountValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSubAccountValue.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSubAccountValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlSubAccountValue.Location = New System.Drawing.Point(111, 3)
        Me.pnlSubAccountValue.Name = "pnlSubAccountValue"
        Me.pnlSubAccountValue.Size = New System.Drawing.Size(126, 55)
        Me.pnlSubAccountValue.SkipBackColorOverride = False
        Me.pnlSubAccountValue.SkipForeColorOverride = False
        Me.pnlSubAccountValue.TabIndex = 1
        Me.pnlSubAccountValue.Visible = False
        '
        'tblpnlSubAccountValue
        '
        Me.tblpnlSubAccountValue.ColumnCount = 2
        Me.tblpnlSubAccountValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tblpnlSubAccountValue.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.tblpnlSubAccountValue.Controls.Add(Me.txtSubAccountNo, 1, 0)
        Me.tblpnlSubAccountValue.Controls.Add(Me.lblSubAccountNo, 0, 0)
        Me.tblpnlSubAccountValue.Dock = System.Windows.Forms.DockStyle.Top
        Me.tblpnlSubAccountValue.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSubAccountValue.Name = "tblpnlSubAccountValue"
        Me.tblpnlSubAccountValue.RowCount = 1
        Me.tblpnlSubAccountValue.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlSubAccountValue.Size = New System.Drawing.Size(126, 34)
        Me.tblpnlSubAccountValue.TabIndex = 0
        '
        'lblSubAccountNo
        '
        Me.lblSubAccountNo.AutoSize = True
        Me.lblSubAccountNo.BackColor = System.Drawing.SystemColors.Window
        Me.lblSubAccountNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSubAccountNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSubAccountNo.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblSubAccountNo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblSubAccountNo.Location = New System.Drawing.Point(3, 0)
        Me.lblSubAccountNo.Name = "lblSubAccountNo"
        Me.lblSubAccountNo.Size = New System.Drawing.Size(19, 34)
        Me.lblSubAccountNo.SkipBackColorOverride = False
        Me.lblSubAccountNo.SkipFontOverride = True
        Me.lblSubAccountNo.SkipForeColorOverride = False
        Me.lblSubAccountNo.TabIndex = 0
        Me.lblSubAccountNo.Text = "Sub :"
        Me.lblSubAccountNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSubAccountNo.Visible = False
        '
        'pnlQtyOptions
        '
        Me.pnlQtyOptions.BackColor = System.Drawing.SystemColors.Window
        Me.pnlQtyOptions.Controls.Add(Me.rdoQtyPercent)
        Me.pnlQtyOptions.Controls.Add(Me.rdoExecutedQty)
        Me.pnlQtyOptions.Controls.Add(Me.chkTime)
        Me.pnlQtyOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQtyOptions.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlQtyOptions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlQtyOptions.Location = New System.Drawing.Point(3, 3)
        Me.pnlQtyOptions.Name = "pnlQtyOptions"
        Me.pnlQtyOptions.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlQtyOptions.Size = New System.Drawing.Size(102, 55)
        Me.pnlQtyOptions.SkipBackColorOverride = False
        Me.pnlQtyOptions.SkipForeColorOverride = False
        Me.pnlQtyOptions.TabIndex = 0
        Me.pnlQtyOptions.Visible = False
        '
        'rdoQtyPercent
        '
        Me.rdoQtyPercent.BackColor = System.Drawing.SystemColors.Window
        Me.rdoQtyPercent.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoQtyPercent.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.rdoQtyPercent.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.rdoQtyPercent.Location = New System.Drawing.Point(2, 34)
        Me.rdoQtyPercent.Name = "rdoQtyPercent"
        Me.rdoQtyPercent.Size = New System.Drawing.Size(98, 16)
        Me.rdoQtyPercent.SkipBackColorOverride = False
        Me.rdoQtyPercent.SkipFontOverride = False
        Me.rdoQtyPercent.SkipForeColorOverride = False
        Me.rdoQtyPercent.TabIndex = 2
        Me.rdoQtyPercent.TabStop = True
        Me.rdoQtyPercent.Text = "Qty > 0%"
        Me.ToolTip1.SetToolTip(Me.rdoQtyPercent, "Qty > 0%")
        Me.rdoQtyPercent.UseVisualStyleBackColor = False
        '
        'rdoExecutedQty
        '
        Me.rdoExecutedQty.BackColor = System.Drawing.SystemColors.Window
        Me.rdoExecutedQty.Dock = System.Windows.Forms.DockStyle.Top
        Me.rdoExecutedQty.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.rdoExecutedQty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.rdoExecutedQty.Location = New System.Drawing.Point(2, 18)
        Me.rdoExecutedQty.Name = "rdoExecutedQty"
        Me.rdoExecutedQty.Size = New System.Drawing.Size(98, 16)
        Me.rdoExecutedQty.SkipBackColorOverride = False
        Me.rdoExecutedQty.SkipFontOverride = False
        Me.rdoExecutedQty.SkipForeColorOverride = False
        Me.rdoExecutedQty.TabIndex = 1
        Me.rdoExecutedQty.TabStop = True
        Me.rdoExecutedQty.Text = "Executed Qty > 0"
        Me.ToolTip1.SetToolTip(Me.rdoExecutedQty, "Executed Qty > 0")
        Me.rdoExecutedQty.UseVisualStyleBackColor = False
        '
        'chkTime
        '
        Me.chkTime.BackColor = System.Drawing.SystemColors.Window
        Me.chkTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkTime.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.chkTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.chkTime.Location = New System.Drawing.Point(2, 2)
        Me.chkTime.Name = "chkTime"
        Me.chkTime.Size = New System.Drawing.Size(98, 16)
        Me.chkTime.SkipBackColorOverride = False
        Me.chkTime.SkipFontOverride = False
        Me.chkTime.SkipForeColorOverride = False
        Me.chkTime.TabIndex = 0
        Me.chkTime.Text = "Time"
        Me.ToolTip1.SetToolTip(Me.chkTime, "Time")
        Me.chkTime.UseVisualStyleBackColor = False
        '
        'pnlOrderType
        '
        Me.pnlOrderType.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOrderType.Controls.Add(Me.tblpnlOrderType)
        Me.pnlOrderType.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrderType.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlOrderType.Location = New System.Drawing.Point(0, 420)
        Me.pnlOrderType.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOrderType.Name = "pnlOrderType"
        Me.pnlOrderType.Size = New System.Drawing.Size(240, 54)
        Me.pnlOrderType.SkipBackColorOverride = False
        Me.pnlOrderType.SkipForeColorOverride = False
        Me.pnlOrderType.TabIndex = 4
        '
        'tblpnlOrderType
        '
        Me.tblpnlOrderType.ColumnCount = 1
        Me.tblpnlOrderType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlOrderType.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlOrderType.Controls.Add(Me.pnlExchangeFlag, 0, 0)
        Me.tblpnlOrderType.Controls.Add(Me.pnlSession, 0, 1)
        Me.tblpnlOrderType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlOrderType.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlOrderType.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlOrderType.Name = "tblpnlOrderType"
        Me.tblpnlOrderType.RowCount = 2
        Me.tblpnlOrderType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlOrderType.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlOrderType.Size = New System.Drawing.Size(240, 54)
        Me.tblpnlOrderType.TabIndex = 0
        '
        'pnlExchangeFlag
        '
        Me.pnlExchangeFlag.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchangeFlag.Controls.Add(Me.tblpnlExchangeFlag)
        Me.pnlExchangeFlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlExchangeFlag.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchangeFlag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlExchangeFlag.Location = New System.Drawing.Point(0, 0)
        Me.pnlExchangeFlag.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExchangeFlag.Name = "pnlExchangeFlag"
        Me.pnlExchangeFlag.Size = New System.Drawing.Size(240, 27)
        Me.pnlExchangeFlag.SkipBackColorOverride = False
        Me.pnlExchangeFlag.SkipForeColorOverride = False
        Me.pnlExchangeFlag.TabIndex = 0
        '
        'tblpnlExchangeFlag
        '
        Me.tblpnlExchangeFlag.ColumnCount = 2
        Me.tblpnlExchangeFlag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlExchangeFlag.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlExchangeFlag.Controls.Add(Me.lblExchangeFlag, 0, 0)
        Me.tblpnlExchangeFlag.Controls.Add(Me.cboExchangeFlag, 1, 0)
        Me.tblpnlExchangeFlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlExchangeFlag.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlExchangeFlag.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlExchangeFlag.Name = "tblpnlExchangeFlag"
        Me.tblpnlExchangeFlag.RowCount = 1
        Me.tblpnlExchangeFlag.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlExchangeFlag.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlExchangeFlag.TabIndex = 0
        '
        'lblExchangeFlag
        '
        Me.lblExchangeFlag.AutoSize = True
        Me.lblExchangeFlag.BackColor = System.Drawing.SystemColors.Window
        Me.lblExchangeFlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExchangeFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchangeFlag.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblExchangeFlag.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblExchangeFlag.Location = New System.Drawing.Point(3, 0)
        Me.lblExchangeFlag.Name = "lblExchangeFlag"
        Me.lblExchangeFlag.Size = New System.Drawing.Size(66, 27)
        Me.lblExchangeFlag.SkipBackColorOverride = False
        Me.lblExchangeFlag.SkipFontOverride = True
        Me.lblExchangeFlag.SkipForeColorOverride = False
        Me.lblExchangeFlag.TabIndex = 0
        Me.lblExchangeFlag.Text = "Exchange Flag"
        Me.lblExchangeFlag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboExchangeFlag
        '
        Me.cboExchangeFlag.BackColor = System.Drawing.Color.White
        Me.cboExchangeFlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboExchangeFlag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchangeFlag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchangeFlag.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboExchangeFlag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchangeFlag.IS_ReadOnly = False
        Me.cboExchangeFlag.Location = New System.Drawing.Point(75, 3)
        Me.cboExchangeFlag.Name = "cboExchangeFlag"
        Me.cboExchangeFlag.Size = New System.Drawing.Size(162, 21)
        Me.cboExchangeFlag.TabIndex = 1
        '
        'pnlSession
        '
        Me.pnlSession.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSession.Controls.Add(Me.tblpnlSession)
        Me.pnlSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSession.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSession.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlSession.Location = New System.Drawing.Point(0, 27)
        Me.pnlSession.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSession.Name = "pnlSession"
        Me.pnlSession.Size = New System.Drawing.Size(240, 27)
        Me.pnlSession.SkipBackColorOverride = False
        Me.pnlSession.SkipForeColorOverride = False
        Me.pnlSession.TabIndex = 1
        '
        'tblpnlSession
        '
        Me.tblpnlSession.ColumnCount = 2
        Me.tblpnlSession.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlSession.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlSession.Controls.Add(Me.cboSession, 1, 0)
        Me.tblpnlSession.Controls.Add(Me.lblSession, 0, 0)
        Me.tblpnlSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlSession.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSession.Name = "tblpnlSession"
        Me.tblpnlSession.RowCount = 1
        Me.tblpnlSession.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlSession.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlSession.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlSession.TabIndex = 0
        '
        'cboSession
        '
        Me.cboSession.BackColor = System.Drawing.Color.White
        Me.cboSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboSession.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboSession.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboSession.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSession.IS_ReadOnly = False
        Me.cboSession.Location = New System.Drawing.Point(75, 3)
        Me.cboSession.Name = "cboSession"
        Me.cboSession.Size = New System.Drawing.Size(162, 21)
        Me.cboSession.TabIndex = 1
        '
        'lblSession
        '
        Me.lblSession.AutoSize = True
        Me.lblSession.BackColor = System.Drawing.SystemColors.Window
        Me.lblSession.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSession.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSession.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblSession.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblSession.Location = New System.Drawing.Point(3, 0)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(66, 27)
        Me.lblSession.SkipBackColorOverride = False
        Me.lblSession.SkipFontOverride = True
        Me.lblSession.SkipForeColorOverride = False
        Me.lblSession.TabIndex = 0
        Me.lblSession.Text = "Session :"
        Me.lblSession.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlExchangeDetails
        '
        Me.pnlExchangeDetails.AutoSize = True
        Me.pnlExchangeDetails.BackColor = System.Drawing.SystemColors.Window
        Me.pnlExchangeDetails.Controls.Add(Me.pnlMaturityMonthYear)
        Me.pnlExchangeDetails.Controls.Add(Me.pnlExchangeSeqNumber)
        Me.pnlExchangeDetails.Controls.Add(Me.pnlReportingEntity)
        Me.pnlExchangeDetails.Controls.Add(Me.pnlStation)
        Me.pnlExchangeDetails.Controls.Add(Me.pnlDeliveringCP)
        Me.pnlExchangeDetails.Controls.Add(Me.pnlCurrency)
        Me.pnlExchangeDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExchangeDetails.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlExchangeDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlExchangeDetails.Location = New System.Drawing.Point(0, 258)
        Me.pnlExchangeDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExchangeDetails.Name = "pnlExchangeDetails"
        Me.pnlExchangeDetails.Size = New System.Drawing.Size(240, 162)
        Me.pnlExchangeDetails.SkipBackColorOverride = False
        Me.pnlExchangeDetails.SkipForeColorOverride = False
        Me.pnlExchangeDetails.TabIndex = 4
        Me.pnlExchangeDetails.Visible = False
        '
        'pnlMaturityMonthYear
        '
        Me.pnlMaturityMonthYear.BackColor = System.Drawing.Color.Transparent
        Me.pnlMaturityMonthYear.Controls.Add(Me.tblpnlMaturityMonthYear)
        Me.pnlMaturityMonthYear.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMaturityMonthYear.Location = New System.Drawing.Point(0, 135)
        Me.pnlMaturityMonthYear.Name = "pnlMaturityMonthYear"
        Me.pnlMaturityMonthYear.Size = New System.Drawing.Size(240, 27)
        Me.pnlMaturityMonthYear.TabIndex = 1
        '
        'tblpnlMaturityMonthYear
        '
        Me.tblpnlMaturityMonthYear.ColumnCount = 2
        Me.tblpnlMaturityMonthYear.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlMaturityMonthYear.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlMaturityMonthYear.Controls.Add(Me.lblMaturityMonthYear, 0, 0)
        Me.tblpnlMaturityMonthYear.Controls.Add(Me.ExpiryDateControl1, 1, 0)
        Me.tblpnlMaturityMonthYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlMaturityMonthYear.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlMaturityMonthYear.Name = "tblpnlMaturityMonthYear"
        Me.tblpnlMaturityMonthYear.RowCount = 1
        Me.tblpnlMaturityMonthYear.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlMaturityMonthYear.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlMaturityMonthYear.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlMaturityMonthYear.TabIndex = 13
        '
        'lblMaturityMonthYear
        '
        Me.lblMaturityMonthYear.AutoSize = True
        Me.lblMaturityMonthYear.BackColor = System.Drawing.Color.Transparent
        Me.lblMaturityMonthYear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblMaturityMonthYear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMaturityMonthYear.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblMaturityMonthYear.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblMaturityMonthYear.Location = New System.Drawing.Point(3, 0)
        Me.lblMaturityMonthYear.Name = "lblMaturityMonthYear"
        Me.lblMaturityMonthYear.Size = New System.Drawing.Size(66, 27)
        Me.lblMaturityMonthYear.SkipBackColorOverride = False
        Me.lblMaturityMonthYear.SkipFontOverride = True
        Me.lblMaturityMonthYear.SkipForeColorOverride = False
        Me.lblMaturityMonthYear.TabIndex = 1
        Me.lblMaturityMonthYear.Text = "Maturity :"
        Me.lblMaturityMonthYear.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExpiryDateControl1
        '
        Me.ExpiryDateControl1.BackColor = System.Drawing.SystemColors.Window
        Me.ExpiryDateControl1.CurrentDate = New Date(CType(0, Long))
        Me.ExpiryDateControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpiryDateControl1.ExpiryDate = ""
        Me.ExpiryDateControl1.ExpiryDates = Nothing
        Me.ExpiryDateControl1.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.ExpiryDateControl1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExpiryDateControl1.Format = Nothing
        Me.ExpiryDateControl1.IsBlankExpiryAllow = False
        Me.ExpiryDateControl1.Location = New System.Drawing.Point(75, 3)
        Me.ExpiryDateControl1.Name = "ExpiryDateControl1"
        Me.ExpiryDateControl1.SelectFirstExpiryDate = False
        Me.ExpiryDateControl1.Size = New System.Drawing.Size(162, 21)
        Me.ExpiryDateControl1.TabIndex = 0
        '
        'pnlExchangeSeqNumber
        '
        Me.pnlExchangeSeqNumber.BackColor = System.Drawing.Color.Transparent
        Me.pnlExchangeSeqNumber.Controls.Add(Me.tblpnlExchangeSeqNumber)
        Me.pnlExchangeSeqNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExchangeSeqNumber.Location = New System.Drawing.Point(0, 108)
        Me.pnlExchangeSeqNumber.Name = "pnlExchangeSeqNumber"
        Me.pnlExchangeSeqNumber.Size = New System.Drawing.Size(240, 27)
        Me.pnlExchangeSeqNumber.TabIndex = 5
        '
        'tblpnlExchangeSeqNumber
        '
        Me.tblpnlExchangeSeqNumber.ColumnCount = 2
        Me.tblpnlExchangeSeqNumber.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlExchangeSeqNumber.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlExchangeSeqNumber.Controls.Add(Me.lblExchangeSeqNumber, 0, 0)
        Me.tblpnlExchangeSeqNumber.Controls.Add(Me.cboExchangeSeqNumber, 1, 0)
        Me.tblpnlExchangeSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlExchangeSeqNumber.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlExchangeSeqNumber.Name = "tblpnlExchangeSeqNumber"
        Me.tblpnlExchangeSeqNumber.RowCount = 1
        Me.tblpnlExchangeSeqNumber.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlExchangeSeqNumber.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlExchangeSeqNumber.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlExchangeSeqNumber.TabIndex = 12
        '
        'lblExchangeSeqNumber
        '
        Me.lblExchangeSeqNumber.AutoSize = True
        Me.lblExchangeSeqNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblExchangeSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExchangeSeqNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchangeSeqNumber.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblExchangeSeqNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblExchangeSeqNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblExchangeSeqNumber.Name = "lblExchangeSeqNumber"
        Me.lblExchangeSeqNumber.Size = New System.Drawing.Size(66, 27)
        Me.lblExchangeSeqNumber.SkipBackColorOverride = False
        Me.lblExchangeSeqNumber.SkipFontOverride = True
        Me.lblExchangeSeqNumber.SkipForeColorOverride = False
        Me.lblExchangeSeqNumber.TabIndex = 1
        Me.lblExchangeSeqNumber.Text = "Exchange No :"
        Me.lblExchangeSeqNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboExchangeSeqNumber
        '
        Me.cboExchangeSeqNumber.BackColor = System.Drawing.Color.White
        Me.cboExchangeSeqNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboExchangeSeqNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchangeSeqNumber.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboExchangeSeqNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchangeSeqNumber.IS_ReadOnly = False
        Me.cboExchangeSeqNumber.Location = New System.Drawing.Point(75, 3)
        Me.cboExchangeSeqNumber.Name = "cboExchangeSeqNumber"
        Me.cboExchangeSeqNumber.Size = New System.Drawing.Size(162, 21)
        Me.cboExchangeSeqNumber.TabIndex = 0
        '
        'pnlReportingEntity
        '
        Me.pnlReportingEntity.BackColor = System.Drawing.Color.Transparent
        Me.pnlReportingEntity.Controls.Add(Me.tblpnlReportingEntity)
        Me.pnlReportingEntity.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReportingEntity.Location = New System.Drawing.Point(0, 81)
        Me.pnlReportingEntity.Name = "pnlReportingEntity"
        Me.pnlReportingEntity.Size = New System.Drawing.Size(240, 27)
        Me.pnlReportingEntity.TabIndex = 4
        '
        'tblpnlReportingEntity
        '
        Me.tblpnlReportingEntity.ColumnCount = 2
        Me.tblpnlReportingEntity.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlReportingEntity.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlReportingEntity.Controls.Add(Me.lblReportingEntity, 0, 0)
        Me.tblpnlReportingEntity.Controls.Add(Me.cboReportingEntity, 1, 0)
        Me.tblpnlReportingEntity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlReportingEntity.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlReportingEntity.Name = "tblpnlReportingEntity"
        Me.tblpnlReportingEntity.RowCount = 1
        Me.tblpnlReportingEntity.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlReportingEntity.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlReportingEntity.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlReportingEntity.TabIndex = 11
        '
        'lblReportingEntity
        '
        Me.lblReportingEntity.AutoSize = True
        Me.lblReportingEntity.BackColor = System.Drawing.Color.Transparent
        Me.lblReportingEntity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblReportingEntity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblReportingEntity.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblReportingEntity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblReportingEntity.Location = New System.Drawing.Point(3, 0)
        Me.lblReportingEntity.Name = "lblReportingEntity"
        Me.lblReportingEntity.Size = New System.Drawing.Size(66, 27)
        Me.lblReportingEntity.SkipBackColorOverride = False
        Me.lblReportingEntity.SkipFontOverride = True
        Me.lblReportingEntity.SkipForeColorOverride = False
        Me.lblReportingEntity.TabIndex = 1
        Me.lblReportingEntity.Text = "Reporting CP :"
        Me.lblReportingEntity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboReportingEntity
        '
        Me.cboReportingEntity.BackColor = System.Drawing.Color.White
        Me.cboReportingEntity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboReportingEntity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboReportingEntity.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboReportingEntity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboReportingEntity.IS_ReadOnly = False
        Me.cboReportingEntity.Location = New System.Drawing.Point(75, 3)
        Me.cboReportingEntity.Name = "cboReportingEntity"
        Me.cboReportingEntity.Size = New System.Drawing.Size(162, 21)
        Me.cboReportingEntity.TabIndex = 0
        '
        'pnlStation
        '
        Me.pnlStation.BackColor = System.Drawing.Color.Transparent
        Me.pnlStation.Controls.Add(Me.tblpnlStation)
        Me.pnlStation.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStation.Location = New System.Drawing.Point(0, 54)
        Me.pnlStation.Name = "pnlStation"
        Me.pnlStation.Size = New System.Drawing.Size(240, 27)
        Me.pnlStation.TabIndex = 3
        '
        'tblpnlStation
        '
        Me.tblpnlStation.ColumnCount = 2
        Me.tblpnlStation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlStation.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlStation.Controls.Add(Me.lblStation, 0, 0)
        Me.tblpnlStation.Controls.Add(Me.cboStation, 1, 0)
        Me.tblpnlStation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlStation.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlStation.Name = "tblpnlStation"
        Me.tblpnlStation.RowCount = 1
        Me.tblpnlStation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlStation.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlStation.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlStation.TabIndex = 10
        '
        'lblStation
        '
        Me.lblStation.AutoSize = True
        Me.lblStation.BackColor = System.Drawing.Color.Transparent
        Me.lblStation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblStation.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblStation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblStation.Location = New System.Drawing.Point(3, 0)
        Me.lblStation.Name = "lblStation"
        Me.lblStation.Size = New System.Drawing.Size(66, 27)
        Me.lblStation.SkipBackColorOverride = False
        Me.lblStation.SkipFontOverride = True
        Me.lblStation.SkipForeColorOverride = False
        Me.lblStation.TabIndex = 1
        Me.lblStation.Text = "Station :"
        Me.lblStation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboStation
        '
        Me.cboStation.BackColor = System.Drawing.Color.White
        Me.cboStation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboStation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboStation.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboStation.IS_ReadOnly = False
        Me.cboStation.Location = New System.Drawing.Point(75, 3)
        Me.cboStation.Name = "cboStation"
        Me.cboStation.Size = New System.Drawing.Size(162, 21)
        Me.cboStation.TabIndex = 0
        '
        'pnlDeliveringCP
        '
        Me.pnlDeliveringCP.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDeliveringCP.Controls.Add(Me.tblpnlDeliveringCP)
        Me.pnlDeliveringCP.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDeliveringCP.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlDeliveringCP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlDeliveringCP.Location = New System.Drawing.Point(0, 27)
        Me.pnlDeliveringCP.Name = "pnlDeliveringCP"
        Me.pnlDeliveringCP.Size = New System.Drawing.Size(240, 27)
        Me.pnlDeliveringCP.SkipBackColorOverride = False
        Me.pnlDeliveringCP.SkipForeColorOverride = False
        Me.pnlDeliveringCP.TabIndex = 0
        '
        'tblpnlDeliveringCP
        '
        Me.tblpnlDeliveringCP.ColumnCount = 2
        Me.tblpnlDeliveringCP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlDeliveringCP.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlDeliveringCP.Controls.Add(Me.cboDeliveringCP, 1, 0)
        Me.tblpnlDeliveringCP.Controls.Add(Me.lblDeliveringCP, 0, 0)
        Me.tblpnlDeliveringCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlDeliveringCP.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlDeliveringCP.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlDeliveringCP.Name = "tblpnlDeliveringCP"
        Me.tblpnlDeliveringCP.RowCount = 1
        Me.tblpnlDeliveringCP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlDeliveringCP.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlDeliveringCP.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlDeliveringCP.TabIndex = 9
        '
        'cboDeliveringCP
        '
        Me.cboDeliveringCP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDeliveringCP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDeliveringCP.BackColor = System.Drawing.Color.White
        Me.cboDeliveringCP.Choices = New String(-1) {}
        Me.cboDeliveringCP.ChoiceswithBlank = New String(-1) {}
        Me.cboDeliveringCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboDeliveringCP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboDeliveringCP.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboDeliveringCP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboDeliveringCP.IS_ReadOnly = False
        Me.cboDeliveringCP.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.cboDeliveringCP.Location = New System.Drawing.Point(75, 3)
        Me.cboDeliveringCP.Name = "cboDeliveringCP"
        Me.cboDeliveringCP.Size = New System.Drawing.Size(162, 21)
        Me.cboDeliveringCP.TabIndex = 0
        '
        'lblDeliveringCP
        '
        Me.lblDeliveringCP.AutoSize = True
        Me.lblDeliveringCP.BackColor = System.Drawing.SystemColors.Window
        Me.lblDeliveringCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDeliveringCP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveringCP.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblDeliveringCP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblDeliveringCP.Location = New System.Drawing.Point(3, 0)
        Me.lblDeliveringCP.Name = "lblDeliveringCP"
        Me.lblDeliveringCP.Size = New System.Drawing.Size(66, 27)
        Me.lblDeliveringCP.SkipBackColorOverride = False
        Me.lblDeliveringCP.SkipFontOverride = True
        Me.lblDeliveringCP.SkipForeColorOverride = False
        Me.lblDeliveringCP.TabIndex = 1
        Me.lblDeliveringCP.Text = "Delivering CP :"
        Me.lblDeliveringCP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCurrency
        '
        Me.pnlCurrency.BackColor = System.Drawing.Color.Transparent
        Me.pnlCurrency.Controls.Add(Me.tblpnlCurrency)
        Me.pnlCurrency.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCurrency.Location = New System.Drawing.Point(0, 0)
        Me.pnlCurrency.Name = "pnlCurrency"
        Me.pnlCurrency.Size = New System.Drawing.Size(240, 27)
        Me.pnlCurrency.TabIndex = 2
        '
        'tblpnlCurrency
        '
        Me.tblpnlCurrency.ColumnCount = 2
        Me.tblpnlCurrency.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlCurrency.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlCurrency.Controls.Add(Me.ddlCurrency, 1, 0)
        Me.tblpnlCurrency.Controls.Add(Me.lblCurrency, 0, 0)
        Me.tblpnlCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlCurrency.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlCurrency.Name = "tblpnlCurrency"
        Me.tblpnlCurrency.RowCount = 1
        Me.tblpnlCurrency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlCurrency.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlCurrency.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlCurrency.TabIndex = 8
        '
        'ddlCurrency
        '
        Me.ddlCurrency.BackColor = System.Drawing.Color.White
        Me.ddlCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ddlCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ddlCurrency.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.ddlCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ddlCurrency.IS_ReadOnly = False
        Me.ddlCurrency.Location = New System.Drawing.Point(75, 3)
        Me.ddlCurrency.Name = "ddlCurrency"
        Me.ddlCurrency.Size = New System.Drawing.Size(162, 21)
        Me.ddlCurrency.TabIndex = 0
        '
        'lblCurrency
        '
        Me.lblCurrency.AutoSize = True
        Me.lblCurrency.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrency.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblCurrency.Location = New System.Drawing.Point(3, 0)
        Me.lblCurrency.Name = "lblCurrency"
        Me.lblCurrency.Size = New System.Drawing.Size(66, 27)
        Me.lblCurrency.SkipBackColorOverride = False
        Me.lblCurrency.SkipFontOverride = True
        Me.lblCurrency.SkipForeColorOverride = False
        Me.lblCurrency.TabIndex = 1
        Me.lblCurrency.Text = "Currency :"
        Me.lblCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOrderDetails
        '
        Me.pnlOrderDetails.AutoSize = True
        Me.pnlOrderDetails.BackColor = System.Drawing.SystemColors.Window
        Me.pnlOrderDetails.Controls.Add(Me.pnlControlHolder)
        Me.pnlOrderDetails.Controls.Add(Me.pnlOrderSource)
        Me.pnlOrderDetails.Controls.Add(Me.pnlExpireDate)
        Me.pnlOrderDetails.Controls.Add(Me.pnlSequenceNumber)
        Me.pnlOrderDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrderDetails.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlOrderDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlOrderDetails.Location = New System.Drawing.Point(0, 102)
        Me.pnlOrderDetails.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOrderDetails.Name = "pnlOrderDetails"
        Me.pnlOrderDetails.Size = New System.Drawing.Size(240, 156)
        Me.pnlOrderDetails.SkipBackColorOverride = False
        Me.pnlOrderDetails.SkipForeColorOverride = False
        Me.pnlOrderDetails.TabIndex = 3
        '
        'pnlOrderSource
        '
        Me.pnlOrderSource.BackColor = System.Drawing.Color.Transparent
        Me.pnlOrderSource.Controls.Add(Me.tblpnlOrderSource)
        Me.pnlOrderSource.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOrderSource.Location = New System.Drawing.Point(0, 102)
        Me.pnlOrderSource.Name = "pnlOrderSource"
        Me.pnlOrderSource.Size = New System.Drawing.Size(240, 27)
        Me.pnlOrderSource.TabIndex = 3
        '
        'tblpnlOrderSource
        '
        Me.tblpnlOrderSource.ColumnCount = 2
        Me.tblpnlOrderSource.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlOrderSource.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlOrderSource.Controls.Add(Me.lblOrderSource, 0, 0)
        Me.tblpnlOrderSource.Controls.Add(Me.cboOrderSource, 1, 0)
        Me.tblpnlOrderSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlOrderSource.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlOrderSource.Name = "tblpnlOrderSource"
        Me.tblpnlOrderSource.RowCount = 1
        Me.tblpnlOrderSource.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlOrderSource.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlOrderSource.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlOrderSource.TabIndex = 0
        '
        'lblOrderSource
        '
        Me.lblOrderSource.AutoSize = True
        Me.lblOrderSource.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOrderSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOrderSource.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblOrderSource.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblOrderSource.Location = New System.Drawing.Point(3, 0)
        Me.lblOrderSource.Name = "lblOrderSource"
        Me.lblOrderSource.Size = New System.Drawing.Size(66, 27)
        Me.lblOrderSource.SkipBackColorOverride = False
        Me.lblOrderSource.SkipFontOverride = True
        Me.lblOrderSource.SkipForeColorOverride = False
        Me.lblOrderSource.TabIndex = 0
        Me.lblOrderSource.Text = "Order Source :"
        Me.lblOrderSource.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboOrderSource
        '
        Me.cboOrderSource.BackColor = System.Drawing.Color.White
        Me.cboOrderSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboOrderSource.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboOrderSource.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboOrderSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboOrderSource.IS_ReadOnly = False
        Me.cboOrderSource.Location = New System.Drawing.Point(75, 3)
        Me.cboOrderSource.Name = "cboOrderSource"
        Me.cboOrderSource.Size = New System.Drawing.Size(162, 21)
        Me.cboOrderSource.TabIndex = 1
        '
        'pnlExpireDate
        '
        Me.pnlExpireDate.BackColor = System.Drawing.Color.Transparent
        Me.pnlExpireDate.Controls.Add(Me.tblpnlExpireDate)
        Me.pnlExpireDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlExpireDate.Location = New System.Drawing.Point(0, 75)
        Me.pnlExpireDate.Name = "pnlExpireDate"
        Me.pnlExpireDate.Size = New System.Drawing.Size(240, 27)
        Me.pnlExpireDate.TabIndex = 2
        '
        'tblpnlExpireDate
        '
        Me.tblpnlExpireDate.ColumnCount = 2
        Me.tblpnlExpireDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlExpireDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlExpireDate.Controls.Add(Me.lblExpireDate, 0, 0)
        Me.tblpnlExpireDate.Controls.Add(Me.cmpDateExpiry, 1, 0)
        Me.tblpnlExpireDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlExpireDate.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlExpireDate.Name = "tblpnlExpireDate"
        Me.tblpnlExpireDate.RowCount = 1
        Me.tblpnlExpireDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlExpireDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlExpireDate.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlExpireDate.TabIndex = 0
        '
        'lblExpireDate
        '
        Me.lblExpireDate.AutoSize = True
        Me.lblExpireDate.BackColor = System.Drawing.Color.Transparent
        Me.lblExpireDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblExpireDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpireDate.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblExpireDate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblExpireDate.Location = New System.Drawing.Point(3, 0)
        Me.lblExpireDate.Name = "lblExpireDate"
        Me.lblExpireDate.Size = New System.Drawing.Size(66, 27)
        Me.lblExpireDate.SkipBackColorOverride = False
        Me.lblExpireDate.SkipFontOverride = True
        Me.lblExpireDate.SkipForeColorOverride = False
        Me.lblExpireDate.TabIndex = 0
        Me.lblExpireDate.Text = "Expiry Date :"
        Me.lblExpireDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmpDateExpiry
        '
        Me.cmpDateExpiry.BackColor = System.Drawing.SystemColors.Window
        Me.cmpDateExpiry.Controls.Add(Me.cboExpiryDate)
        Me.cmpDateExpiry.CurrentDate = New Date(CType(0, Long))
        Me.cmpDateExpiry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpDateExpiry.ExpiryDate = ""
        Me.cmpDateExpiry.ExpiryDates = Nothing
        Me.cmpDateExpiry.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.cmpDateExpiry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmpDateExpiry.Format = Nothing
        Me.cmpDateExpiry.IsBlankExpiryAllow = True
        Me.cmpDateExpiry.Location = New System.Drawing.Point(75, 3)
        Me.cmpDateExpiry.Name = "cmpDateExpiry"
        Me.cmpDateExpiry.SelectFirstExpiryDate = False
        Me.cmpDateExpiry.Size = New System.Drawing.Size(162, 21)
        Me.cmpDateExpiry.TabIndex = 1
        '
        'cboExpiryDate
        '
        Me.cboExpiryDate.BackColor = System.Drawing.Color.White
        Me.cboExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExpiryDate.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExpiryDate.IS_ReadOnly = False
        Me.cboExpiryDate.Location = New System.Drawing.Point(0, 0)
        Me.cboExpiryDate.Name = "cboExpiryDate"
        Me.cboExpiryDate.Size = New System.Drawing.Size(133, 21)
        Me.cboExpiryDate.TabIndex = 0
        '
        'pnlSequenceNumber
        '
        Me.pnlSequenceNumber.AutoSize = True
        Me.pnlSequenceNumber.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSequenceNumber.Controls.Add(Me.pnlSequence)
        Me.pnlSequenceNumber.Controls.Add(Me.pnlCounterparty)
        Me.pnlSequenceNumber.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSequenceNumber.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSequenceNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlSequenceNumber.Location = New System.Drawing.Point(0, 0)
        Me.pnlSequenceNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSequenceNumber.Name = "pnlSequenceNumber"
        Me.pnlSequenceNumber.Size = New System.Drawing.Size(240, 75)
        Me.pnlSequenceNumber.SkipBackColorOverride = False
        Me.pnlSequenceNumber.SkipForeColorOverride = False
        Me.pnlSequenceNumber.TabIndex = 0
        '
        'pnlSequence
        '
        Me.pnlSequence.BackColor = System.Drawing.Color.Transparent
        Me.pnlSequence.Controls.Add(Me.tblpnlSequence)
        Me.pnlSequence.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSequence.Location = New System.Drawing.Point(0, 50)
        Me.pnlSequence.Name = "pnlSequence"
        Me.pnlSequence.Size = New System.Drawing.Size(240, 25)
        Me.pnlSequence.TabIndex = 1
        '
        'tblpnlSequence
        '
        Me.tblpnlSequence.AutoSize = True
        Me.tblpnlSequence.ColumnCount = 2
        Me.tblpnlSequence.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlSequence.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlSequence.Controls.Add(Me.txtSequenceNumber, 1, 0)
        Me.tblpnlSequence.Controls.Add(Me.lblSequenceNumber, 0, 0)
        Me.tblpnlSequence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlSequence.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSequence.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlSequence.Name = "tblpnlSequence"
        Me.tblpnlSequence.RowCount = 1
        Me.tblpnlSequence.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlSequence.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tblpnlSequence.Size = New System.Drawing.Size(240, 25)
        Me.tblpnlSequence.TabIndex = 0
        '
        'txtSequenceNumber
        '
        Me.txtSequenceNumber.BackColor = System.Drawing.Color.White
        Me.txtSequenceNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSequenceNumber.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.txtSequenceNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtSequenceNumber.Location = New System.Drawing.Point(75, 3)
        Me.txtSequenceNumber.MaxLength = 6
        Me.txtSequenceNumber.Name = "txtSequenceNumber"
        Me.txtSequenceNumber.Size = New System.Drawing.Size(161, 20)
        Me.txtSequenceNumber.TabIndex = 1
        '
        'lblSequenceNumber
        '
        Me.lblSequenceNumber.AutoSize = True
        Me.lblSequenceNumber.BackColor = System.Drawing.Color.Transparent
        Me.lblSequenceNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSequenceNumber.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSequenceNumber.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblSequenceNumber.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblSequenceNumber.Location = New System.Drawing.Point(3, 0)
        Me.lblSequenceNumber.Name = "lblSequenceNumber"
        Me.lblSequenceNumber.Size = New System.Drawing.Size(66, 25)
        Me.lblSequenceNumber.SkipBackColorOverride = False
        Me.lblSequenceNumber.SkipFontOverride = True
        Me.lblSequenceNumber.SkipForeColorOverride = False
        Me.lblSequenceNumber.TabIndex = 0
        Me.lblSequenceNumber.Text = "Sequence :"
        Me.lblSequenceNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlCounterparty
        '
        Me.pnlCounterparty.BackColor = System.Drawing.SystemColors.Window
        Me.pnlCounterparty.Controls.Add(Me.tblpnlCounterparty)
        Me.pnlCounterparty.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCounterparty.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCounterparty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlCounterparty.Location = New System.Drawing.Point(0, 0)
        Me.pnlCounterparty.Name = "pnlCounterparty"
        Me.pnlCounterparty.Size = New System.Drawing.Size(240, 50)
        Me.pnlCounterparty.SkipBackColorOverride = False
        Me.pnlCounterparty.SkipForeColorOverride = False
        Me.pnlCounterparty.TabIndex = 0
        '
        'tblpnlCounterparty
        '
        Me.tblpnlCounterparty.ColumnCount = 2
        Me.tblpnlCounterparty.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlCounterparty.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlCounterparty.Controls.Add(Me.txtAccount, 1, 1)
        Me.tblpnlCounterparty.Controls.Add(Me.pnlCounterpartyList, 1, 0)
        Me.tblpnlCounterparty.Controls.Add(Me.lblAccount, 0, 1)
        Me.tblpnlCounterparty.Controls.Add(Me.lblCounterparty, 0, 0)
        Me.tblpnlCounterparty.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlCounterparty.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlCounterparty.Name = "tblpnlCounterparty"
        Me.tblpnlCounterparty.RowCount = 2
        Me.tblpnlCounterparty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlCounterparty.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tblpnlCounterparty.Size = New System.Drawing.Size(240, 50)
        Me.tblpnlCounterparty.TabIndex = 0
        '
        'txtAccount
        '
        Me.txtAccount.BackColor = System.Drawing.Color.White
        Me.txtAccount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAccount.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.txtAccount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtAccount.Location = New System.Drawing.Point(75, 28)
        Me.txtAccount.MaxLength = 2
        Me.txtAccount.Name = "txtAccount"
        Me.txtAccount.Size = New System.Drawing.Size(161, 20)
        Me.txtAccount.TabIndex = 3
        '
        'pnlCounterpartyList
        '
        Me.pnlCounterpartyList.BackColor = System.Drawing.SystemColors.Window
        Me.pnlCounterpartyList.Controls.Add(Me.cboCounterparty1)
        Me.pnlCounterpartyList.Controls.Add(Me.cboCounterparty2)
        Me.pnlCounterpartyList.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlCounterpartyList.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlCounterpartyList.Location = New System.Drawing.Point(75, 3)
        Me.pnlCounterpartyList.Name = "pnlCounterpartyList"
        Me.pnlCounterpartyList.Size = New System.Drawing.Size(162, 19)
        Me.pnlCounterpartyList.SkipBackColorOverride = False
        Me.pnlCounterpartyList.SkipForeColorOverride = False
        Me.pnlCounterpartyList.TabIndex = 1
        Me.pnlCounterpartyList.TabStop = True
        '
        'cboCounterparty1
        '
        Me.cboCounterparty1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCounterparty1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCounterparty1.BackColor = System.Drawing.Color.White
        Me.cboCounterparty1.Choices = New String(-1) {}
        Me.cboCounterparty1.ChoiceswithBlank = New String(-1) {}
        Me.cboCounterparty1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCounterparty1.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboCounterparty1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCounterparty1.FormattingEnabled = True
        Me.cboCounterparty1.IS_ReadOnly = False
        Me.cboCounterparty1.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", ""})
        Me.cboCounterparty1.Location = New System.Drawing.Point(1, 0)
        Me.cboCounterparty1.Name = "cboCounterparty1"
        Me.cboCounterparty1.Size = New System.Drawing.Size(162, 21)
        Me.cboCounterparty1.TabIndex = 1
        '
        'cboCounterparty2
        '
        Me.cboCounterparty2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboCounterparty2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCounterparty2.BackColor = System.Drawing.Color.White
        Me.cboCounterparty2.Choices = New String(-1) {}
        Me.cboCounterparty2.ChoiceswithBlank = New String(-1) {}
        Me.cboCounterparty2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCounterparty2.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboCounterparty2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCounterparty2.FormattingEnabled = True
        Me.cboCounterparty2.IS_ReadOnly = False
        Me.cboCounterparty2.Items.AddRange(New Object() {"", "", "", "", "", "", "", ""})
        Me.cboCounterparty2.Location = New System.Drawing.Point(1, 0)
        Me.cboCounterparty2.Name = "cboCounterparty2"
        Me.cboCounterparty2.Size = New System.Drawing.Size(162, 21)
        Me.cboCounterparty2.TabIndex = 0
        '
        'lblAccount
        '
        Me.lblAccount.AutoSize = True
        Me.lblAccount.BackColor = System.Drawing.SystemColors.Window
        Me.lblAccount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAccount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAccount.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblAccount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblAccount.Location = New System.Drawing.Point(3, 25)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(66, 25)
        Me.lblAccount.SkipBackColorOverride = False
        Me.lblAccount.SkipFontOverride = True
        Me.lblAccount.SkipForeColorOverride = False
        Me.lblAccount.TabIndex = 2
        Me.lblAccount.Text = "Account :"
        Me.lblAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCounterparty
        '
        Me.lblCounterparty.AutoSize = True
        Me.lblCounterparty.BackColor = System.Drawing.SystemColors.Window
        Me.lblCounterparty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCounterparty.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCounterparty.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblCounterparty.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblCounterparty.Location = New System.Drawing.Point(3, 0)
        Me.lblCounterparty.Name = "lblCounterparty"
        Me.lblCounterparty.Size = New System.Drawing.Size(66, 25)
        Me.lblCounterparty.SkipBackColorOverride = False
        Me.lblCounterparty.SkipFontOverride = True
        Me.lblCounterparty.SkipForeColorOverride = False
        Me.lblCounterparty.TabIndex = 0
        Me.lblCounterparty.Text = "Delivering CP :"
        Me.lblCounterparty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSecurityCode
        '
        Me.pnlSecurityCode.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSecurityCode.Controls.Add(Me.tblpnlSecurityCode)
        Me.pnlSecurityCode.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSecurityCode.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSecurityCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.pnlSecurityCode.Location = New System.Drawing.Point(0, 27)
        Me.pnlSecurityCode.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSecurityCode.Name = "pnlSecurityCode"
        Me.pnlSecurityCode.Size = New System.Drawing.Size(240, 75)
        Me.pnlSecurityCode.SkipBackColorOverride = False
        Me.pnlSecurityCode.SkipForeColorOverride = False
        Me.pnlSecurityCode.TabIndex = 2
        '
        'tblpnlSecurityCode
        '
        Me.tblpnlSecurityCode.ColumnCount = 2
        Me.tblpnlSecurityCode.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlSecurityCode.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlSecurityCode.Controls.Add(Me.cboCCP, 1, 2)
        Me.tblpnlSecurityCode.Controls.Add(Me.lblCCP, 0, 2)
        Me.tblpnlSecurityCode.Controls.Add(Me.cboTrueCurrency, 1, 0)
        Me.tblpnlSecurityCode.Controls.Add(Me.cboBackOfficeID, 1, 1)
        Me.tblpnlSecurityCode.Controls.Add(Me.lblBackOfficeID, 0, 1)
        Me.tblpnlSecurityCode.Controls.Add(Me.lblTrueCurrency, 0, 0)
        Me.tblpnlSecurityCode.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSecurityCode.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlSecurityCode.Name = "tblpnlSecurityCode"
        Me.tblpnlSecurityCode.RowCount = 3
        Me.tblpnlSecurityCode.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpnlSecurityCode.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpnlSecurityCode.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblpnlSecurityCode.Size = New System.Drawing.Size(240, 75)
        Me.tblpnlSecurityCode.TabIndex = 1
        '
        'cboCCP
        '
        Me.cboCCP.BackColor = System.Drawing.Color.White
        Me.cboCCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboCCP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCCP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboCCP.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboCCP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboCCP.IS_ReadOnly = False
        Me.cboCCP.Location = New System.Drawing.Point(75, 53)
        Me.cboCCP.Name = "cboCCP"
        Me.cboCCP.Size = New System.Drawing.Size(162, 21)
        Me.cboCCP.TabIndex = 3
        '
        'lblCCP
        '
        Me.lblCCP.AutoSize = True
        Me.lblCCP.BackColor = System.Drawing.SystemColors.Window
        Me.lblCCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCCP.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCCP.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblCCP.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblCCP.Location = New System.Drawing.Point(3, 50)
        Me.lblCCP.Name = "lblCCP"
        Me.lblCCP.Size = New System.Drawing.Size(66, 25)
        Me.lblCCP.SkipBackColorOverride = False
        Me.lblCCP.SkipFontOverride = True
        Me.lblCCP.SkipForeColorOverride = False
        Me.lblCCP.TabIndex = 0
        Me.lblCCP.Text = "CCP :"
        Me.lblCCP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTrueCurrency
        '
        Me.cboTrueCurrency.BackColor = System.Drawing.Color.White
        Me.cboTrueCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboTrueCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTrueCurrency.DropDownWidth = 133
        Me.cboTrueCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboTrueCurrency.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboTrueCurrency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboTrueCurrency.IS_ReadOnly = False
        Me.cboTrueCurrency.Location = New System.Drawing.Point(75, 3)
        Me.cboTrueCurrency.Name = "cboTrueCurrency"
        Me.cboTrueCurrency.Size = New System.Drawing.Size(162, 21)
        Me.cboTrueCurrency.TabIndex = 1
        '
        'cboBackOfficeID
        '
        Me.cboBackOfficeID.BackColor = System.Drawing.Color.White
        Me.cboBackOfficeID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboBackOfficeID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboBackOfficeID.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cboBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboBackOfficeID.IS_ReadOnly = False
        Me.cboBackOfficeID.Location = New System.Drawing.Point(75, 28)
        Me.cboBackOfficeID.Name = "cboBackOfficeID"
        Me.cboBackOfficeID.Size = New System.Drawing.Size(162, 21)
        Me.cboBackOfficeID.TabIndex = 2
        '
        'lblBackOfficeID
        '
        Me.lblBackOfficeID.AutoSize = True
        Me.lblBackOfficeID.BackColor = System.Drawing.SystemColors.Window
        Me.lblBackOfficeID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblBackOfficeID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblBackOfficeID.Location = New System.Drawing.Point(3, 25)
        Me.lblBackOfficeID.Name = "lblBackOfficeID"
        Me.lblBackOfficeID.Size = New System.Drawing.Size(66, 25)
        Me.lblBackOfficeID.SkipBackColorOverride = False
        Me.lblBackOfficeID.SkipFontOverride = True
        Me.lblBackOfficeID.SkipForeColorOverride = False
        Me.lblBackOfficeID.TabIndex = 0
        Me.lblBackOfficeID.Text = "Back Office ID :"
        Me.lblBackOfficeID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrueCurrency
        '
        Me.lblTrueCurrency.AutoSize = True
        Me.lblTrueCurrency.BackColor = System.Drawing.SystemColors.Window
        Me.lblTrueCurrency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrueCurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTrueCurrency.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblTrueCurrency.ForeColor = System.Drawing.Color.FromArgb(CType(CType(redLabel, Byte), Integer), CType(CType(greenLabel, Byte), Integer), CType(CType(blueLabel, Byte), Integer))
        Me.lblTrueCurrency.Location = New System.Drawing.Point(3, 0)
        Me.lblTrueCurrency.Name = "lblTrueCurrency"
        Me.lblTrueCurrency.Size = New System.Drawing.Size(66, 25)
        Me.lblTrueCurrency.SkipBackColorOverride = False
        Me.lblTrueCurrency.SkipFontOverride = True
        Me.lblTrueCurrency.SkipForeColorOverride = False
        Me.lblTrueCurrency.TabIndex = 0
        Me.lblTrueCurrency.Text = "True Currency :"
        Me.lblTrueCurrency.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSender
        '
        Me.pnlSender.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSender.Controls.Add(Me.pnlSenderHolder)
        Me.pnlSender.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSender.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSender.Location = New System.Drawing.Point(0, 0)
        Me.pnlSender.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSender.Name = "pnlSender"
        Me.pnlSender.Size = New System.Drawing.Size(240, 27)
        Me.pnlSender.SkipBackColorOverride = False
        Me.pnlSender.SkipForeColorOverride = False
        Me.pnlSender.TabIndex = 1
        '
        'pnlSenderHolder
        '
        Me.pnlSenderHolder.BackColor = System.Drawing.SystemColors.Window
        Me.pnlSenderHolder.Controls.Add(Me.tblpnlSender)
        Me.pnlSenderHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSenderHolder.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlSenderHolder.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pnlSenderHolder.Location = New System.Drawing.Point(0, 0)
        Me.pnlSenderHolder.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlSenderHolder.Name = "pnlSenderHolder"
        Me.pnlSenderHolder.Size = New System.Drawing.Size(240, 27)
        Me.pnlSenderHolder.SkipBackColorOverride = False
        Me.pnlSenderHolder.SkipForeColorOverride = False
        Me.pnlSenderHolder.TabIndex = 1
        '
        'tblpnlSender
        '
        Me.tblpnlSender.ColumnCount = 2
        Me.tblpnlSender.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.tblpnlSender.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 70.0!))
        Me.tblpnlSender.Controls.Add(Me.cmpBackOffice, 1, 0)
        Me.tblpnlSender.Controls.Add(Me.lblSender, 0, 0)
        Me.tblpnlSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblpnlSender.Location = New System.Drawing.Point(0, 0)
        Me.tblpnlSender.Margin = New System.Windows.Forms.Padding(0)
        Me.tblpnlSender.Name = "tblpnlSender"
        Me.tblpnlSender.RowCount = 1
        Me.tblpnlSender.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblpnlSender.Size = New System.Drawing.Size(240, 27)
        Me.tblpnlSender.TabIndex = 2
        '
        'cmpBackOffice
        '
        Me.cmpBackOffice.BackColor = System.Drawing.SystemColors.Window
        Me.cmpBackOffice.CheckInstrumentFlag = False
        Me.cmpBackOffice.CurrentDMA_Broker = Nothing
        Me.cmpBackOffice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmpBackOffice.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.cmpBackOffice.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmpBackOffice.Location = New System.Drawing.Point(75, 3)
        Me.cmpBackOffice.LoginDetails = Nothing
        Me.cmpBackOffice.Name = "cmpBackOffice"
        Me.cmpBackOffice.SearchInstitutionalClientsOnly = False
        Me.cmpBackOffice.ShowAccountPrefix = False
        Me.cmpBackOffice.Size = New System.Drawing.Size(162, 21)
        Me.cmpBackOffice.SkipOverride = False
        Me.cmpBackOffice.TabIndex = 1
        Me.cmpBackOffice.UserId = 0
        '
        'lblSender
        '
        Me.lblSender.AutoSize = True
        Me.lblSender.BackColor = System.Drawing.SystemColors.Window
        Me.lblSender.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSender.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSender.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.lblSender.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblSender.Location = New System.Drawing.Point(3, 0)
        Me.lblSender.Name = "lblSender"
        Me.lblSender.Size = New System.Drawing.Size(66, 27)
        Me.lblSender.SkipBackColorOverride = False
        Me.lblSender.SkipFontOverride = True
        Me.lblSender.SkipForeColorOverride = False
        Me.lblSender.TabIndex = 0
        Me.lblSender.Text = "Sender :"
        Me.lblSender.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SearchControl
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.pnlAccountNo)
        Me.Font = New System.Drawing.Font(FontFamily.GenericSansSerif, 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "SearchControl"
        Me.Size = New System.Drawing.Size(244, 578)
        Me.pnlControlHolder.ResumeLayout(False)
        Me.tbpControlHolder.ResumeLayout(False)
        Me.tbpControlHolder.PerformLayout()
        Me.pnlAccountNo.ResumeLayout(False)
        Me.pnlAccountNo.PerformLayout()
        Me.pnlSubAccountNo.ResumeLayout(False)
        Me.tblpnlSubAccountNo.ResumeLayout(False)
        Me.pnlSubAccountValue.ResumeLayout(False)
        Me.tblpnlSubAccountValue.ResumeLayout(False)
        Me.tblpnlSubAccountValue.PerformLayout()
        Me.pnlQtyOptions.ResumeLayout(False)
        Me.pnlOrderType.ResumeLayout(False)
        Me.tblpnlOrderType.ResumeLayout(False)
        Me.pnlExchangeFlag.ResumeLayout(False)
        Me.tblpnlExchangeFlag.ResumeLayout(False)
        Me.tblpnlExchangeFlag.PerformLayout()
        Me.pnlSession.ResumeLayout(False)
        Me.tblpnlSession.ResumeLayout(False)
        Me.tblpnlSession.PerformLayout()
        Me.pnlExchangeDetails.ResumeLayout(False)
        Me.pnlMaturityMonthYear.ResumeLayout(False)
        Me.tblpnlMaturityMonthYear.ResumeLayout(False)
        Me.tblpnlMaturityMonthYear.PerformLayout()
        Me.pnlExchangeSeqNumber.ResumeLayout(False)
        Me.tblpnlExchangeSeqNumber.ResumeLayout(False)
        Me.tblpnlExchangeSeqNumber.PerformLayout()
        Me.pnlReportingEntity.ResumeLayout(False)
        Me.tblpnlReportingEntity.ResumeLayout(False)
        Me.tblpnlReportingEntity.PerformLayout()
        Me.pnlStation.ResumeLayout(False)
        Me.tblpnlStation.ResumeLayout(False)
        Me.tblpnlStation.PerformLayout()
        Me.pnlDeliveringCP.ResumeLayout(False)
        Me.tblpnlDeliveringCP.ResumeLayout(False)
        Me.tblpnlDeliveringCP.PerformLayout()
        Me.pnlCurrency.ResumeLayout(False)
        Me.tblpnlCurrency.ResumeLayout(False)
        Me.tblpnlCurrency.PerformLayout()
        Me.pnlOrderDetails.ResumeLayout(False)
        Me.pnlOrderDetails.PerformLayout()
        Me.pnlOrderSource.ResumeLayout(False)
        Me.tblpnlOrderSource.ResumeLayout(False)
        Me.tblpnlOrderSource.PerformLayout()
        Me.pnlExpireDate.ResumeLayout(False)
        Me.tblpnlExpireDate.ResumeLayout(False)
        Me.tblpnlExpireDate.PerformLayout()
        Me.cmpDateExpiry.ResumeLayout(False)
        Me.pnlSequenceNumber.ResumeLayout(False)
        Me.pnlSequence.ResumeLayout(False)
        Me.pnlSequence.PerformLayout()
        Me.tblpnlSequence.ResumeLayout(False)
        Me.tblpnlSequence.PerformLayout()
        Me.pnlCounterparty.ResumeLayout(False)
        Me.tblpnlCounterparty.ResumeLayout(False)
        Me.tblpnlCounterparty.PerformLayout()
        Me.pnlCounterpartyList.ResumeLayout(False)
        Me.pnlSecurityCode.ResumeLayout(False)
        Me.tblpnlSecurityCode.ResumeLayout(False)
        Me.tblpnlSecurityCode.PerformLayout()
        Me.pnlSender.ResumeLayout(False)
        Me.pnlSenderHolder.ResumeLayout(False)
        Me.tblpnlSender.ResumeLayout(False)
        Me.tblpnlSender.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
End Namespace
