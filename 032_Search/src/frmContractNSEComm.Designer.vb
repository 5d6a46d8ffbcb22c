Partial Class frmContractNSEComm
    Inherits GUI.cmpForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtNCCContractCode As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents tabNSECOMMContract As GUI.cmpTabPage
    Friend WithEvents lblMCContractSize As GUI.cmpLabel
    Friend WithEvents txtNCCMultiplier As GUI.cmpTextbox
    Friend WithEvents txtNCCCreditRating As GUI.cmpTextbox
    Friend WithEvents lblMCTickSize As GUI.cmpLabel
    Friend WithEvents txtNCCRowState As GUI.cmpTextbox
    Friend WithEvents txtNCCDailyPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCCField3 As GUI.cmpTextbox
    Friend WithEvents txtNCCField2 As GUI.cmpTextbox
    Friend WithEvents txtNCCField1 As GUI.cmpTextbox
    Friend WithEvents txtNCCID As GUI.cmpTextbox
    Friend WithEvents txtNCCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtNCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtNCCRemarks As GUI.cmpTextbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents chkNCCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblMCMarginIndicator As GUI.cmpLabel
    Friend WithEvents lblInterestPaymentDate As GUI.cmpLabel
    Friend WithEvents lblListingDate As GUI.cmpLabel
    Friend WithEvents lblMCEndDate As GUI.cmpLabel
    Friend WithEvents LBLMCStartDate As GUI.cmpLabel
    Friend WithEvents txtNCCMarginPercentage As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCCListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCCInterestPaymentDate As GUI.cmpTextbox
    Friend WithEvents lblNCCIssuedCapital As GUI.cmpLabel
    Friend WithEvents txtNCCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents lblNCCCreditRating As GUI.cmpLabel
    Friend WithEvents txtNCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingLot As GUI.cmpTextbox
    Friend WithEvents txtNCCPriceQuote As GUI.cmpTextbox
    Friend WithEvents txtNCCTradingUnit As GUI.cmpTextbox
    Friend WithEvents lblTradingLot As GUI.cmpLabel
    Friend WithEvents lblPriceQuote As GUI.cmpLabel
    Friend WithEvents lblTradingUnit As GUI.cmpLabel
    Friend WithEvents txtNCCBasePrice As GUI.cmpTextbox
    Friend WithEvents lblMCBasePrice As GUI.cmpLabel
    Friend WithEvents txtNCCAssetToken As GUI.cmpTextbox
    Friend WithEvents lblAssetToken As GUI.cmpLabel
    Friend WithEvents txtMCInstrumentId As GUI.cmpTextbox
    Friend WithEvents lblInstrumentId As GUI.cmpLabel
    Friend WithEvents txtNCCToken As GUI.cmpTextbox
    Friend WithEvents txtNCCInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptionType As GUI.cmpTextbox
    Friend WithEvents lnlMCToken As GUI.cmpLabel
    Friend WithEvents lblMCInstrumentName As GUI.cmpLabel
    Friend WithEvents lblMCContractCode As GUI.cmpLabel
    Friend WithEvents lblMCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblMCStrikePrice As GUI.cmpLabel
    Friend WithEvents lblMCOptionType As GUI.cmpLabel
    Friend WithEvents lblDPR As GUI.cmpLabel
    Friend WithEvents txtNCCName As GUI.cmpTextbox
    Friend WithEvents txtNCCDPR As GUI.cmpTextbox
    Friend WithEvents lblSpecification As GUI.cmpLabel
    Friend WithEvents pnlAllControls As GUI.cmpPanel

