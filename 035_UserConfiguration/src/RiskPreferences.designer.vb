<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RiskPreferences
    Inherits GUI.cmpUserControl

    Friend WithEvents lblRLTotalOrderValue As GUI.cmpLabel
    Friend WithEvents lblRLTotalNetQuantity As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents grpRPFlags As GUI.cmpGroupBox
    Friend WithEvents chkMTM8 As GUI.cmpCheckbox
    Friend WithEvents chkMargin8 As GUI.cmpCheckbox
    Friend WithEvents chkMTM7 As GUI.cmpCheckbox
    Friend WithEvents chkMargin7 As GUI.cmpCheckbox
    Friend WithEvents chkMTM6 As GUI.cmpCheckbox
    Friend WithEvents chkMargin6 As GUI.cmpCheckbox
    Friend WithEvents chkMTM5 As GUI.cmpCheckbox
    Friend WithEvents chkMargin5 As GUI.cmpCheckbox
    Friend WithEvents chkMTM4 As GUI.cmpCheckbox
    Friend WithEvents chkMargin4 As GUI.cmpCheckbox
    Friend WithEvents chkMTM3 As GUI.cmpCheckbox
    Friend WithEvents chkMargin3 As GUI.cmpCheckbox
    Friend WithEvents chkMTM2 As GUI.cmpCheckbox
    Friend WithEvents chkMargin2 As GUI.cmpCheckbox
    Friend WithEvents chkMTM1 As GUI.cmpCheckbox
    Friend WithEvents chkMargin1 As GUI.cmpCheckbox
    Friend WithEvents chkMTM9 As GUI.cmpCheckbox
    Friend WithEvents chkMargin9 As GUI.cmpCheckbox
    Friend WithEvents txtURPUSID As GUI.cmpTextbox

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        lblUSID = New GUI.cmpLabel(components)
        txtUSBackOfficeId = New GUI.cmpTextbox(components)
        lblSegment = New GUI.cmpLabel(components)
        lblExchange = New GUI.cmpLabel(components)
        cboURPProduct = New GUI.cmpCombobox(components)
        cboURPExchange = New GUI.cmpCombobox(components)
        btnFindUser = New GUI.cmpButton(components)
        txtUSLOGINID = New GUI.cmpTextbox(components)
        lblLoginId = New GUI.cmpLabel(components)
        pnlRiskPreferences = New GUI.cmpPanel(components)
        CmpLabel7 = New GUI.cmpLabel(components)
        CmpLabel6 = New GUI.cmpLabel(components)
        CmpLabel5 = New GUI.cmpLabel(components)
        CmpLabel4 = New GUI.cmpLabel(components)
        CmpLabel3 = New GUI.cmpLabel(components)
        CmpLabel1 = New GUI.cmpLabel(components)
        lblRLTotalOrderValue = New GUI.cmpLabel(components)
        lblRLTotalNetQuantity = New GUI.cmpLabel(components)
        lblBuyOutstandingAmount = New GUI.cmpLabel(components)
        lblGrossExposure = New GUI.cmpLabel(components)
        lblRLTotalBuyAmount = New GUI.cmpLabel(components)
        cmdCancel = New GUI.cmpButton(components)
        btnSubmit = New GUI.cmpButton(components)
        cboURPMarket = New GUI.cmpCombobox(components)
        lblRLMarket = New GUI.cmpLabel(components)
        CmpCombobox1 = New GUI.cmpCombobox(components)
        CmpTextbox2 = New GUI.cmpTextbox(components)
        grpRPFlags = New GUI.cmpGroupBox(components)
        chkMTM9 = New GUI.cmpCheckbox(components)
        chkMargin9 = New GUI.cmpCheckbox(components)
        chkMTM8 = New GUI.cmpCheckbox(components)
        chkMargin8 = New GUI.cmpCheckbox(components)
        chkMTM7 = New GUI.cmpCheckbox(components)
        chkMargin7 = New GUI.cmpCheckbox(components)
        chkMTM6 = New GUI.cmpCheckbox(components)
        chkMargin6 = New GUI.cmpCheckbox(components)
        chkMTM5 = New GUI.cmpCheckbox(components)
        chkMargin5 = New GUI.cmpCheckbox(components)
        chkMTM4 = New GUI.cmpCheckbox(components)
        chkMargin4 = New GUI.cmpCheckbox(components)
        chkMTM3 = New GUI.cmpCheckbox(components)
        chkMargin3 = New GUI.cmpCheckbox(components)
        chkMTM2 = New GUI.cmpCheckbox(components)
        chkMargin2 = New GUI.cmpCheckbox(components)
        chkMTM1 = New GUI.cmpCheckbox(components)
        chkMargin1 = New GUI.cmpCheckbox(components)
        txtURPUSID = New GUI.cmpTextbox(components)
        pnlRiskPreferences.SuspendLayout()
        grpRPFlags.SuspendLayout()
        SuspendLayout()
        '
        'lblUSID
        '
        lblUSID.AutoSize = True
        lblUSID.BackColor = System.Drawing.SystemColors.Window
        lblUSID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblUSID.Font = New System.Drawing.Font("", 8.25!)
        lblUSID.ForeColor = System.Drawing.SystemColors.ControlText
        lblUSID.Location = New System.Drawing.Point(158, 14)
        lblUSID.Name = "lblUSID"
        lblUSID.Size = New System.Drawing.Size(49, 13)
        lblUSID.SkipBackColorOverride = False
        lblUSID.SkipFontOverride = True
        lblUSID.SkipForeColorOverride = False
        lblUSID.TabIndex = 12
        lblUSID.Text = ""
        '
        'txtUSBackOfficeId
        '
        txtUSBackOfficeId.BackColor = System.Drawing.Color.White
        txtUSBackOfficeId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUSBackOfficeId.Font = New System.Drawing.Font("", 8.25!)
        txtUSBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        txtUSBackOfficeId.Location = New System.Drawing.Point(210, 12)
        txtUSBackOfficeId.MaxLength = 16
        txtUSBackOfficeId.Name = "txtUSBackOfficeId"
        txtUSBackOfficeId.Size = New System.Drawing.Size(79, 20)
        txtUSBackOfficeId.TabIndex = 3
        '
        'lblSegment
        '
        lblSegment.AutoSize = True
        lblSegment.BackColor = System.Drawing.SystemColors.Window
        lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblSegment.Font = New System.Drawing.Font("", 8.25!)
        lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        lblSegment.Location = New System.Drawing.Point(295, 53)
        lblSegment.Name = "lblSegment"
        lblSegment.Size = New System.Drawing.Size(44, 13)
        lblSegment.SkipBackColorOverride = False
        lblSegment.SkipFontOverride = True
        lblSegment.SkipForeColorOverride = False
        lblSegment.TabIndex = 3
        lblSegment.Text = ""
        '
        'lblExchange
        '
        lblExchange.AutoSize = True
        lblExchange.BackColor = System.Drawing.SystemColors.Window
        lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblExchange.Font = New System.Drawing.Font("", 8.25!)
        lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        lblExchange.Location = New System.Drawing.Point(10, 53)
        lblExchange.Name = "lblExchange"
        lblExchange.Size = New System.Drawing.Size(55, 13)
        lblExchange.SkipBackColorOverride = False
        lblExchange.SkipFontOverride = True
        lblExchange.SkipForeColorOverride = False
        lblExchange.TabIndex = 9
        lblExchange.Text = ""
        '
        'cboURPProduct
        '
        cboURPProduct.BackColor = System.Drawing.Color.White
        cboURPProduct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboURPProduct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboURPProduct.Font = New System.Drawing.Font("", 8.25!)
        cboURPProduct.ForeColor = System.Drawing.SystemColors.ControlText
        cboURPProduct.IS_ReadOnly = False
        cboURPProduct.Location = New System.Drawing.Point(341, 48)
        cboURPProduct.Name = "cboURPProduct"
        cboURPProduct.Size = New System.Drawing.Size(100, 21)
        cboURPProduct.TabIndex = 8
        '
        'cboURPExchange
        '
        cboURPExchange.BackColor = System.Drawing.Color.White
        cboURPExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboURPExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboURPExchange.Font = New System.Drawing.Font("", 8.25!)
        cboURPExchange.ForeColor = System.Drawing.SystemColors.ControlText
        cboURPExchange.IS_ReadOnly = False
        cboURPExchange.Location = New System.Drawing.Point(68, 49)
        cboURPExchange.Name = "cboURPExchange"
        cboURPExchange.Size = New System.Drawing.Size(78, 21)
        cboURPExchange.TabIndex = 6
        '
        'btnFindUser
        '
        btnFindUser.ChangeBackGroundImageAtRunTime = False
        btnFindUser.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnFindUser.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        btnFindUser.Location = New System.Drawing.Point(295, 12)
        btnFindUser.Name = "btnFindUser"
        btnFindUser.OverrideForeColor = False
        btnFindUser.Size = New System.Drawing.Size(16, 20)
        btnFindUser.TabIndex = 86
        btnFindUser.Text = ""
        '
        'txtUSLOGINID
        '
        txtUSLOGINID.BackColor = System.Drawing.Color.White
        txtUSLOGINID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtUSLOGINID.Font = New System.Drawing.Font("", 8.25!)
        txtUSLOGINID.ForeColor = System.Drawing.SystemColors.ControlText
        txtUSLOGINID.Location = New System.Drawing.Point(65, 12)
        txtUSLOGINID.MaxLength = 16
        txtUSLOGINID.Name = "txtUSLOGINID"
        txtUSLOGINID.Size = New System.Drawing.Size(78, 20)
        txtUSLOGINID.TabIndex = 2
        '
        'lblLoginId
        '
        lblLoginId.AutoSize = True
        lblLoginId.BackColor = System.Drawing.SystemColors.Window
        lblLoginId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblLoginId.Font = New System.Drawing.Font("", 8.25!)
        lblLoginId.ForeColor = System.Drawing.SystemColors.ControlText
        lblLoginId.Location = New System.Drawing.Point(10, 14)
        lblLoginId.Name = "lblLoginId"
        lblLoginId.Size = New System.Drawing.Size(45, 13)
        lblLoginId.SkipBackColorOverride = False
        lblLoginId.SkipFontOverride = True
        lblLoginId.SkipForeColorOverride = False
        lblLoginId.TabIndex = 87
        lblLoginId.Text = ""
        '
        'pnlRiskPreferences
        '
        pnlRiskPreferences.BackColor = System.Drawing.SystemColors.Window
        pnlRiskPreferences.Controls.Add(CmpLabel7)
        pnlRiskPreferences.Controls.Add(CmpLabel6)
        pnlRiskPreferences.Controls.Add(CmpLabel5)
        pnlRiskPreferences.Controls.Add(CmpLabel4)
        pnlRiskPreferences.Controls.Add(CmpLabel3)
        pnlRiskPreferences.Controls.Add(CmpLabel1)
        pnlRiskPreferences.Controls.Add(lblRLTotalOrderValue)
        pnlRiskPreferences.Controls.Add(lblRLTotalNetQuantity)
        pnlRiskPreferences.Controls.Add(lblBuyOutstandingAmount)
        pnlRiskPreferences.Controls.Add(lblGrossExposure)
        pnlRiskPreferences.Controls.Add(lblRLTotalBuyAmount)
        pnlRiskPreferences.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        pnlRiskPreferences.ForeColor = System.Drawing.SystemColors.ControlText
        pnlRiskPreferences.Location = New System.Drawing.Point(-5, 81)
        pnlRiskPreferences.Name = "pnlRiskPreferences"
        pnlRiskPreferences.Size = New System.Drawing.Size(452, 267)
        pnlRiskPreferences.SkipBackColorOverride = False
        pnlRiskPreferences.SkipForeColorOverride = False
        pnlRiskPreferences.TabIndex = 14
        '
        'CmpLabel7
        '
        CmpLabel7.AutoSize = True
        CmpLabel7.BackColor = System.Drawing.SystemColors.Window
        CmpLabel7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel7.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel7.Location = New System.Drawing.Point(357, 10)
        CmpLabel7.Name = "CmpLabel7"
        CmpLabel7.Size = New System.Drawing.Size(32, 13)
        CmpLabel7.SkipBackColorOverride = False
        CmpLabel7.SkipFontOverride = True
        CmpLabel7.SkipForeColorOverride = False
        CmpLabel7.TabIndex = 142
        CmpLabel7.Text = ""
        '
        'CmpLabel6
        '
        CmpLabel6.AutoSize = True
        CmpLabel6.BackColor = System.Drawing.SystemColors.Window
        CmpLabel6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel6.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel6.Location = New System.Drawing.Point(292, 10)
        CmpLabel6.Name = "CmpLabel6"
        CmpLabel6.Size = New System.Drawing.Size(50, 13)
        CmpLabel6.SkipBackColorOverride = False
        CmpLabel6.SkipFontOverride = True
        CmpLabel6.SkipForeColorOverride = False
        CmpLabel6.TabIndex = 141
        CmpLabel6.Text = ""
        '
        'CmpLabel5
        '
        CmpLabel5.AutoSize = True
        CmpLabel5.BackColor = System.Drawing.SystemColors.Window
        CmpLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel5.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel5.Location = New System.Drawing.Point(4, 247)
        CmpLabel5.Name = "CmpLabel5"
        CmpLabel5.Size = New System.Drawing.Size(146, 13)
        CmpLabel5.SkipBackColorOverride = False
        CmpLabel5.SkipFontOverride = True
        CmpLabel5.SkipForeColorOverride = False
        CmpLabel5.TabIndex = 139
        CmpLabel5.Text = ""
        '
        'CmpLabel4
        '
        CmpLabel4.AutoSize = True
        CmpLabel4.BackColor = System.Drawing.SystemColors.Window
        CmpLabel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel4.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel4.Location = New System.Drawing.Point(5, 221)
        CmpLabel4.Name = "CmpLabel4"
        CmpLabel4.Size = New System.Drawing.Size(137, 13)
        CmpLabel4.SkipBackColorOverride = False
        CmpLabel4.SkipFontOverride = True
        CmpLabel4.SkipForeColorOverride = False
        CmpLabel4.TabIndex = 138
        CmpLabel4.Text = ""
        '
        'CmpLabel3
        '
        CmpLabel3.AutoSize = True
        CmpLabel3.BackColor = System.Drawing.SystemColors.Window
        CmpLabel3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel3.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel3.Location = New System.Drawing.Point(5, 195)
        CmpLabel3.Name = "CmpLabel3"
        CmpLabel3.Size = New System.Drawing.Size(197, 13)
        CmpLabel3.SkipBackColorOverride = False
        CmpLabel3.SkipFontOverride = True
        CmpLabel3.SkipForeColorOverride = False
        CmpLabel3.TabIndex = 137
        CmpLabel3.Text = ""
        '
        'CmpLabel1
        '
        CmpLabel1.AutoSize = True
        CmpLabel1.BackColor = System.Drawing.SystemColors.Window
        CmpLabel1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpLabel1.Font = New System.Drawing.Font("", 8.25!)
        CmpLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        CmpLabel1.Location = New System.Drawing.Point(5, 139)
        CmpLabel1.Name = "CmpLabel1"
        CmpLabel1.Size = New System.Drawing.Size(168, 13)
        CmpLabel1.SkipBackColorOverride = False
        CmpLabel1.SkipFontOverride = True
        CmpLabel1.SkipForeColorOverride = False
        CmpLabel1.TabIndex = 136
        CmpLabel1.Text = ""
        '
        'lblRLTotalOrderValue
        '
        lblRLTotalOrderValue.AutoSize = True
        lblRLTotalOrderValue.BackColor = System.Drawing.SystemColors.Window
        lblRLTotalOrderValue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRLTotalOrderValue.Font = New System.Drawing.Font("", 8.25!)
        lblRLTotalOrderValue.ForeColor = System.Drawing.SystemColors.ControlText
        lblRLTotalOrderValue.Location = New System.Drawing.Point(5, 115)
        lblRLTotalOrderValue.Name = "lblRLTotalOrderValue"
        lblRLTotalOrderValue.Size = New System.Drawing.Size(126, 13)
        lblRLTotalOrderValue.SkipBackColorOverride = False
        lblRLTotalOrderValue.SkipFontOverride = True
        lblRLTotalOrderValue.SkipForeColorOverride = False
        lblRLTotalOrderValue.TabIndex = 134
        lblRLTotalOrderValue.Text = ""
        '
        'lblRLTotalNetQuantity
        '
        lblRLTotalNetQuantity.AutoSize = True
        lblRLTotalNetQuantity.BackColor = System.Drawing.SystemColors.Window
        lblRLTotalNetQuantity.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRLTotalNetQuantity.Font = New System.Drawing.Font("", 8.25!)
        lblRLTotalNetQuantity.ForeColor = System.Drawing.SystemColors.ControlText
        lblRLTotalNetQuantity.Location = New System.Drawing.Point(5, 166)
        lblRLTotalNetQuantity.Name = "lblRLTotalNetQuantity"
        lblRLTotalNetQuantity.Size = New System.Drawing.Size(198, 13)
        lblRLTotalNetQuantity.SkipBackColorOverride = False
        lblRLTotalNetQuantity.SkipFontOverride = True
        lblRLTotalNetQuantity.SkipForeColorOverride = False
        lblRLTotalNetQuantity.TabIndex = 132
        lblRLTotalNetQuantity.Text = ""
        '
        'lblBuyOutstandingAmount
        '
        lblBuyOutstandingAmount.AutoSize = True
        lblBuyOutstandingAmount.BackColor = System.Drawing.SystemColors.Window
        lblBuyOutstandingAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblBuyOutstandingAmount.Font = New System.Drawing.Font("", 8.25!)
        lblBuyOutstandingAmount.ForeColor = System.Drawing.SystemColors.ControlText
        lblBuyOutstandingAmount.Location = New System.Drawing.Point(6, 91)
        lblBuyOutstandingAmount.Name = "lblBuyOutstandingAmount"
        lblBuyOutstandingAmount.Size = New System.Drawing.Size(128, 13)
        lblBuyOutstandingAmount.SkipBackColorOverride = False
        lblBuyOutstandingAmount.SkipFontOverride = True
        lblBuyOutstandingAmount.SkipForeColorOverride = False
        lblBuyOutstandingAmount.TabIndex = 114
        lblBuyOutstandingAmount.Text = ""
        '
        'lblGrossExposure
        '
        lblGrossExposure.AutoSize = True
        lblGrossExposure.BackColor = System.Drawing.SystemColors.Window
        lblGrossExposure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblGrossExposure.Font = New System.Drawing.Font("", 8.25!)
        lblGrossExposure.ForeColor = System.Drawing.SystemColors.ControlText
        lblGrossExposure.Location = New System.Drawing.Point(6, 43)
        lblGrossExposure.Name = "lblGrossExposure"
        lblGrossExposure.Size = New System.Drawing.Size(119, 13)
        lblGrossExposure.SkipBackColorOverride = False
        lblGrossExposure.SkipFontOverride = True
        lblGrossExposure.SkipForeColorOverride = False
        lblGrossExposure.TabIndex = 113
        lblGrossExposure.Text = ""
        '
        'lblRLTotalBuyAmount
        '
        lblRLTotalBuyAmount.AutoSize = True
        lblRLTotalBuyAmount.BackColor = System.Drawing.SystemColors.Window
        lblRLTotalBuyAmount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRLTotalBuyAmount.Font = New System.Drawing.Font("", 8.25!)
        lblRLTotalBuyAmount.ForeColor = System.Drawing.SystemColors.ControlText
        lblRLTotalBuyAmount.Location = New System.Drawing.Point(6, 66)
        lblRLTotalBuyAmount.Name = "lblRLTotalBuyAmount"
        lblRLTotalBuyAmount.Size = New System.Drawing.Size(117, 13)
        lblRLTotalBuyAmount.SkipBackColorOverride = False
        lblRLTotalBuyAmount.SkipFontOverride = True
        lblRLTotalBuyAmount.SkipForeColorOverride = False
        lblRLTotalBuyAmount.TabIndex = 109
        lblRLTotalBuyAmount.Text = ""
        '
        'cmdCancel
        '
        cmdCancel.ChangeBackGroundImageAtRunTime = False
        cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        cmdCancel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        cmdCancel.Location = New System.Drawing.Point(354, 361)
        cmdCancel.Name = "cmdCancel"
        cmdCancel.OverrideForeColor = False
        cmdCancel.Size = New System.Drawing.Size(68, 20)
        cmdCancel.TabIndex = 16
        cmdCancel.Text = ""
        '
        'btnSubmit
        '
        btnSubmit.ChangeBackGroundImageAtRunTime = False
        btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        btnSubmit.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        btnSubmit.Location = New System.Drawing.Point(269, 360)
        btnSubmit.Name = "btnSubmit"
        btnSubmit.OverrideForeColor = False
        btnSubmit.Size = New System.Drawing.Size(68, 20)
        btnSubmit.TabIndex = 15
        btnSubmit.Text = ""
        '
        'cboURPMarket
        '
        cboURPMarket.BackColor = System.Drawing.Color.White
        cboURPMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboURPMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        cboURPMarket.Font = New System.Drawing.Font("", 8.25!)
        cboURPMarket.ForeColor = System.Drawing.SystemColors.ControlText
        cboURPMarket.IS_ReadOnly = False
        cboURPMarket.Location = New System.Drawing.Point(200, 47)
        cboURPMarket.Name = "cboURPMarket"
        cboURPMarket.Size = New System.Drawing.Size(90, 21)
        cboURPMarket.TabIndex = 7
        '
        'lblRLMarket
        '
        lblRLMarket.AutoSize = True
        lblRLMarket.BackColor = System.Drawing.SystemColors.Window
        lblRLMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        lblRLMarket.Font = New System.Drawing.Font("", 8.25!)
        lblRLMarket.ForeColor = System.Drawing.SystemColors.ControlText
        lblRLMarket.Location = New System.Drawing.Point(157, 53)
        lblRLMarket.Name = "lblRLMarket"
        lblRLMarket.Size = New System.Drawing.Size(40, 13)
        lblRLMarket.SkipBackColorOverride = False
        lblRLMarket.SkipFontOverride = True
        lblRLMarket.SkipForeColorOverride = False
        lblRLMarket.TabIndex = 124
        lblRLMarket.Text = ""
        '
        'CmpCombobox1
        '
        CmpCombobox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        CmpCombobox1.Font = New System.Drawing.Font("", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        CmpCombobox1.IS_ReadOnly = False
        CmpCombobox1.Location = New System.Drawing.Point(0, 0)
        CmpCombobox1.Name = "CmpCombobox1"
        CmpCombobox1.Size = New System.Drawing.Size(121, 21)
        CmpCombobox1.TabIndex = 0
        '
        'CmpTextbox2
        '
        CmpTextbox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CmpTextbox2.Location = New System.Drawing.Point(0, 0)
        CmpTextbox2.Name = "CmpTextbox2"
        CmpTextbox2.Size = New System.Drawing.Size(100, 20)
        CmpTextbox2.TabIndex = 0
        '
        'grpRPFlags
        '
        grpRPFlags.BackColor = System.Drawing.SystemColors.Window
        grpRPFlags.Controls.Add(chkMTM9)
        grpRPFlags.Controls.Add(chkMargin9)
        grpRPFlags.Controls.Add(chkMTM8)
        grpRPFlags.Controls.Add(chkMargin8)
        grpRPFlags.Controls.Add(chkMTM7)
        grpRPFlags.Controls.Add(chkMargin7)
        grpRPFlags.Controls.Add(chkMTM6)
        grpRPFlags.Controls.Add(chkMargin6)
        grpRPFlags.Controls.Add(chkMTM5)
        grpRPFlags.Controls.Add(chkMargin5)
        grpRPFlags.Controls.Add(chkMTM4)
        grpRPFlags.Controls.Add(chkMargin4)
        grpRPFlags.Controls.Add(chkMTM3)
        grpRPFlags.Controls.Add(chkMargin3)
        grpRPFlags.Controls.Add(chkMTM2)
        grpRPFlags.Controls.Add(chkMargin2)
        grpRPFlags.Controls.Add(chkMTM1)
        grpRPFlags.Controls.Add(chkMargin1)
        grpRPFlags.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        grpRPFlags.Font = New System.Drawing.Font("", 8.25!)
        grpRPFlags.ForeColor = System.Drawing.SystemColors.ControlText
        grpRPFlags.Location = New System.Drawing.Point(286, 103)
        grpRPFlags.Name = "grpRPFlags"
        grpRPFlags.Size = New System.Drawing.Size(101, 242)
        grpRPFlags.SkipBackColorOverride = False
        grpRPFlags.SkipFontOverride = False
        grpRPFlags.SkipForeColorOverride = False
        grpRPFlags.TabIndex = 125
        grpRPFlags.TabStop = False
        '
        'chkMTM9
        '
        chkMTM9.BackColor = System.Drawing.SystemColors.Window
        chkMTM9.Font = New System.Drawing.Font("", 8.25!)
        chkMTM9.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM9.Location = New System.Drawing.Point(71, 222)
        chkMTM9.Name = "chkMTM9"
        chkMTM9.Size = New System.Drawing.Size(16, 16)
        chkMTM9.SkipBackColorOverride = False
        chkMTM9.SkipFontOverride = False
        chkMTM9.SkipForeColorOverride = False
        chkMTM9.TabIndex = 141
        chkMTM9.UseVisualStyleBackColor = False
        '
        'chkMargin9
        '
        chkMargin9.BackColor = System.Drawing.SystemColors.Window
        chkMargin9.Font = New System.Drawing.Font("", 8.25!)
        chkMargin9.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin9.Location = New System.Drawing.Point(14, 222)
        chkMargin9.Name = "chkMargin9"
        chkMargin9.Size = New System.Drawing.Size(16, 16)
        chkMargin9.SkipBackColorOverride = False
        chkMargin9.SkipFontOverride = False
        chkMargin9.SkipForeColorOverride = False
        chkMargin9.TabIndex = 140
        chkMargin9.UseVisualStyleBackColor = False
        '
        'chkMTM8
        '
        chkMTM8.BackColor = System.Drawing.SystemColors.Window
        chkMTM8.Font = New System.Drawing.Font("", 8.25!)
        chkMTM8.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM8.Location = New System.Drawing.Point(71, 198)
        chkMTM8.Name = "chkMTM8"
        chkMTM8.Size = New System.Drawing.Size(16, 16)
        chkMTM8.SkipBackColorOverride = False
        chkMTM8.SkipFontOverride = False
        chkMTM8.SkipForeColorOverride = False
        chkMTM8.TabIndex = 137
        chkMTM8.UseVisualStyleBackColor = False
        '
        'chkMargin8
        '
        chkMargin8.BackColor = System.Drawing.SystemColors.Window
        chkMargin8.Font = New System.Drawing.Font("", 8.25!)
        chkMargin8.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin8.Location = New System.Drawing.Point(14, 197)
        chkMargin8.Name = "chkMargin8"
        chkMargin8.Size = New System.Drawing.Size(16, 16)
        chkMargin8.SkipBackColorOverride = False
        chkMargin8.SkipFontOverride = False
        chkMargin8.SkipForeColorOverride = False
        chkMargin8.TabIndex = 136
        chkMargin8.UseVisualStyleBackColor = False
        '
        'chkMTM7
        '
        chkMTM7.BackColor = System.Drawing.SystemColors.Window
        chkMTM7.Font = New System.Drawing.Font("", 8.25!)
        chkMTM7.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM7.Location = New System.Drawing.Point(71, 170)
        chkMTM7.Name = "chkMTM7"
        chkMTM7.Size = New System.Drawing.Size(16, 16)
        chkMTM7.SkipBackColorOverride = False
        chkMTM7.SkipFontOverride = False
        chkMTM7.SkipForeColorOverride = False
        chkMTM7.TabIndex = 135
        chkMTM7.UseVisualStyleBackColor = False
        '
        'chkMargin7
        '
        chkMargin7.BackColor = System.Drawing.SystemColors.Window
        chkMargin7.Font = New System.Drawing.Font("", 8.25!)
        chkMargin7.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin7.Location = New System.Drawing.Point(14, 170)
        chkMargin7.Name = "chkMargin7"
        chkMargin7.Size = New System.Drawing.Size(16, 16)
        chkMargin7.SkipBackColorOverride = False
        chkMargin7.SkipFontOverride = False
        chkMargin7.SkipForeColorOverride = False
        chkMargin7.TabIndex = 134
        chkMargin7.UseVisualStyleBackColor = False
        '
        'chkMTM6
        '
        chkMTM6.BackColor = System.Drawing.SystemColors.Window
        chkMTM6.Font = New System.Drawing.Font("", 8.25!)
        chkMTM6.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM6.Location = New System.Drawing.Point(71, 144)
        chkMTM6.Name = "chkMTM6"
        chkMTM6.Size = New System.Drawing.Size(16, 16)
        chkMTM6.SkipBackColorOverride = False
        chkMTM6.SkipFontOverride = False
        chkMTM6.SkipForeColorOverride = False
        chkMTM6.TabIndex = 133
        chkMTM6.UseVisualStyleBackColor = False
        '
        'chkMargin6
        '
        chkMargin6.BackColor = System.Drawing.SystemColors.Window
        chkMargin6.Font = New System.Drawing.Font("", 8.25!)
        chkMargin6.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin6.Location = New System.Drawing.Point(14, 143)
        chkMargin6.Name = "chkMargin6"
        chkMargin6.Size = New System.Drawing.Size(16, 16)
        chkMargin6.SkipBackColorOverride = False
        chkMargin6.SkipFontOverride = False
        chkMargin6.SkipForeColorOverride = False
        chkMargin6.TabIndex = 132
        chkMargin6.UseVisualStyleBackColor = False
        '
        'chkMTM5
        '
        chkMTM5.BackColor = System.Drawing.SystemColors.Window
        chkMTM5.Font = New System.Drawing.Font("", 8.25!)
        chkMTM5.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM5.Location = New System.Drawing.Point(72, 116)
        chkMTM5.Name = "chkMTM5"
        chkMTM5.Size = New System.Drawing.Size(16, 16)
        chkMTM5.SkipBackColorOverride = False
        chkMTM5.SkipFontOverride = False
        chkMTM5.SkipForeColorOverride = False
        chkMTM5.TabIndex = 131
        chkMTM5.UseVisualStyleBackColor = False
        '
        'chkMargin5
        '
        chkMargin5.BackColor = System.Drawing.SystemColors.Window
        chkMargin5.Font = New System.Drawing.Font("", 8.25!)
        chkMargin5.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin5.Location = New System.Drawing.Point(15, 115)
        chkMargin5.Name = "chkMargin5"
        chkMargin5.Size = New System.Drawing.Size(16, 16)
        chkMargin5.SkipBackColorOverride = False
        chkMargin5.SkipFontOverride = False
        chkMargin5.SkipForeColorOverride = False
        chkMargin5.TabIndex = 130
        chkMargin5.UseVisualStyleBackColor = False
        '
        'chkMTM4
        '
        chkMTM4.BackColor = System.Drawing.SystemColors.Window
        chkMTM4.Font = New System.Drawing.Font("", 8.25!)
        chkMTM4.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM4.Location = New System.Drawing.Point(72, 88)
        chkMTM4.Name = "chkMTM4"
        chkMTM4.Size = New System.Drawing.Size(16, 16)
        chkMTM4.SkipBackColorOverride = False
        chkMTM4.SkipFontOverride = False
        chkMTM4.SkipForeColorOverride = False
        chkMTM4.TabIndex = 129
        chkMTM4.UseVisualStyleBackColor = False
        '
        'chkMargin4
        '
        chkMargin4.BackColor = System.Drawing.SystemColors.Window
        chkMargin4.Font = New System.Drawing.Font("", 8.25!)
        chkMargin4.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin4.Location = New System.Drawing.Point(15, 88)
        chkMargin4.Name = "chkMargin4"
        chkMargin4.Size = New System.Drawing.Size(16, 16)
        chkMargin4.SkipBackColorOverride = False
        chkMargin4.SkipFontOverride = False
        chkMargin4.SkipForeColorOverride = False
        chkMargin4.TabIndex = 128
        chkMargin4.UseVisualStyleBackColor = False
        '
        'chkMTM3
        '
        chkMTM3.BackColor = System.Drawing.SystemColors.Window
        chkMTM3.Font = New System.Drawing.Font("", 8.25!)
        chkMTM3.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM3.Location = New System.Drawing.Point(72, 63)
        chkMTM3.Name = "chkMTM3"
        chkMTM3.Size = New System.Drawing.Size(16, 16)
        chkMTM3.SkipBackColorOverride = False
        chkMTM3.SkipFontOverride = False
        chkMTM3.SkipForeColorOverride = False
        chkMTM3.TabIndex = 127
        chkMTM3.UseVisualStyleBackColor = False
        '
        'chkMargin3
        '
        chkMargin3.BackColor = System.Drawing.SystemColors.Window
        chkMargin3.Font = New System.Drawing.Font("", 8.25!)
        chkMargin3.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin3.Location = New System.Drawing.Point(15, 63)
        chkMargin3.Name = "chkMargin3"
        chkMargin3.Size = New System.Drawing.Size(16, 16)
        chkMargin3.SkipBackColorOverride = False
        chkMargin3.SkipFontOverride = False
        chkMargin3.SkipForeColorOverride = False
        chkMargin3.TabIndex = 126
        chkMargin3.UseVisualStyleBackColor = False
        '
        'chkMTM2
        '
        chkMTM2.BackColor = System.Drawing.SystemColors.Window
        chkMTM2.Font = New System.Drawing.Font("", 8.25!)
        chkMTM2.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM2.Location = New System.Drawing.Point(72, 39)
        chkMTM2.Name = "chkMTM2"
        chkMTM2.Size = New System.Drawing.Size(16, 16)
        chkMTM2.SkipBackColorOverride = False
        chkMTM2.SkipFontOverride = False
        chkMTM2.SkipForeColorOverride = False
        chkMTM2.TabIndex = 125
        chkMTM2.UseVisualStyleBackColor = False
        '
        'chkMargin2
        '
        chkMargin2.BackColor = System.Drawing.SystemColors.Window
        chkMargin2.Font = New System.Drawing.Font("", 8.25!)
        chkMargin2.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin2.Location = New System.Drawing.Point(15, 39)
        chkMargin2.Name = "chkMargin2"
        chkMargin2.Size = New System.Drawing.Size(16, 16)
        chkMargin2.SkipBackColorOverride = False
        chkMargin2.SkipFontOverride = False
        chkMargin2.SkipForeColorOverride = False
        chkMargin2.TabIndex = 124
        chkMargin2.UseVisualStyleBackColor = False
        '
        'chkMTM1
        '
        chkMTM1.BackColor = System.Drawing.SystemColors.Window
        chkMTM1.Font = New System.Drawing.Font("", 8.25!)
        chkMTM1.ForeColor = System.Drawing.SystemColors.ControlText
        chkMTM1.Location = New System.Drawing.Point(72, 16)
        chkMTM1.Name = "chkMTM1"
        chkMTM1.Size = New System.Drawing.Size(16, 16)
        chkMTM1.SkipBackColorOverride = False
        chkMTM1.SkipFontOverride = False
        chkMTM1.SkipForeColorOverride = False
        chkMTM1.TabIndex = 123
        chkMTM1.UseVisualStyleBackColor = False
        '
        'chkMargin1
        '
        chkMargin1.BackColor = System.Drawing.SystemColors.Window
        chkMargin1.Font = New System.Drawing.Font("", 8.25!)
        chkMargin1.ForeColor = System.Drawing.SystemColors.ControlText
        chkMargin1.Location = New System.Drawing.Point(15, 17)
        chkMargin1.Name = "chkMargin1"
        chkMargin1.Size = New System.Drawing.Size(16, 16)
        chkMargin1.SkipBackColorOverride = False
        chkMargin1.SkipFontOverride = False
        chkMargin1.SkipForeColorOverride = False
        chkMargin1.TabIndex = 122
        chkMargin1.UseVisualStyleBackColor = False
        '
        'txtURPUSID
        '
        txtURPUSID.BackColor = System.Drawing.Color.White
        txtURPUSID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        txtURPUSID.Font = New System.Drawing.Font("", 8.25!)
        txtURPUSID.ForeColor = System.Drawing.SystemColors.ControlText
        txtURPUSID.Location = New System.Drawing.Point(160, 358)
        txtURPUSID.Name = "txtURPUSID"
        txtURPUSID.Size = New System.Drawing.Size(88, 20)
        txtURPUSID.TabIndex = 126
        txtURPUSID.Visible = False
        '
        'RiskPreferences
        '
        AutoScroll = True
        BackColor = System.Drawing.SystemColors.Window
        Controls.Add(txtURPUSID)
        Controls.Add(grpRPFlags)
        Controls.Add(pnlRiskPreferences)
        Controls.Add(cboURPMarket)
        Controls.Add(lblRLMarket)
        Controls.Add(txtUSLOGINID)
        Controls.Add(txtUSBackOfficeId)
        Controls.Add(cmdCancel)
        Controls.Add(btnSubmit)
        Controls.Add(btnFindUser)
        Controls.Add(cboURPExchange)
        Controls.Add(cboURPProduct)
        Controls.Add(lblExchange)
        Controls.Add(lblSegment)
        Controls.Add(lblUSID)
        Controls.Add(lblLoginId)
        Font = New System.Drawing.Font("", 8.25!)
        ForeColor = System.Drawing.SystemColors.ControlText
        Name = "RiskPreferences"
        Size = New System.Drawing.Size(524, 399)
        pnlRiskPreferences.ResumeLayout(False)
        pnlRiskPreferences.PerformLayout()
        grpRPFlags.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()

    End Sub
    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboURPProduct As GUI.cmpCombobox
    Friend WithEvents cboURPExchange As GUI.cmpCombobox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents lblRLTotalBuyAmount As GUI.cmpLabel
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblGrossExposure As GUI.cmpLabel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboURPMarket As GUI.cmpCombobox
    Friend WithEvents lblRLMarket As GUI.cmpLabel
    Friend WithEvents pnlRiskPreferences As GUI.cmpPanel
    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox

End Class
