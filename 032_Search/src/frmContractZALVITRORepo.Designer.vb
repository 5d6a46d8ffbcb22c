#Region " Imports "

Imports ContractSelector.SearchConstants
Imports ContractSelector.SearchMessages

#End Region

Partial Class frmContractZALVITRORepo
    Inherits GUI.cmpForm

#Region " Designer Code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Required by the Windows Form Designer
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents ctlExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents txtBRCToken As GUI.cmpTextbox
    Friend WithEvents txtBRCTickSize As GUI.cmpTextbox
    Friend WithEvents txtBRCStartDate As GUI.cmpTextbox
    Friend WithEvents BCNToken As GUI.cmpLabel
    Friend WithEvents BCNInstrumentName As GUI.cmpLabel
    Friend WithEvents BCNSeries As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtBRCIssuerType As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents tapZALVITRORepoContract As GUI.cmpTabPage
    Friend WithEvents txtBRCRepoTenure As GUI.cmpTextbox
    Friend WithEvents txtBRCTransferable As GUI.cmpTextbox
    Friend WithEvents txtBRCMaturityDate As GUI.cmpTextbox
    Friend WithEvents lblScriptId As GUI.cmpLabel
    Friend WithEvents txtBRCUpperPriceBand As GUI.cmpTextbox
    Friend WithEvents txtBRCLowerPriceBand As GUI.cmpTextbox
    Friend WithEvents txtBRCTradingStatus As GUI.cmpTextbox
    Friend WithEvents lblSeriesType As GUI.cmpLabel
    Friend WithEvents txtBRCSymbol As GUI.cmpTextbox
    Friend WithEvents txtBRCEndDate As GUI.cmpTextbox
    Friend WithEvents txtBRCSettlementType As GUI.cmpTextbox
    Friend WithEvents lblBCNExpiryDate As GUI.cmpLabel
    Friend WithEvents lblBCNStrikePrice As GUI.cmpLabel
    Friend WithEvents lblBCNAssetCode As GUI.cmpLabel
    Friend WithEvents txtBRCMarketLot As GUI.cmpTextbox
    Friend WithEvents lblBCNOptionType As GUI.cmpLabel
    Friend WithEvents txtBRCMultiplierLotSize As GUI.cmpTextbox
    Friend WithEvents lblCeilingDepth As GUI.cmpLabel
    Friend WithEvents lblBCNTickSize As GUI.cmpLabel
    Friend WithEvents lblMultiplier As GUI.cmpLabel
    Friend WithEvents lblSeriesName As GUI.cmpLabel
    Friend WithEvents lblBCNExerciseStartDate As GUI.cmpLabel
    Friend WithEvents txtBRCSecurityType As GUI.cmpTextbox
    Friend WithEvents lblCallPut As GUI.cmpLabel
    Friend WithEvents lblBCBCNarketLot As GUI.cmpLabel

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabContract = New GUI.cmpTabControl(Me.components)
        Me.tapZALVITRORepoContract = New GUI.cmpTabPage(Me.components)
        Me.lblCallPut = New GUI.cmpLabel(Me.components)
        Me.lblCeilingDepth = New GUI.cmpLabel(Me.components)
        Me.lblMultiplier = New GUI.cmpLabel(Me.components)
        Me.lblSeriesName = New GUI.cmpLabel(Me.components)
        Me.lblSeriesType = New GUI.cmpLabel(Me.components)
        Me.lblScriptId = New GUI.cmpLabel(Me.components)
        Me.txtBRCSettlementType = New GUI.cmpTextbox(Me.components)
        Me.txtBRCEndDate = New GUI.cmpTextbox(Me.components)
        Me.txtBRCTradingStatus = New GUI.cmpTextbox(Me.components)
        Me.txtBRCLowerPriceBand = New GUI.cmpTextbox(Me.components)
        Me.txtBRCUpperPriceBand = New GUI.cmpTextbox(Me.components)
        Me.txtBRCMaturityDate = New GUI.cmpTextbox(Me.components)
        Me.txtBRCIssuerType = New GUI.cmpTextbox(Me.components)
        Me.txtBRCToken = New GUI.cmpTextbox(Me.components)
        Me.txtBRCSymbol = New GUI.cmpTextbox(Me.components)
        Me.txtBRCRepoTenure = New GUI.cmpTextbox(Me.components)
        Me.txtBRCTickSize = New GUI.cmpTextbox(Me.components)
        Me.txtBRCMarketLot = New GUI.cmpTextbox(Me.components)
        Me.txtBRCSecurityType = New GUI.cmpTextbox(Me.components)
        Me.txtBRCStartDate = New GUI.cmpTextbox(Me.components)
        Me.txtBRCTransferable = New GUI.cmpTextbox(Me.components)
        Me.BCNToken = New GUI.cmpLabel(Me.components)
        Me.BCNInstrumentName = New GUI.cmpLabel(Me.components)
        Me.BCNSeries = New GUI.cmpLabel(Me.components)
        Me.lblBCNExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblBCNStrikePrice = New GUI.cmpLabel(Me.components)
        Me.lblBCNOptionType = New GUI.cmpLabel(Me.components)
        Me.lblBCBCNarketLot = New GUI.cmpLabel(Me.components)
        Me.lblBCNTickSize = New GUI.cmpLabel(Me.components)
        Me.lblBCNExerciseStartDate = New GUI.cmpLabel(Me.components)
        Me.lblBCNAssetCode = New GUI.cmpLabel(Me.components)
        Me.txtBRCMultiplierLotSize = New GUI.cmpTextbox(Me.components)
        Me.pnlFind = New GUI.cmpPanel(Me.components)
        Me.txtToken = New GUI.cmpTextbox(Me.components)
        Me.txtOptionType = New GUI.cmpTextbox(Me.components)
        Me.lblInstrument = New GUI.cmpLabel(Me.components)
        Me.lblSymbol = New GUI.cmpLabel(Me.components)
        Me.ctlExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.btnClearAll = New GUI.cmpButton(Me.components)
        Me.btnGetSelectedContract = New GUI.cmpButton(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.btnFind = New GUI.cmpButton(Me.components)
        Me.txtSymbol = New GUI.AutoCompleteTextBox()
        Me.txtInstrumentName = New GUI.cmpTextbox(Me.components)
        Me.lblOptionType = New GUI.cmpLabel(Me.components)
        Me.pnlFindContract = New GUI.cmpPanel(Me.components)
        Me.lstContract = New System.Windows.Forms.ListView()
        Me.splContract2 = New System.Windows.Forms.Splitter()
        Me.pnlAllControls = New GUI.cmpPanel(Me.components)
        Me.tabContract.SuspendLayout()
        Me.tapZALVITRORepoContract.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.pnlFindContract.SuspendLayout()
        Me.pnlAllControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabContract
        '
        Me.tabContract.Active = True
        Me.tabContract.Controls.Add(Me.tapZALVITRORepoContract)
        Me.tabContract.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabContract.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabContract.Font = New System.Drawing.Font("", 8.25!)
        Me.tabContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tabContract.HotTrack = True
        Me.tabContract.ItemSize = New System.Drawing.Size(0, 26)
        Me.tabContract.Location = New System.Drawing.Point(0, 0)
        Me.tabContract.Name = ""
        Me.tabContract.SelectedIndex = 0
        Me.tabContract.Size = New System.Drawing.Size(739, 339)
        Me.tabContract.TabIndex = 6
        Me.tabContract.TabTextAlignment = System.Drawing.StringAlignment.Near
        '
        'tapZALVITRORepoContract
        '
        Me.tapZALVITRORepoContract.AutoScroll = True
        Me.tapZALVITRORepoContract.BackColor = System.Drawing.SystemColors.Control
        Me.tapZALVITRORepoContract.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblCallPut)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblCeilingDepth)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblMultiplier)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblSeriesName)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblSeriesType)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblScriptId)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCSettlementType)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCEndDate)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCTradingStatus)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCLowerPriceBand)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCUpperPriceBand)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCMaturityDate)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCIssuerType)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCToken)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCSymbol)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCRepoTenure)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCTickSize)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCMarketLot)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCSecurityType)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCStartDate)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCTransferable)
        Me.tapZALVITRORepoContract.Controls.Add(Me.BCNToken)
        Me.tapZALVITRORepoContract.Controls.Add(Me.BCNInstrumentName)
        Me.tapZALVITRORepoContract.Controls.Add(Me.BCNSeries)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNExpiryDate)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNStrikePrice)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNOptionType)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCBCNarketLot)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNTickSize)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNExerciseStartDate)
        Me.tapZALVITRORepoContract.Controls.Add(Me.lblBCNAssetCode)
        Me.tapZALVITRORepoContract.Controls.Add(Me.txtBRCMultiplierLotSize)
        Me.tapZALVITRORepoContract.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tapZALVITRORepoContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tapZALVITRORepoContract.Location = New System.Drawing.Point(4, 30)
        Me.tapZALVITRORepoContract.MyText = ""
        Me.tapZALVITRORepoContract.Name = ""
        Me.tapZALVITRORepoContract.ShowCloseButton = False
        Me.tapZALVITRORepoContract.Size = New System.Drawing.Size(731, 305)
        Me.tapZALVITRORepoContract.TabIndex = 0
        Me.tapZALVITRORepoContract.Text = ""
        '
        'lblCallPut
        '
        Me.lblCallPut.AutoSize = True
        Me.lblCallPut.BackColor = System.Drawing.SystemColors.Control
        Me.lblCallPut.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCallPut.Font = New System.Drawing.Font("", 8.25!)
        Me.lblCallPut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCallPut.Location = New System.Drawing.Point(315, 163)
        Me.lblCallPut.Name = ""
        Me.lblCallPut.Size = New System.Drawing.Size(84, 13)
        Me.lblCallPut.SkipBackColorOverride = False
        Me.lblCallPut.SkipFontOverride = False
        Me.lblCallPut.SkipForeColorOverride = False
        Me.lblCallPut.TabIndex = 291
        Me.lblCallPut.Text = ""
        '
        'lblCeilingDepth
        '
        Me.lblCeilingDepth.AutoSize = True
        Me.lblCeilingDepth.BackColor = System.Drawing.SystemColors.Control
        Me.lblCeilingDepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCeilingDepth.Font = New System.Drawing.Font("", 8.25!)
        Me.lblCeilingDepth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCeilingDepth.Location = New System.Drawing.Point(315, 141)
        Me.lblCeilingDepth.Name = ""
        Me.lblCeilingDepth.Size = New System.Drawing.Size(52, 13)
        Me.lblCeilingDepth.SkipBackColorOverride = False
        Me.lblCeilingDepth.SkipFontOverride = False
        Me.lblCeilingDepth.SkipForeColorOverride = False
        Me.lblCeilingDepth.TabIndex = 290
        Me.lblCeilingDepth.Text = ""
        '
        'lblMultiplier
        '
        Me.lblMultiplier.AutoSize = True
        Me.lblMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.lblMultiplier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMultiplier.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMultiplier.Location = New System.Drawing.Point(315, 74)
        Me.lblMultiplier.Name = ""
        Me.lblMultiplier.Size = New System.Drawing.Size(76, 13)
        Me.lblMultiplier.SkipBackColorOverride = False
        Me.lblMultiplier.SkipFontOverride = False
        Me.lblMultiplier.SkipForeColorOverride = False
        Me.lblMultiplier.TabIndex = 289
        Me.lblMultiplier.Text = ""
        '
        'lblSeriesName
        '
        Me.lblSeriesName.AutoSize = True
        Me.lblSeriesName.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesName.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSeriesName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesName.Location = New System.Drawing.Point(315, 52)
        Me.lblSeriesName.Name = ""
        Me.lblSeriesName.Size = New System.Drawing.Size(93, 13)
        Me.lblSeriesName.SkipBackColorOverride = False
        Me.lblSeriesName.SkipFontOverride = False
        Me.lblSeriesName.SkipForeColorOverride = False
        Me.lblSeriesName.TabIndex = 288
        Me.lblSeriesName.Text = ""
        '
        'lblSeriesType
        '
        Me.lblSeriesType.AutoSize = True
        Me.lblSeriesType.BackColor = System.Drawing.SystemColors.Control
        Me.lblSeriesType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSeriesType.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSeriesType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSeriesType.Location = New System.Drawing.Point(314, 30)
        Me.lblSeriesType.Name = ""
        Me.lblSeriesType.Size = New System.Drawing.Size(91, 13)
        Me.lblSeriesType.SkipBackColorOverride = False
        Me.lblSeriesType.SkipFontOverride = False
        Me.lblSeriesType.SkipForeColorOverride = False
        Me.lblSeriesType.TabIndex = 287
        Me.lblSeriesType.Text = ""
        '
        'lblScriptId
        '
        Me.lblScriptId.AutoSize = True
        Me.lblScriptId.BackColor = System.Drawing.SystemColors.Control
        Me.lblScriptId.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblScriptId.Font = New System.Drawing.Font("", 8.25!)
        Me.lblScriptId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblScriptId.Location = New System.Drawing.Point(312, 11)
        Me.lblScriptId.Name = ""
        Me.lblScriptId.Size = New System.Drawing.Size(246, 13)
        Me.lblScriptId.SkipBackColorOverride = False
        Me.lblScriptId.SkipFontOverride = False
        Me.lblScriptId.SkipForeColorOverride = False
        Me.lblScriptId.TabIndex = 286
        Me.lblScriptId.Text = ""
        '
        'txtBRCSettlementType
        '
        Me.txtBRCSettlementType.BackColor = System.Drawing.Color.White
        Me.txtBRCSettlementType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCSettlementType.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCSettlementType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCSettlementType.Location = New System.Drawing.Point(571, 163)
        Me.txtBRCSettlementType.Name = ""
        Me.txtBRCSettlementType.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCSettlementType.TabIndex = 275
        '
        'txtBRCEndDate
        '
        Me.txtBRCEndDate.BackColor = System.Drawing.Color.White
        Me.txtBRCEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCEndDate.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCEndDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCEndDate.Location = New System.Drawing.Point(571, 141)
        Me.txtBRCEndDate.Name = ""
        Me.txtBRCEndDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCEndDate.TabIndex = 274
        '
        'txtBRCTradingStatus
        '
        Me.txtBRCTradingStatus.BackColor = System.Drawing.Color.White
        Me.txtBRCTradingStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCTradingStatus.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCTradingStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCTradingStatus.Location = New System.Drawing.Point(571, 74)
        Me.txtBRCTradingStatus.Name = ""
        Me.txtBRCTradingStatus.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCTradingStatus.TabIndex = 273
        '
        'txtBRCLowerPriceBand
        '
        Me.txtBRCLowerPriceBand.BackColor = System.Drawing.Color.White
        Me.txtBRCLowerPriceBand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCLowerPriceBand.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCLowerPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCLowerPriceBand.Location = New System.Drawing.Point(571, 52)
        Me.txtBRCLowerPriceBand.Name = ""
        Me.txtBRCLowerPriceBand.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCLowerPriceBand.TabIndex = 272
        '
        'txtBRCUpperPriceBand
        '
        Me.txtBRCUpperPriceBand.BackColor = System.Drawing.Color.White
        Me.txtBRCUpperPriceBand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCUpperPriceBand.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCUpperPriceBand.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCUpperPriceBand.Location = New System.Drawing.Point(571, 30)
        Me.txtBRCUpperPriceBand.Name = ""
        Me.txtBRCUpperPriceBand.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCUpperPriceBand.TabIndex = 271
        '
        'txtBRCMaturityDate
        '
        Me.txtBRCMaturityDate.BackColor = System.Drawing.Color.White
        Me.txtBRCMaturityDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCMaturityDate.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCMaturityDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCMaturityDate.Location = New System.Drawing.Point(570, 7)
        Me.txtBRCMaturityDate.Name = ""
        Me.txtBRCMaturityDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCMaturityDate.TabIndex = 270
        '
        'txtBRCIssuerType
        '
        Me.txtBRCIssuerType.BackColor = System.Drawing.Color.White
        Me.txtBRCIssuerType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCIssuerType.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCIssuerType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCIssuerType.Location = New System.Drawing.Point(144, 97)
        Me.txtBRCIssuerType.Name = ""
        Me.txtBRCIssuerType.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCIssuerType.TabIndex = 263
        '
        'txtBRCToken
        '
        Me.txtBRCToken.BackColor = System.Drawing.Color.White
        Me.txtBRCToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCToken.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCToken.Location = New System.Drawing.Point(144, 8)
        Me.txtBRCToken.Name = ""
        Me.txtBRCToken.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCToken.TabIndex = 193
        '
        'txtBRCSymbol
        '
        Me.txtBRCSymbol.BackColor = System.Drawing.Color.White
        Me.txtBRCSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCSymbol.Location = New System.Drawing.Point(144, 30)
        Me.txtBRCSymbol.Name = ""
        Me.txtBRCSymbol.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCSymbol.TabIndex = 194
        '
        'txtBRCRepoTenure
        '
        Me.txtBRCRepoTenure.BackColor = System.Drawing.Color.White
        Me.txtBRCRepoTenure.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCRepoTenure.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCRepoTenure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCRepoTenure.Location = New System.Drawing.Point(144, 74)
        Me.txtBRCRepoTenure.Name = ""
        Me.txtBRCRepoTenure.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCRepoTenure.TabIndex = 196
        '
        'txtBRCTickSize
        '
        Me.txtBRCTickSize.BackColor = System.Drawing.Color.White
        Me.txtBRCTickSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCTickSize.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCTickSize.Location = New System.Drawing.Point(144, 119)
        Me.txtBRCTickSize.Name = ""
        Me.txtBRCTickSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCTickSize.TabIndex = 197
        '
        'txtBRCMarketLot
        '
        Me.txtBRCMarketLot.BackColor = System.Drawing.Color.White
        Me.txtBRCMarketLot.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCMarketLot.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCMarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCMarketLot.Location = New System.Drawing.Point(144, 141)
        Me.txtBRCMarketLot.Name = ""
        Me.txtBRCMarketLot.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCMarketLot.TabIndex = 198
        '
        'txtBRCSecurityType
        '
        Me.txtBRCSecurityType.BackColor = System.Drawing.Color.White
        Me.txtBRCSecurityType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCSecurityType.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCSecurityType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCSecurityType.Location = New System.Drawing.Point(571, 97)
        Me.txtBRCSecurityType.Name = ""
        Me.txtBRCSecurityType.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCSecurityType.TabIndex = 211
        '
        'txtBRCStartDate
        '
        Me.txtBRCStartDate.BackColor = System.Drawing.Color.White
        Me.txtBRCStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCStartDate.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCStartDate.Location = New System.Drawing.Point(571, 119)
        Me.txtBRCStartDate.Name = ""
        Me.txtBRCStartDate.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCStartDate.TabIndex = 212
        '
        'txtBRCTransferable
        '
        Me.txtBRCTransferable.BackColor = System.Drawing.Color.White
        Me.txtBRCTransferable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCTransferable.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCTransferable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCTransferable.Location = New System.Drawing.Point(144, 52)
        Me.txtBRCTransferable.Name = ""
        Me.txtBRCTransferable.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCTransferable.TabIndex = 219
        '
        'BCNToken
        '
        Me.BCNToken.AutoSize = True
        Me.BCNToken.BackColor = System.Drawing.SystemColors.Control
        Me.BCNToken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNToken.Font = New System.Drawing.Font("", 8.25!)
        Me.BCNToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNToken.Location = New System.Drawing.Point(17, 8)
        Me.BCNToken.Name = ""
        Me.BCNToken.Size = New System.Drawing.Size(38, 13)
        Me.BCNToken.SkipBackColorOverride = False
        Me.BCNToken.SkipFontOverride = False
        Me.BCNToken.SkipForeColorOverride = False
        Me.BCNToken.TabIndex = 145
        Me.BCNToken.Text = ""
        '
        'BCNInstrumentName
        '
        Me.BCNInstrumentName.AutoSize = True
        Me.BCNInstrumentName.BackColor = System.Drawing.SystemColors.Control
        Me.BCNInstrumentName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNInstrumentName.Font = New System.Drawing.Font("", 8.25!)
        Me.BCNInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNInstrumentName.Location = New System.Drawing.Point(17, 30)
        Me.BCNInstrumentName.Name = ""
        Me.BCNInstrumentName.Size = New System.Drawing.Size(41, 13)
        Me.BCNInstrumentName.SkipBackColorOverride = False
        Me.BCNInstrumentName.SkipFontOverride = False
        Me.BCNInstrumentName.SkipForeColorOverride = False
        Me.BCNInstrumentName.TabIndex = 146
        Me.BCNInstrumentName.Text = ""
        '
        'BCNSeries
        '
        Me.BCNSeries.AutoSize = True
        Me.BCNSeries.BackColor = System.Drawing.SystemColors.Control
        Me.BCNSeries.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BCNSeries.Font = New System.Drawing.Font("", 8.25!)
        Me.BCNSeries.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BCNSeries.Location = New System.Drawing.Point(16, 74)
        Me.BCNSeries.Name = ""
        Me.BCNSeries.Size = New System.Drawing.Size(70, 13)
        Me.BCNSeries.SkipBackColorOverride = False
        Me.BCNSeries.SkipFontOverride = False
        Me.BCNSeries.SkipForeColorOverride = False
        Me.BCNSeries.TabIndex = 148
        Me.BCNSeries.Text = ""
        '
        'lblBCNExpiryDate
        '
        Me.lblBCNExpiryDate.AutoSize = True
        Me.lblBCNExpiryDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNExpiryDate.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNExpiryDate.Location = New System.Drawing.Point(16, 97)
        Me.lblBCNExpiryDate.Name = ""
        Me.lblBCNExpiryDate.Size = New System.Drawing.Size(62, 13)
        Me.lblBCNExpiryDate.SkipBackColorOverride = False
        Me.lblBCNExpiryDate.SkipFontOverride = False
        Me.lblBCNExpiryDate.SkipForeColorOverride = False
        Me.lblBCNExpiryDate.TabIndex = 149
        Me.lblBCNExpiryDate.Text = ""
        '
        'lblBCNStrikePrice
        '
        Me.lblBCNStrikePrice.AutoSize = True
        Me.lblBCNStrikePrice.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNStrikePrice.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNStrikePrice.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNStrikePrice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNStrikePrice.Location = New System.Drawing.Point(16, 119)
        Me.lblBCNStrikePrice.Name = ""
        Me.lblBCNStrikePrice.Size = New System.Drawing.Size(51, 13)
        Me.lblBCNStrikePrice.SkipBackColorOverride = False
        Me.lblBCNStrikePrice.SkipFontOverride = False
        Me.lblBCNStrikePrice.SkipForeColorOverride = False
        Me.lblBCNStrikePrice.TabIndex = 150
        Me.lblBCNStrikePrice.Text = ""
        '
        'lblBCNOptionType
        '
        Me.lblBCNOptionType.AutoSize = True
        Me.lblBCNOptionType.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNOptionType.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNOptionType.Location = New System.Drawing.Point(16, 141)
        Me.lblBCNOptionType.Name = ""
        Me.lblBCNOptionType.Size = New System.Drawing.Size(58, 13)
        Me.lblBCNOptionType.SkipBackColorOverride = False
        Me.lblBCNOptionType.SkipFontOverride = False
        Me.lblBCNOptionType.SkipForeColorOverride = False
        Me.lblBCNOptionType.TabIndex = 151
        Me.lblBCNOptionType.Text = ""
        '
        'lblBCBCNarketLot
        '
        Me.lblBCBCNarketLot.AutoSize = True
        Me.lblBCBCNarketLot.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCBCNarketLot.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCBCNarketLot.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCBCNarketLot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCBCNarketLot.Location = New System.Drawing.Point(315, 97)
        Me.lblBCBCNarketLot.Name = ""
        Me.lblBCBCNarketLot.Size = New System.Drawing.Size(72, 13)
        Me.lblBCBCNarketLot.SkipBackColorOverride = False
        Me.lblBCBCNarketLot.SkipFontOverride = False
        Me.lblBCBCNarketLot.SkipForeColorOverride = False
        Me.lblBCBCNarketLot.TabIndex = 166
        Me.lblBCBCNarketLot.Text = ""
        '
        'lblBCNTickSize
        '
        Me.lblBCNTickSize.AutoSize = True
        Me.lblBCNTickSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNTickSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNTickSize.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNTickSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNTickSize.Location = New System.Drawing.Point(315, 119)
        Me.lblBCNTickSize.Name = ""
        Me.lblBCNTickSize.Size = New System.Drawing.Size(55, 13)
        Me.lblBCNTickSize.SkipBackColorOverride = False
        Me.lblBCNTickSize.SkipFontOverride = False
        Me.lblBCNTickSize.SkipForeColorOverride = False
        Me.lblBCNTickSize.TabIndex = 167
        Me.lblBCNTickSize.Text = ""
        '
        'lblBCNExerciseStartDate
        '
        Me.lblBCNExerciseStartDate.AutoSize = True
        Me.lblBCNExerciseStartDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNExerciseStartDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNExerciseStartDate.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNExerciseStartDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNExerciseStartDate.Location = New System.Drawing.Point(16, 163)
        Me.lblBCNExerciseStartDate.Name = ""
        Me.lblBCNExerciseStartDate.Size = New System.Drawing.Size(95, 13)
        Me.lblBCNExerciseStartDate.SkipBackColorOverride = False
        Me.lblBCNExerciseStartDate.SkipFontOverride = False
        Me.lblBCNExerciseStartDate.SkipForeColorOverride = False
        Me.lblBCNExerciseStartDate.TabIndex = 181
        Me.lblBCNExerciseStartDate.Text = ""
        '
        'lblBCNAssetCode
        '
        Me.lblBCNAssetCode.AutoSize = True
        Me.lblBCNAssetCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblBCNAssetCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBCNAssetCode.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBCNAssetCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBCNAssetCode.Location = New System.Drawing.Point(16, 52)
        Me.lblBCNAssetCode.Name = ""
        Me.lblBCNAssetCode.Size = New System.Drawing.Size(60, 13)
        Me.lblBCNAssetCode.SkipBackColorOverride = False
        Me.lblBCNAssetCode.SkipFontOverride = False
        Me.lblBCNAssetCode.SkipForeColorOverride = False
        Me.lblBCNAssetCode.TabIndex = 185
        Me.lblBCNAssetCode.Text = ""
        '
        'txtBRCMultiplierLotSize
        '
        Me.txtBRCMultiplierLotSize.BackColor = System.Drawing.Color.White
        Me.txtBRCMultiplierLotSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBRCMultiplierLotSize.Font = New System.Drawing.Font("", 8.25!)
        Me.txtBRCMultiplierLotSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtBRCMultiplierLotSize.Location = New System.Drawing.Point(144, 163)
        Me.txtBRCMultiplierLotSize.Name = ""
        Me.txtBRCMultiplierLotSize.Size = New System.Drawing.Size(125, 20)
        Me.txtBRCMultiplierLotSize.TabIndex = 261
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
        Me.pnlFind.Controls.Add(Me.txtSymbol)
        Me.pnlFind.Controls.Add(Me.txtInstrumentName)
        Me.pnlFind.Controls.Add(Me.lblOptionType)
        Me.pnlFind.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFind.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFind.Location = New System.Drawing.Point(0, 148)
        Me.pnlFind.Name = ""
        Me.pnlFind.Size = New System.Drawing.Size(245, 191)
        Me.pnlFind.SkipBackColorOverride = False
        Me.pnlFind.SkipForeColorOverride = False
        Me.pnlFind.TabIndex = 1
        '
        'txtToken
        '
        Me.txtToken.BackColor = System.Drawing.Color.White
        Me.txtToken.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtToken.Font = New System.Drawing.Font("", 8.25!)
        Me.txtToken.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtToken.Location = New System.Drawing.Point(71, 80)
        Me.txtToken.Name = ""
        Me.txtToken.Size = New System.Drawing.Size(64, 20)
        Me.txtToken.TabIndex = 15
        Me.txtToken.Visible = False
        '
        'txtOptionType
        '
        Me.txtOptionType.BackColor = System.Drawing.Color.White
        Me.txtOptionType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtOptionType.Font = New System.Drawing.Font("", 8.25!)
        Me.txtOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtOptionType.Location = New System.Drawing.Point(72, 80)
        Me.txtOptionType.Name = ""
        Me.txtOptionType.Size = New System.Drawing.Size(125, 20)
        Me.txtOptionType.TabIndex = 13
        '
        'lblInstrument
        '
        Me.lblInstrument.AutoSize = True
        Me.lblInstrument.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblInstrument.Font = New System.Drawing.Font("", 8.25!)
        Me.lblInstrument.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInstrument.Location = New System.Drawing.Point(8, 32)
        Me.lblInstrument.Name = ""
        Me.lblInstrument.Size = New System.Drawing.Size(55, 13)
        Me.lblInstrument.SkipBackColorOverride = False
        Me.lblInstrument.SkipFontOverride = False
        Me.lblInstrument.SkipForeColorOverride = False
        Me.lblInstrument.TabIndex = 12
        Me.lblInstrument.Text = ""
        Me.lblInstrument.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSymbol
        '
        Me.lblSymbol.AutoSize = True
        Me.lblSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSymbol.Location = New System.Drawing.Point(8, 8)
        Me.lblSymbol.Name = ""
        Me.lblSymbol.Size = New System.Drawing.Size(41, 13)
        Me.lblSymbol.SkipBackColorOverride = False
        Me.lblSymbol.SkipFontOverride = False
        Me.lblSymbol.SkipForeColorOverride = False
        Me.lblSymbol.TabIndex = 11
        Me.lblSymbol.Text = ""
        Me.lblSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlExpiryDate
        '
        Me.ctlExpiryDate.CurrentDate = New Date(CType(0, Long))
        Me.ctlExpiryDate.ExpiryDate = ""
        Me.ctlExpiryDate.ExpiryDates = Nothing
        Me.ctlExpiryDate.Format = Nothing
        Me.ctlExpiryDate.IsBlankExpiryAllow = False
        Me.ctlExpiryDate.Location = New System.Drawing.Point(72, 56)
        Me.ctlExpiryDate.Name = ""
        Me.ctlExpiryDate.SelectFirstExpiryDate = False
        Me.ctlExpiryDate.Size = New System.Drawing.Size(125, 19)
        Me.ctlExpiryDate.TabIndex = 8
        '
        'btnClearAll
        '
        Me.btnClearAll.ChangeBackGroundImageAtRunTime = False
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnClearAll.ForeColor = System.Drawing.Color.White
        Me.btnClearAll.Location = New System.Drawing.Point(124, 112)
        Me.btnClearAll.Name = ""
        Me.btnClearAll.OverrideForeColor = False
        Me.btnClearAll.Size = New System.Drawing.Size(68, 19)
        Me.btnClearAll.TabIndex = 7
        Me.btnClearAll.Text = ""
        '
        'btnGetSelectedContract
        '
        Me.btnGetSelectedContract.ChangeBackGroundImageAtRunTime = False
        Me.btnGetSelectedContract.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGetSelectedContract.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetSelectedContract.ForeColor = System.Drawing.Color.White
        Me.btnGetSelectedContract.Location = New System.Drawing.Point(52, 135)
        Me.btnGetSelectedContract.Name = ""
        Me.btnGetSelectedContract.OverrideForeColor = False
        Me.btnGetSelectedContract.Size = New System.Drawing.Size(141, 18)
        Me.btnGetSelectedContract.TabIndex = 6
        Me.btnGetSelectedContract.Text = ""
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExpiryDate.Font = New System.Drawing.Font("", 8.25!)
        Me.lblExpiryDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExpiryDate.Location = New System.Drawing.Point(8, 60)
        Me.lblExpiryDate.Name = ""
        Me.lblExpiryDate.Size = New System.Drawing.Size(51, 13)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = ""
        Me.lblExpiryDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFind
        '
        Me.btnFind.ChangeBackGroundImageAtRunTime = False
        Me.btnFind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFind.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnFind.ForeColor = System.Drawing.Color.White
        Me.btnFind.Location = New System.Drawing.Point(52, 112)
        Me.btnFind.Name = ""
        Me.btnFind.OverrideForeColor = False
        Me.btnFind.Size = New System.Drawing.Size(68, 19)
        Me.btnFind.TabIndex = 2
        Me.btnFind.Text = ""
        '
        'txtSymbol
        '
        Me.txtSymbol.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSymbol.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtSymbol.BackColor = System.Drawing.Color.White
        Me.txtSymbol.Choices = New String(-1) {}
        Me.txtSymbol.ChoiceswithBlank = New String(-1) {}
        Me.txtSymbol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSymbol.Font = New System.Drawing.Font("", 8.25!)
        Me.txtSymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtSymbol.IS_ReadOnly = False
        Me.txtSymbol.Items.AddRange(New Object() {"", "", "", ""})
        Me.txtSymbol.Location = New System.Drawing.Point(72, 6)
        Me.txtSymbol.Name = ""
        Me.txtSymbol.Size = New System.Drawing.Size(125, 21)
        Me.txtSymbol.TabIndex = 0
        '
        'txtInstrumentName
        '
        Me.txtInstrumentName.BackColor = System.Drawing.Color.White
        Me.txtInstrumentName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtInstrumentName.Font = New System.Drawing.Font("", 8.25!)
        Me.txtInstrumentName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtInstrumentName.Location = New System.Drawing.Point(72, 32)
        Me.txtInstrumentName.Name = ""
        Me.txtInstrumentName.Size = New System.Drawing.Size(125, 20)
        Me.txtInstrumentName.TabIndex = 1
        '
        'lblOptionType
        '
        Me.lblOptionType.AutoSize = True
        Me.lblOptionType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOptionType.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOptionType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOptionType.Location = New System.Drawing.Point(8, 80)
        Me.lblOptionType.Name = ""
        Me.lblOptionType.Size = New System.Drawing.Size(51, 13)
        Me.lblOptionType.SkipBackColorOverride = False
        Me.lblOptionType.SkipFontOverride = False
        Me.lblOptionType.SkipForeColorOverride = False
        Me.lblOptionType.TabIndex = 14
        Me.lblOptionType.Text = ""
        Me.lblOptionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlFindContract
        '
        Me.pnlFindContract.Controls.Add(Me.lstContract)
        Me.pnlFindContract.Controls.Add(Me.splContract2)
        Me.pnlFindContract.Controls.Add(Me.pnlFind)
        Me.pnlFindContract.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFindContract.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlFindContract.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFindContract.Location = New System.Drawing.Point(0, 0)
        Me.pnlFindContract.Name = ""
        Me.pnlFindContract.Size = New System.Drawing.Size(245, 339)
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
        Me.lstContract.Name = ""
        Me.lstContract.Size = New System.Drawing.Size(245, 138)
        Me.lstContract.TabIndex = 4
        Me.lstContract.UseCompatibleStateImageBehavior = False
        Me.lstContract.View = System.Windows.Forms.View.Details
        '
        'splContract2
        '
        Me.splContract2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.splContract2.Location = New System.Drawing.Point(0, 138)
        Me.splContract2.Name = ""
        Me.splContract2.Size = New System.Drawing.Size(245, 10)
        Me.splContract2.TabIndex = 2
        Me.splContract2.TabStop = False
        '
        'pnlAllControls
        '
        Me.pnlAllControls.BackColor = System.Drawing.SystemColors.Control
        Me.pnlAllControls.Controls.Add(Me.tabContract)
        Me.pnlAllControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllControls.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlAllControls.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlAllControls.Location = New System.Drawing.Point(245, 0)
        Me.pnlAllControls.Name = ""
        Me.pnlAllControls.Size = New System.Drawing.Size(739, 339)
        Me.pnlAllControls.SkipBackColorOverride = False
        Me.pnlAllControls.SkipForeColorOverride = False
        Me.pnlAllControls.TabIndex = 264
        '
        'frmContractZALVITRORepo
        '
        Me.AcceptButton = Me.btnFind
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(984, 361)
        Me.Controls.Add(Me.pnlAllControls)
        Me.Controls.Add(Me.pnlFindContract)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MyText = ""
        Me.Name = ""
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.pnlFindContract, 0)
        Me.Controls.SetChildIndex(Me.pnlAllControls, 0)
        Me.tabContract.ResumeLayout(False)
        Me.tapZALVITRORepoContract.ResumeLayout(False)
        Me.tapZALVITRORepoContract.PerformLayout()
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.pnlFindContract.ResumeLayout(False)
        Me.pnlAllControls.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