#Region "Dispose"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Windows Form Designer generated code"
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tabNSECOMMContract = New GUI.cmpTabPage(Me.components)
        Me.lblMCContractSize = New GUI.cmpLabel(Me.components)
        Me.txtNCCMultiplier = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTickSize = New GUI.cmpTextbox(Me.components)
        Me.lblMCTickSize = New GUI.cmpLabel(Me.components)
        Me.txtNCCRowState = New GUI.cmpTextbox(Me.components)
        Me.txtNCCDailyPriceRange = New GUI.cmpTextbox(Me.components)
        Me.txtNCCField3 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCField2 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCField1 = New GUI.cmpTextbox(Me.components)
        Me.txtNCCID = New GUI.cmpTextbox(Me.components)
        Me.txtNCCSequenceId = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreatedAt = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLastUpdatedBy = New GUI.cmpTextbox(Me.components)
        Me.txtNCCLastUpdatedAt = New GUI.cmpTextbox(Me.components)
        Me.lblMandatory = New GUI.cmpLabel(Me.components)
        Me.txtNCCRemarks = New GUI.cmpTextbox(Me.components)
        Me.lblMCRemarks = New GUI.cmpLabel(Me.components)
        Me.chkNCCDeleted = New GUI.cmpCheckbox(Me.components)
        Me.lblMCMarginIndicator = New GUI.cmpLabel(Me.components)
        Me.lblInterestPaymentDate = New GUI.cmpLabel(Me.components)
        Me.lblListingDate = New GUI.cmpLabel(Me.components)
        Me.lblMCEndDate = New GUI.cmpLabel(Me.components)
        Me.LBLMCStartDate = New GUI.cmpLabel(Me.components)
        Me.txtNCCMarginPercentage = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIssueStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCIssueMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCListingDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCInterestPaymentDate = New GUI.cmpTextbox(Me.components)
        Me.lblNCCIssuedCapital = New GUI.cmpLabel(Me.components)
        Me.txtNCCIssuedCapital = New GUI.cmpTextbox(Me.components)
        Me.txtNCCCreditRating = New GUI.cmpTextbox(Me.components)
        Me.lblNCCCreditRating = New GUI.cmpLabel(Me.components)
        Me.txtNCCTradingLot = New GUI.cmpTextbox(Me.components)
        Me.txtNCCPriceQuote = New GUI.cmpTextbox(Me.components)
        Me.txtNCCTradingUnit = New GUI.cmpTextbox(Me.components)
        Me.lblTradingLot = New GUI.cmpLabel(Me.components)
        Me.lblPriceQuote = New GUI.cmpLabel(Me.components)
        Me.lblTradingUnit = New GUI.cmpLabel(Me.components)
        Me.txtNCCBasePrice = New GUI.cmpTextbox(Me.components)
        Me.lblMCBasePrice = New GUI.cmpLabel(Me.components)
        Me.txtNCCAssetToken = New GUI.cmpTextbox(Me.components)
        Me.lblAssetToken = New GUI.cmpLabel(Me.components)
        Me.txtNCCToken = New GUI.cmpTextbox(Me.components)
        Me.txtNCCInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.txtNCCSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtNCCExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.txtNCCStrikePrice = New GUI.cmpTextbox(Me.components)
        Me.txtNCCOptionType = New GUI.cmpTextbox(Me.components)
        Me.lnlMCToken = New GUI.cmpLabel(Me.components)
        Me.lblMCInstrumentName = New GUI.cmpLabel(Me.components)
        Me.lblMCContractCode = New GUI.cmpLabel(Me.components)
        Me.lblMCExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblMCStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblMCOptionType = New GUI.cmpLabel(Me.components)
        Me.lblDPR = New GUI.cmpLabel(Me.components)
        Me.txtNCCName = New GUI.cmpTextbox(Me.components)
        Me.txtNCCDPR = New GUI.cmpTextbox(Me.components)
        Me.lblSpecification = New GUI.cmpLabel(Me.components)
        Me.txtMCInstrumentId = New GUI.cmpTextbox(Me.components)
        Me.lblInstrumentId = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView
        Me.splContract2 = New System.Windows.Forms.Splitter
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtNCCContractCode = New GUI.AutoCompleteTextBox
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tabNSECOMMContract.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabContract.Controls.Add(Me.tabNSECOMMContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = "tabContract"
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(635, 523)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tabNSECOMMContract
        '
        Me.tabNSECOMMContract.AutoScroll = True
        Me.tabNSECOMMContract.BackColor = System.Drawing.SystemColors.Control
        Me.tabNSECOMMContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCContractSize)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCMultiplier)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCTickSize)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCTickSize)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCRowState)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCDailyPriceRange)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCField3)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCField2)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCField1)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCID)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCSequenceId)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCCreatedBy)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCCreatedAt)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCLastUpdatedBy)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCLastUpdatedAt)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMandatory)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCRemarks)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCRemarks)
        Me.tabNSECOMMContract.Controls.Add(Me.chkNCCDeleted)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCMarginIndicator)
        Me.tabNSECOMMContract.Controls.Add(Me.lblInterestPaymentDate)
        Me.tabNSECOMMContract.Controls.Add(Me.lblListingDate)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCEndDate)
        Me.tabNSECOMMContract.Controls.Add(Me.LBLMCStartDate)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCMarginPercentage)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCIssueStartDate)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCIssueMaturityDate)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCListingDate)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCInterestPaymentDate)
        Me.tabNSECOMMContract.Controls.Add(Me.lblNCCIssuedCapital)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCIssuedCapital)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCCreditRating)
        Me.tabNSECOMMContract.Controls.Add(Me.lblNCCCreditRating)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCTradingLot)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCPriceQuote)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCTradingUnit)
        Me.tabNSECOMMContract.Controls.Add(Me.lblTradingLot)
        Me.tabNSECOMMContract.Controls.Add(Me.lblPriceQuote)
        Me.tabNSECOMMContract.Controls.Add(Me.lblTradingUnit)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCBasePrice)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCBasePrice)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCAssetToken)
        Me.tabNSECOMMContract.Controls.Add(Me.lblAssetToken)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCToken)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCInstrumentName)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCSymbol)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCExpiryDate)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCStrikePrice)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCOptionType)
        Me.tabNSECOMMContract.Controls.Add(Me.lnlMCToken)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCInstrumentName)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCContractCode)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCExpiryDate)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCStrikePrice)
        Me.tabNSECOMMContract.Controls.Add(Me.lblMCOptionType)
        Me.tabNSECOMMContract.Controls.Add(Me.lblDPR)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCName)
        Me.tabNSECOMMContract.Controls.Add(Me.txtNCCDPR)
        Me.tabNSECOMMContract.Controls.Add(Me.lblSpecification)
        Me.tabNSECOMMContract.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabNSECOMMContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabNSECOMMContract.Location = New System.Drawing.Point(4, 30)
        Me.tabNSECOMMContract.MyText = "Contract"
        Me.tabNSECOMMContract.Name = "tabNSECOMMContract"
        Me.tabNSECOMMContract.ShowCloseButton = False
        Me.tabNSECOMMContract.Size = New System.Drawing.Size(627, 489)
        Me.tabNSECOMMContract.TabIndex = 0
        Me.tabNSECOMMContract.Text = "Contract"
        '
        'lblMCContractSize
        '
        Me.lblMCContractSize.AutoSize = True
        Me.lblMCContractSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractSize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCContractSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractSize.Location = New System.Drawing.Point(336, 141)
        Me.lblMCContractSize.Name = "lblMCContractSize"
        Me.lblMCContractSize.Size = New System.Drawing.Size(117, 13)
        Me.lblMCContractSize.SkipBackColorOverride = False
        Me.lblMCContractSize.SkipFontOverride = False
        Me.lblMCContractSize.SkipForeColorOverride = False
        Me.lblMCContractSize.TabIndex = 285
        Me.lblMCContractSize.Text = "Contract Size"
        Me.lblMCContractSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNCCMultiplier
        '
        Me.txtNCCMultiplier.BackColor = System.Drawing.Color.White
        Me.txtNCCMultiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCMultiplier.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCMultiplier.Location = New System.Drawing.Point(480, 140)
        Me.txtNCCMultiplier.Name = "txtNCCMultiplier"
        Me.txtNCCMultiplier.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCMultiplier.TabIndex = 284
        '
        'txtNCCTickSize
        '
        Me.txtNCCTickSize.BackColor = System.Drawing.Color.White
        Me.txtNCCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTickSize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTickSize.Location = New System.Drawing.Point(480, 118)
        Me.txtNCCTickSize.Name = "txtNCCTickSize"
        Me.txtNCCTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCTickSize.TabIndex = 281
        '
        'lblMCTickSize
        '
        Me.lblMCTickSize.AutoSize = True
        Me.lblMCTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCTickSize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCTickSize.Location = New System.Drawing.Point(335, 121)
        Me.lblMCTickSize.Name = "lblMCTickSize"
        Me.lblMCTickSize.Size = New System.Drawing.Size(51, 13)
        Me.lblMCTickSize.SkipBackColorOverride = False
        Me.lblMCTickSize.SkipFontOverride = False
        Me.lblMCTickSize.SkipForeColorOverride = False
        Me.lblMCTickSize.TabIndex = 280
        Me.lblMCTickSize.Text = "Tick Size"
        Me.lblMCTickSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNCCRowState
        '
        Me.txtNCCRowState.BackColor = System.Drawing.Color.White
        Me.txtNCCRowState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCRowState.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCRowState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCRowState.Location = New System.Drawing.Point(315, 426)
        Me.txtNCCRowState.Name = "txtNCCRowState"
        Me.txtNCCRowState.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCRowState.TabIndex = 277
        Me.txtNCCRowState.Visible = False
        '
        'txtNCCDailyPriceRange
        '
        Me.txtNCCDailyPriceRange.BackColor = System.Drawing.Color.White
        Me.txtNCCDailyPriceRange.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCDailyPriceRange.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCDailyPriceRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCDailyPriceRange.Location = New System.Drawing.Point(451, 410)
        Me.txtNCCDailyPriceRange.Name = "txtNCCDailyPriceRange"
        Me.txtNCCDailyPriceRange.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCDailyPriceRange.TabIndex = 276
        Me.txtNCCDailyPriceRange.Visible = False
        '
        'txtNCCField3
        '
        Me.txtNCCField3.BackColor = System.Drawing.Color.White
        Me.txtNCCField3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCField3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCField3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCField3.Location = New System.Drawing.Point(195, 426)
        Me.txtNCCField3.Name = "txtNCCField3"
        Me.txtNCCField3.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCField3.TabIndex = 275
        Me.txtNCCField3.Visible = False
        '
        'txtNCCField2
        '
        Me.txtNCCField2.BackColor = System.Drawing.Color.White
        Me.txtNCCField2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCField2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCField2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCField2.Location = New System.Drawing.Point(195, 402)
        Me.txtNCCField2.Name = "txtNCCField2"
        Me.txtNCCField2.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCField2.TabIndex = 274
        Me.txtNCCField2.Visible = False
        '
        'txtNCCField1
        '
        Me.txtNCCField1.BackColor = System.Drawing.Color.White
        Me.txtNCCField1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCField1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCField1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCField1.Location = New System.Drawing.Point(195, 378)
        Me.txtNCCField1.Name = "txtNCCField1"
        Me.txtNCCField1.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCField1.TabIndex = 273
        Me.txtNCCField1.Visible = False
        '
        'txtNCCID
        '
        Me.txtNCCID.BackColor = System.Drawing.Color.White
        Me.txtNCCID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCID.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCID.Location = New System.Drawing.Point(75, 378)
        Me.txtNCCID.Name = "txtNCCID"
        Me.txtNCCID.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCID.TabIndex = 267
        Me.txtNCCID.Visible = False
        '
        'txtNCCSequenceId
        '
        Me.txtNCCSequenceId.BackColor = System.Drawing.Color.White
        Me.txtNCCSequenceId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCSequenceId.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCSequenceId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCSequenceId.Location = New System.Drawing.Point(75, 402)
        Me.txtNCCSequenceId.Name = "txtNCCSequenceId"
        Me.txtNCCSequenceId.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCSequenceId.TabIndex = 268
        Me.txtNCCSequenceId.Visible = False
        '
        'txtNCCCreatedBy
        '
        Me.txtNCCCreatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCCCreatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreatedBy.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCCreatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreatedBy.Location = New System.Drawing.Point(75, 426)
        Me.txtNCCCreatedBy.Name = "txtNCCCreatedBy"
        Me.txtNCCCreatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCCreatedBy.TabIndex = 269
        Me.txtNCCCreatedBy.Visible = False
        '
        'txtNCCCreatedAt
        '
        Me.txtNCCCreatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCCCreatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreatedAt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCCreatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreatedAt.Location = New System.Drawing.Point(451, 378)
        Me.txtNCCCreatedAt.Name = "txtNCCCreatedAt"
        Me.txtNCCCreatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCCreatedAt.TabIndex = 270
        Me.txtNCCCreatedAt.Visible = False
        '
        'txtNCCLastUpdatedBy
        '
        Me.txtNCCLastUpdatedBy.BackColor = System.Drawing.Color.White
        Me.txtNCCLastUpdatedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLastUpdatedBy.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCLastUpdatedBy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLastUpdatedBy.Location = New System.Drawing.Point(315, 402)
        Me.txtNCCLastUpdatedBy.Name = "txtNCCLastUpdatedBy"
        Me.txtNCCLastUpdatedBy.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCLastUpdatedBy.TabIndex = 271
        Me.txtNCCLastUpdatedBy.Visible = False
        '
        'txtNCCLastUpdatedAt
        '
        Me.txtNCCLastUpdatedAt.BackColor = System.Drawing.Color.White
        Me.txtNCCLastUpdatedAt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCLastUpdatedAt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCLastUpdatedAt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCLastUpdatedAt.Location = New System.Drawing.Point(315, 378)
        Me.txtNCCLastUpdatedAt.Name = "txtNCCLastUpdatedAt"
        Me.txtNCCLastUpdatedAt.Size = New System.Drawing.Size(104, 20)
        Me.txtNCCLastUpdatedAt.TabIndex = 272
        Me.txtNCCLastUpdatedAt.Visible = False
        '
        'lblMandatory
        '
        Me.lblMandatory.AutoSize = True
        Me.lblMandatory.BackColor = System.Drawing.SystemColors.Control
        Me.lblMandatory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMandatory.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMandatory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMandatory.Location = New System.Drawing.Point(14, 336)
        Me.lblMandatory.Name = "lblMandatory"
        Me.lblMandatory.Size = New System.Drawing.Size(151, 13)
        Me.lblMandatory.SkipBackColorOverride = False
        Me.lblMandatory.SkipFontOverride = False
        Me.lblMandatory.SkipForeColorOverride = False
        Me.lblMandatory.TabIndex = 266
        '
        'txtNCCRemarks
        '
        Me.txtNCCRemarks.BackColor = System.Drawing.Color.White
        Me.txtNCCRemarks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCRemarks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCRemarks.Location = New System.Drawing.Point(136, 250)
        Me.txtNCCRemarks.Name = "txtNCCRemarks"
        Me.txtNCCRemarks.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCRemarks.TabIndex = 265
        '
        'lblMCRemarks
        '
        Me.lblMCRemarks.AutoSize = True
        Me.lblMCRemarks.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCRemarks.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCRemarks.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCRemarks.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCRemarks.Location = New System.Drawing.Point(16, 252)
        Me.lblMCRemarks.Name = "lblMCRemarks"
        Me.lblMCRemarks.Size = New System.Drawing.Size(51, 13)
        Me.lblMCRemarks.SkipBackColorOverride = False
        Me.lblMCRemarks.SkipFontOverride = False
        Me.lblMCRemarks.SkipForeColorOverride = False
        Me.lblMCRemarks.TabIndex = 264
        Me.lblMCRemarks.Text = "Remarks"
        '
        'chkNCCDeleted
        '
        Me.chkNCCDeleted.BackColor = System.Drawing.SystemColors.Control
        Me.chkNCCDeleted.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkNCCDeleted.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNCCDeleted.Location = New System.Drawing.Point(459, 354)
        Me.chkNCCDeleted.Name = "chkNCCDeleted"
        Me.chkNCCDeleted.Size = New System.Drawing.Size(136, 16)
        Me.chkNCCDeleted.SkipBackColorOverride = False
        Me.chkNCCDeleted.SkipFontOverride = False
        Me.chkNCCDeleted.SkipForeColorOverride = False
        Me.chkNCCDeleted.TabIndex = 263
        Me.chkNCCDeleted.Text = "ShowExpiredScripts"
        Me.chkNCCDeleted.UseVisualStyleBackColor = False
        Me.chkNCCDeleted.Visible = False
        '
        'lblMCMarginIndicator
        '
        Me.lblMCMarginIndicator.AutoSize = True
        Me.lblMCMarginIndicator.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCMarginIndicator.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCMarginIndicator.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCMarginIndicator.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCMarginIndicator.Location = New System.Drawing.Point(330, 99)
        Me.lblMCMarginIndicator.Name = "lblMCMarginIndicator"
        Me.lblMCMarginIndicator.Size = New System.Drawing.Size(90, 13)
        Me.lblMCMarginIndicator.SkipBackColorOverride = False
        Me.lblMCMarginIndicator.SkipFontOverride = False
        Me.lblMCMarginIndicator.SkipForeColorOverride = False
        Me.lblMCMarginIndicator.TabIndex = 247
        Me.lblMCMarginIndicator.Text = "Margin Indicator"
        '
        'lblInterestPaymentDate
        '
        Me.lblInterestPaymentDate.AutoSize = True
        Me.lblInterestPaymentDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblInterestPaymentDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInterestPaymentDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInterestPaymentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInterestPaymentDate.Location = New System.Drawing.Point(331, 77)
        Me.lblInterestPaymentDate.Name = "lblInterestPaymentDate"
        Me.lblInterestPaymentDate.Size = New System.Drawing.Size(119, 13)
        Me.lblInterestPaymentDate.SkipBackColorOverride = False
        Me.lblInterestPaymentDate.SkipFontOverride = False
        Me.lblInterestPaymentDate.SkipForeColorOverride = False
        Me.lblInterestPaymentDate.TabIndex = 244
        Me.lblInterestPaymentDate.Text = "Interest Payment Date"
        '
        'lblListingDate
        '
        Me.lblListingDate.AutoSize = True
        Me.lblListingDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblListingDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblListingDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblListingDate.Location = New System.Drawing.Point(333, 55)
        Me.lblListingDate.Name = "lblListingDate"
        Me.lblListingDate.Size = New System.Drawing.Size(67, 13)
        Me.lblListingDate.SkipBackColorOverride = False
        Me.lblListingDate.SkipFontOverride = False
        Me.lblListingDate.SkipForeColorOverride = False
        Me.lblListingDate.TabIndex = 243
        Me.lblListingDate.Text = "Listing Date"
        '
        'lblMCEndDate
        '
        Me.lblMCEndDate.AutoSize = True
        Me.lblMCEndDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCEndDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCEndDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCEndDate.Location = New System.Drawing.Point(334, 34)
        Me.lblMCEndDate.Name = "lblMCEndDate"
        Me.lblMCEndDate.Size = New System.Drawing.Size(59, 13)
        Me.lblMCEndDate.SkipBackColorOverride = False
        Me.lblMCEndDate.SkipFontOverride = False
        Me.lblMCEndDate.SkipForeColorOverride = False
        Me.lblMCEndDate.TabIndex = 242
        Me.lblMCEndDate.Text = "End Date"
        '
        'LBLMCStartDate
        '
        Me.LBLMCStartDate.AutoSize = True
        Me.LBLMCStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.LBLMCStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LBLMCStartDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.LBLMCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBLMCStartDate.Location = New System.Drawing.Point(335, 11)
        Me.LBLMCStartDate.Name = "LBLMCStartDate"
        Me.LBLMCStartDate.Size = New System.Drawing.Size(62, 13)
        Me.LBLMCStartDate.SkipBackColorOverride = False
        Me.LBLMCStartDate.SkipFontOverride = False
        Me.LBLMCStartDate.SkipForeColorOverride = False
        Me.LBLMCStartDate.TabIndex = 241
        Me.LBLMCStartDate.Text = "Start Date"
        '
        'txtNCCMarginPercentage
        '
        Me.txtNCCMarginPercentage.BackColor = System.Drawing.Color.White
        Me.txtNCCMarginPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCMarginPercentage.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCMarginPercentage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCMarginPercentage.Location = New System.Drawing.Point(480, 96)
        Me.txtNCCMarginPercentage.Name = "txtNCCMarginPercentage"
        Me.txtNCCMarginPercentage.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCMarginPercentage.TabIndex = 229
        '
        'txtNCCIssueStartDate
        '
        Me.txtNCCIssueStartDate.BackColor = System.Drawing.Color.White
        Me.txtNCCIssueStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssueStartDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCIssueStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssueStartDate.Location = New System.Drawing.Point(480, 8)
        Me.txtNCCIssueStartDate.Name = "txtNCCIssueStartDate"
        Me.txtNCCIssueStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCIssueStartDate.TabIndex = 223
        '
        'txtNCCIssueMaturityDate
        '
        Me.txtNCCIssueMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtNCCIssueMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssueMaturityDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCIssueMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssueMaturityDate.Location = New System.Drawing.Point(480, 30)
        Me.txtNCCIssueMaturityDate.Name = "txtNCCIssueMaturityDate"
        Me.txtNCCIssueMaturityDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCIssueMaturityDate.TabIndex = 224
        '
        'txtNCCListingDate
        '
        Me.txtNCCListingDate.BackColor = System.Drawing.Color.White
        Me.txtNCCListingDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCListingDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCListingDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCListingDate.Location = New System.Drawing.Point(480, 52)
        Me.txtNCCListingDate.Name = "txtNCCListingDate"
        Me.txtNCCListingDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCListingDate.TabIndex = 225
        '
        'txtNCCInterestPaymentDate
        '
        Me.txtNCCInterestPaymentDate.BackColor = System.Drawing.Color.White
        Me.txtNCCInterestPaymentDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCInterestPaymentDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCInterestPaymentDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCInterestPaymentDate.Location = New System.Drawing.Point(480, 74)
        Me.txtNCCInterestPaymentDate.Name = "txtNCCInterestPaymentDate"
        Me.txtNCCInterestPaymentDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCInterestPaymentDate.TabIndex = 226
        '
        'lblNCCIssuedCapital
        '
        Me.lblNCCIssuedCapital.AutoSize = True
        Me.lblNCCIssuedCapital.BackColor = System.Drawing.SystemColors.Control
        Me.lblNCCIssuedCapital.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNCCIssuedCapital.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblNCCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNCCIssuedCapital.Location = New System.Drawing.Point(337, 213)
        Me.lblNCCIssuedCapital.Name = "lblNCCIssuedCapital"
        Me.lblNCCIssuedCapital.Size = New System.Drawing.Size(73, 13)
        Me.lblNCCIssuedCapital.SkipBackColorOverride = False
        Me.lblNCCIssuedCapital.SkipFontOverride = False
        Me.lblNCCIssuedCapital.SkipForeColorOverride = False
        Me.lblNCCIssuedCapital.TabIndex = 222
        Me.lblNCCIssuedCapital.Text = "Issued Capital"
        '
        'txtNCCIssuedCapital
        '
        Me.txtNCCIssuedCapital.BackColor = System.Drawing.Color.White
        Me.txtNCCIssuedCapital.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCIssuedCapital.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCIssuedCapital.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCIssuedCapital.Location = New System.Drawing.Point(480, 207)
        Me.txtNCCIssuedCapital.Name = "txtNCCIssuedCapital"
        Me.txtNCCIssuedCapital.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCIssuedCapital.TabIndex = 221
        '
        'txtNCCCreditRating
        '
        Me.txtNCCCreditRating.BackColor = System.Drawing.Color.White
        Me.txtNCCCreditRating.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCCreditRating.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCCreditRating.Location = New System.Drawing.Point(480, 185)
        Me.txtNCCCreditRating.Name = "txtNCCCreditRating"
        Me.txtNCCCreditRating.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCCreditRating.TabIndex = 218
        '
        'lblNCCCreditRating
        '
        Me.lblNCCCreditRating.AutoSize = True
        Me.lblNCCCreditRating.BackColor = System.Drawing.SystemColors.Control
        Me.lblNCCCreditRating.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblNCCCreditRating.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblNCCCreditRating.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNCCCreditRating.Location = New System.Drawing.Point(339, 187)
        Me.lblNCCCreditRating.Name = "lblNCCCreditRating"
        Me.lblNCCCreditRating.Size = New System.Drawing.Size(68, 13)
        Me.lblNCCCreditRating.SkipBackColorOverride = False
        Me.lblNCCCreditRating.SkipFontOverride = False
        Me.lblNCCCreditRating.SkipForeColorOverride = False
        Me.lblNCCCreditRating.TabIndex = 219
        Me.lblNCCCreditRating.Text = "Credit Rating"
        '
        'txtNCCTradingLot
        '
        Me.txtNCCTradingLot.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingLot.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCTradingLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingLot.Location = New System.Drawing.Point(136, 228)
        Me.txtNCCTradingLot.Name = "txtNCCTradingLot"
        Me.txtNCCTradingLot.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCTradingLot.TabIndex = 217
        '
        'txtNCCPriceQuote
        '
        Me.txtNCCPriceQuote.BackColor = System.Drawing.Color.White
        Me.txtNCCPriceQuote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCPriceQuote.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCPriceQuote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCPriceQuote.Location = New System.Drawing.Point(136, 206)
        Me.txtNCCPriceQuote.Name = "txtNCCPriceQuote"
        Me.txtNCCPriceQuote.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCPriceQuote.TabIndex = 216
        '
        'txtNCCTradingUnit
        '
        Me.txtNCCTradingUnit.BackColor = System.Drawing.Color.White
        Me.txtNCCTradingUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCTradingUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCTradingUnit.Location = New System.Drawing.Point(136, 184)
        Me.txtNCCTradingUnit.Name = "txtNCCTradingUnit"
        Me.txtNCCTradingUnit.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCTradingUnit.TabIndex = 215
        '
        'lblTradingLot
        '
        Me.lblTradingLot.AutoSize = True
        Me.lblTradingLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingLot.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTradingLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingLot.Location = New System.Drawing.Point(16, 231)
        Me.lblTradingLot.Name = "lblTradingLot"
        Me.lblTradingLot.Size = New System.Drawing.Size(68, 13)
        Me.lblTradingLot.SkipBackColorOverride = False
        Me.lblTradingLot.SkipFontOverride = False
        Me.lblTradingLot.SkipForeColorOverride = False
        Me.lblTradingLot.TabIndex = 213
        Me.lblTradingLot.Text = "Trading Lot"
        '
        'lblPriceQuote
        '
        Me.lblPriceQuote.AutoSize = True
        Me.lblPriceQuote.BackColor = System.Drawing.SystemColors.Control
        Me.lblPriceQuote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblPriceQuote.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblPriceQuote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPriceQuote.Location = New System.Drawing.Point(16, 208)
        Me.lblPriceQuote.Name = "lblPriceQuote"
        Me.lblPriceQuote.Size = New System.Drawing.Size(70, 13)
        Me.lblPriceQuote.SkipBackColorOverride = False
        Me.lblPriceQuote.SkipFontOverride = False
        Me.lblPriceQuote.SkipForeColorOverride = False
        Me.lblPriceQuote.TabIndex = 212
        Me.lblPriceQuote.Text = "Price Quote"
        '
        'lblTradingUnit
        '
        Me.lblTradingUnit.AutoSize = True
        Me.lblTradingUnit.BackColor = System.Drawing.SystemColors.Control
        Me.lblTradingUnit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblTradingUnit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTradingUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTradingUnit.Location = New System.Drawing.Point(16, 186)
        Me.lblTradingUnit.Name = "lblTradingUnit"
        Me.lblTradingUnit.Size = New System.Drawing.Size(72, 13)
        Me.lblTradingUnit.SkipBackColorOverride = False
        Me.lblTradingUnit.SkipFontOverride = False
        Me.lblTradingUnit.SkipForeColorOverride = False
        Me.lblTradingUnit.TabIndex = 211
        Me.lblTradingUnit.Text = "Trading Unit"
        '
        'txtNCCBasePrice
        '
        Me.txtNCCBasePrice.BackColor = System.Drawing.Color.White
        Me.txtNCCBasePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCBasePrice.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCBasePrice.Location = New System.Drawing.Point(136, 161)
        Me.txtNCCBasePrice.Name = "txtNCCBasePrice"
        Me.txtNCCBasePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCBasePrice.TabIndex = 209
        '
        'lblMCBasePrice
        '
        Me.lblMCBasePrice.AutoSize = True
        Me.lblMCBasePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCBasePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCBasePrice.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCBasePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCBasePrice.Location = New System.Drawing.Point(16, 163)
        Me.lblMCBasePrice.Name = "lblMCBasePrice"
        Me.lblMCBasePrice.Size = New System.Drawing.Size(65, 13)
        Me.lblMCBasePrice.SkipBackColorOverride = False
        Me.lblMCBasePrice.SkipFontOverride = False
        Me.lblMCBasePrice.SkipForeColorOverride = False
        Me.lblMCBasePrice.TabIndex = 206
        Me.lblMCBasePrice.Text = "Base Price"
        '
        'txtNCCAssetToken
        '
        Me.txtNCCAssetToken.BackColor = System.Drawing.Color.White
        Me.txtNCCAssetToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCAssetToken.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCAssetToken.Location = New System.Drawing.Point(136, 140)
        Me.txtNCCAssetToken.Name = "txtNCCAssetToken"
        Me.txtNCCAssetToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCAssetToken.TabIndex = 202
        '
        'lblAssetToken
        '
        Me.lblAssetToken.AutoSize = True
        Me.lblAssetToken.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssetToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblAssetToken.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblAssetToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAssetToken.Location = New System.Drawing.Point(16, 140)
        Me.lblAssetToken.Name = "lblAssetToken"
        Me.lblAssetToken.Size = New System.Drawing.Size(74, 13)
        Me.lblAssetToken.SkipBackColorOverride = False
        Me.lblAssetToken.SkipFontOverride = False
        Me.lblAssetToken.SkipForeColorOverride = False
        Me.lblAssetToken.TabIndex = 201
        Me.lblAssetToken.Text = "Asset Token"
        '
        'txtNCCToken
        '
        Me.txtNCCToken.BackColor = System.Drawing.Color.White
        Me.txtNCCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCToken.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCToken.Location = New System.Drawing.Point(136, 8)
        Me.txtNCCToken.Name = "txtNCCToken"
        Me.txtNCCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCToken.TabIndex = 193
        '
        'txtNCCInstrumentName
        '
        Me.txtNCCInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtNCCInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCInstrumentName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCInstrumentName.Location = New System.Drawing.Point(136, 30)
        Me.txtNCCInstrumentName.Name = "txtNCCInstrumentName"
        Me.txtNCCInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCInstrumentName.TabIndex = 194
        '
        'txtNCCSymbol
        '
        Me.txtNCCSymbol.BackColor = System.Drawing.Color.White
        Me.txtNCCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCSymbol.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCSymbol.Location = New System.Drawing.Point(136, 52)
        Me.txtNCCSymbol.Name = "txtNCCSymbol"
        Me.txtNCCSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCSymbol.TabIndex = 195
        '
        'txtNCCExpiryDate
        '
        Me.txtNCCExpiryDate.BackColor = System.Drawing.Color.White
        Me.txtNCCExpiryDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCExpiryDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCExpiryDate.Location = New System.Drawing.Point(136, 74)
        Me.txtNCCExpiryDate.Name = "txtNCCExpiryDate"
        Me.txtNCCExpiryDate.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCExpiryDate.TabIndex = 196
        '
        'txtNCCStrikePrice
        '
        Me.txtNCCStrikePrice.BackColor = System.Drawing.Color.White
        Me.txtNCCStrikePrice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCStrikePrice.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCStrikePrice.Location = New System.Drawing.Point(136, 96)
        Me.txtNCCStrikePrice.Name = "txtNCCStrikePrice"
        Me.txtNCCStrikePrice.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCStrikePrice.TabIndex = 197
        '
        'txtNCCOptionType
        '
        Me.txtNCCOptionType.BackColor = System.Drawing.Color.White
        Me.txtNCCOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCOptionType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCOptionType.Location = New System.Drawing.Point(136, 118)
        Me.txtNCCOptionType.Name = "txtNCCOptionType"
        Me.txtNCCOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCOptionType.TabIndex = 198
        '
        'lnlMCToken
        '
        Me.lnlMCToken.AutoSize = True
        Me.lnlMCToken.BackColor = System.Drawing.SystemColors.Control
        Me.lnlMCToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lnlMCToken.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lnlMCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnlMCToken.Location = New System.Drawing.Point(16, 9)
        Me.lnlMCToken.Name = "lnlMCToken"
        Me.lnlMCToken.Size = New System.Drawing.Size(45, 13)
        Me.lnlMCToken.SkipBackColorOverride = False
        Me.lnlMCToken.SkipFontOverride = False
        Me.lnlMCToken.SkipForeColorOverride = False
        Me.lnlMCToken.TabIndex = 145
        Me.lnlMCToken.Text = "Token"
        '
        'lblMCInstrumentName
        '
        Me.lblMCInstrumentName.AutoSize = True
        Me.lblMCInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCInstrumentName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCInstrumentName.Location = New System.Drawing.Point(16, 30)
        Me.lblMCInstrumentName.Name = "lblMCInstrumentName"
        Me.lblMCInstrumentName.Size = New System.Drawing.Size(91, 13)
        Me.lblMCInstrumentName.SkipBackColorOverride = False
        Me.lblMCInstrumentName.SkipFontOverride = False
        Me.lblMCInstrumentName.SkipForeColorOverride = False
        Me.lblMCInstrumentName.TabIndex = 146
        Me.lblMCInstrumentName.Text = "Instrument Name"
        '
        'lblMCContractCode
        '
        Me.lblMCContractCode.AutoSize = True
        Me.lblMCContractCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCContractCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCContractCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCContractCode.Location = New System.Drawing.Point(16, 52)
        Me.lblMCContractCode.Name = "lblMCContractCode"
        Me.lblMCContractCode.Size = New System.Drawing.Size(48, 13)
        Me.lblMCContractCode.SkipBackColorOverride = False
        Me.lblMCContractCode.SkipFontOverride = False
        Me.lblMCContractCode.SkipForeColorOverride = False
        Me.lblMCContractCode.TabIndex = 147
        Me.lblMCContractCode.Text = "Symbol"
        '
        'lblMCExpiryDate
        '
        Me.lblMCExpiryDate.AutoSize = True
        Me.lblMCExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCExpiryDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCExpiryDate.Location = New System.Drawing.Point(16, 74)
        Me.lblMCExpiryDate.Name = "lblMCExpiryDate"
        Me.lblMCExpiryDate.Size = New System.Drawing.Size(65, 13)
        Me.lblMCExpiryDate.SkipBackColorOverride = False
        Me.lblMCExpiryDate.SkipFontOverride = False
        Me.lblMCExpiryDate.SkipForeColorOverride = False
        Me.lblMCExpiryDate.TabIndex = 149
        Me.lblMCExpiryDate.Text = "Expiry Date"
        '
        'lblMCStrikePrice
        '
        Me.lblMCStrikePrice.AutoSize = True
        Me.lblMCStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCStrikePrice.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCStrikePrice.Location = New System.Drawing.Point(16, 97)
        Me.lblMCStrikePrice.Name = "lblMCStrikePrice"
        Me.lblMCStrikePrice.Size = New System.Drawing.Size(65, 13)
        Me.lblMCStrikePrice.SkipBackColorOverride = False
        Me.lblMCStrikePrice.SkipFontOverride = False
        Me.lblMCStrikePrice.SkipForeColorOverride = False
        Me.lblMCStrikePrice.TabIndex = 150
        Me.lblMCStrikePrice.Text = "Strike Price"
        '
        'lblMCOptionType
        '
        Me.lblMCOptionType.AutoSize = True
        Me.lblMCOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblMCOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMCOptionType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMCOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMCOptionType.Location = New System.Drawing.Point(16, 118)
        Me.lblMCOptionType.Name = "lblMCOptionType"
        Me.lblMCOptionType.Size = New System.Drawing.Size(68, 13)
        Me.lblMCOptionType.SkipBackColorOverride = False
        Me.lblMCOptionType.SkipFontOverride = False
        Me.lblMCOptionType.SkipForeColorOverride = False
        Me.lblMCOptionType.TabIndex = 151
        Me.lblMCOptionType.Text = "Option Type"
        '
        'lblDPR
        '
        Me.lblDPR.AutoSize = True
        Me.lblDPR.BackColor = System.Drawing.SystemColors.Control
        Me.lblDPR.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDPR.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDPR.Location = New System.Drawing.Point(337, 165)
        Me.lblDPR.Name = "lblDPR"
        Me.lblDPR.Size = New System.Drawing.Size(58, 13)
        Me.lblDPR.SkipBackColorOverride = False
        Me.lblDPR.SkipFontOverride = False
        Me.lblDPR.SkipForeColorOverride = False
        Me.lblDPR.TabIndex = 222
        Me.lblDPR.Text = "DPR"
        '
        'txtNCCName
        '
        Me.txtNCCName.BackColor = System.Drawing.Color.White
        Me.txtNCCName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCName.Location = New System.Drawing.Point(136, 272)
        Me.txtNCCName.Name = "txtNCCName"
        Me.txtNCCName.Size = New System.Drawing.Size(180, 20)
        Me.txtNCCName.TabIndex = 265
        '
        'txtNCCDPR
        '
        Me.txtNCCDPR.BackColor = System.Drawing.Color.White
        Me.txtNCCDPR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNCCDPR.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCDPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCDPR.Location = New System.Drawing.Point(480, 162)
        Me.txtNCCDPR.Name = "txtNCCDPR"
        Me.txtNCCDPR.Size = New System.Drawing.Size(125, 20)
        Me.txtNCCDPR.TabIndex = 221
        '
        'lblSpecification
        '
        Me.lblSpecification.AutoSize = True
        Me.lblSpecification.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpecification.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSpecification.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSpecification.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpecification.Location = New System.Drawing.Point(23, 273)
        Me.lblSpecification.Name = "lblSpecification"
        Me.lblSpecification.Size = New System.Drawing.Size(68, 13)
        Me.lblSpecification.SkipBackColorOverride = False
        Me.lblSpecification.SkipFontOverride = False
        Me.lblSpecification.SkipForeColorOverride = False
        Me.lblSpecification.TabIndex = 264
        Me.lblSpecification.Text = "Specification"
        '
        'txtMCInstrumentId
        '
        Me.txtMCInstrumentId.BackColor = System.Drawing.Color.White
        Me.txtMCInstrumentId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMCInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtMCInstrumentId.Location = New System.Drawing.Point(136, 140)
        Me.txtMCInstrumentId.Name = "txtMCInstrumentId"
        Me.txtMCInstrumentId.Size = New System.Drawing.Size(125, 20)
        Me.txtMCInstrumentId.TabIndex = 200
        '
        'lblInstrumentId
        '
        Me.lblInstrumentId.AutoSize = True
        Me.lblInstrumentId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrumentId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrumentId.Location = New System.Drawing.Point(16, 140)
        Me.lblInstrumentId.Name = "lblInstrumentId"
        Me.lblInstrumentId.Size = New System.Drawing.Size(75, 13)
        Me.lblInstrumentId.SkipBackColorOverride = False
        Me.lblInstrumentId.SkipFontOverride = False
        Me.lblInstrumentId.SkipForeColorOverride = False
        Me.lblInstrumentId.TabIndex = 199
        Me.lblInstrumentId.Text = "Instrument Id"
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = "pnlFindContract"
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 523)
        Me.pnlFindContract.SkipBackColorOverride = True
        Me.pnlFindContract.SkipForeColorOverride = False
        Me.pnlFindContract.TabIndex = 7
        '
        'lstContract
        '
        Me.lstContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstContract.FullRowSelect = True
        Me.lstContract.HideSelection = False
        Me.lstContract.Location = New System.Drawing.Point(0, 0)
        Me.lstContract.MultiSelect = False
        Me.lstContract.Name = "lstContract"
        Me.lstContract.Size = New System.Drawing.Size(245, 343)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 343)
        Me.splContract2.Name = "splContract2"
        Me.splContract2.Size = New System.Drawing.Size(245, 7)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlFind
        '
        Me.pnlFind.AutoScroll = True
        Me.pnlFind.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFind.Controls.Add(Me.txtToken)
        Me.pnlFind.Controls.Add(Me.txtOptionType)
        Me.pnlFind.Controls.Add(Me.lblInstrument)
        Me.pnlFind.Controls.Add(Me.lblSymbol)
        Me.pnlFind.Controls.Add(Me.ctlExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnClearAll)
        Me.pnlFind.Controls.Add(Me.btnGetSelectedContract)
        Me.pnlFind.Controls.Add(Me.lblExpiryDate)
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Controls.Add(Me.txtNCCContractCode)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 350)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(245, 173)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(72, 170)
        Me.txtToken.Name = "txtToken"
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(91, 80)
        Me.txtOptionType.Name = "txtOptionType"
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(11, 32)
        Me.lblInstrument.Name = "lblInstrument"
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = "Instrument"
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(11, 8)
        Me.lblSymbol.Name = "lblSymbol"
        Me.lblSymbol.Size = New System.Drawing.Size(75, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = "Symbol"
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(91, 56)
        Me.ctlExpiryDate.Name = "ctlExpiryDate"
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 24)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.Location = New System.Drawing.Point(117, 113)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = "Clear"
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(45, 136)
        Me.btnGetSelectedContract.Name = "btnGetSelectedContract"
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = "Select"
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(11, 57)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = "Expiry"
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.Location = New System.Drawing.Point(45, 113)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = "Find"
        '
        'txtNCCContractCode
        '
        Me.txtNCCContractCode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtNCCContractCode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtNCCContractCode.BackColor = System.Drawing.Color.White
        Me.txtNCCContractCode.Choices = New String(-1) {}
        Me.txtNCCContractCode.ChoiceswithBlank = New String(-1) {}
        Me.txtNCCContractCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtNCCContractCode.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtNCCContractCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtNCCContractCode.IS_ReadOnly = False
        Me.txtNCCContractCode.Items.AddRange(New Object() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""})
        Me.txtNCCContractCode.Location = New System.Drawing.Point(91, 6)
        Me.txtNCCContractCode.Name = "txtNCCContractCode"
        Me.txtNCCContractCode.Size = New System.Drawing.Size(125, 21)
        Me.txtNCCContractCode.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(91, 32)
        Me.txtInstrumentName.Name = "txtInstrumentName"
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(11, 80)
        Me.lblOptionType.Name = "lblOptionType"
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = "Option Type"
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = "pnlAllControls"
        Me.pnlAllControls.Size = New System.Drawing.Size(635, 523)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractNSEComm
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(880, 545)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(888, 584)
        Me.MyText = "Select NSE FUT Contract"
        Me.Name = "frmContractNSEComm"
        Me.Text = "Select NSE FUT Contract"
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tabNSECOMMContract.ResumeLayout(False)
        Me.tabNSECOMMContract.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
