Partial Class frmLimitsSummary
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As GUI.cmpPanel
    Friend WithEvents lblBackOfficeID As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents cboSegment As GUI.cmpCombobox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnRefresh As GUI.cmpButton
    Friend WithEvents lblMarginAvailable As GUI.cmpLabel
    Friend WithEvents lblBuyDelivery As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnOverTotal As GUI.cmpLabel
    Friend WithEvents lblIntradayTurnOverTotal As GUI.cmpLabel
    Friend WithEvents lblGrossExposureTotal As GUI.cmpLabel
    Friend WithEvents lblMTM As GUI.cmpLabel
    Friend WithEvents lblBuyIntraDayTrades As GUI.cmpLabel
    Friend WithEvents btnDetails As GUI.cmpButton
    Friend WithEvents ctlLimitsSummary As InheritedList.InheritedList
    Friend WithEvents lblOutstandingDeliverySell As GUI.cmpLabel
    Friend WithEvents lblOutstandingIntradaySell As GUI.cmpLabel
    Friend WithEvents lblGrossExposureOrders As GUI.cmpLabel
    Friend WithEvents lblMTMUnRealized As GUI.cmpLabel
    Friend WithEvents lblMarginUsed As GUI.cmpLabel
    Friend WithEvents lblOutstandingDeliveryBuy As GUI.cmpLabel
    Friend WithEvents lblOutstandingIntradayBuy As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnoverTrade As GUI.cmpLabel
    Friend WithEvents lblIntraDayTurnoverTrade As GUI.cmpLabel
    Friend WithEvents lblGrossExposureTrade As GUI.cmpLabel
    Friend WithEvents lblMTMRealized As GUI.cmpLabel
    Friend WithEvents lblMarginUnused As GUI.cmpLabel
    Friend WithEvents lblSellDeliveryTrades As GUI.cmpLabel
    Friend WithEvents lblSellIntraDayTrades As GUI.cmpLabel
    Friend WithEvents chkExchange As GUI.cmpCheckbox
    Friend WithEvents chkMarket As GUI.cmpCheckbox
    Friend WithEvents chkSegment As GUI.cmpCheckbox
    Friend WithEvents rbGroup As GUI.cmpRadioButton
    Friend WithEvents RbIndividual As GUI.cmpRadioButton
    Friend WithEvents Panel2 As GUI.cmpPanel
    Friend WithEvents lblBuyIntraDayTradesDisplay As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnOverTotalDisplay As GUI.cmpLabel
    Friend WithEvents lblIntradayTurnOverTotalDisplay As GUI.cmpLabel
    Friend WithEvents lblGrossExposureTotalDisplay As GUI.cmpLabel
    Friend WithEvents lblMTMDisplay As GUI.cmpLabel
    Friend WithEvents lblMarginAvailableDisplay As GUI.cmpLabel
    Friend WithEvents lblBuyDeliveryDisplay As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnoverTradeDisplay As GUI.cmpLabel
    Friend WithEvents lblIntraDayTurnoverTradeDisplay As GUI.cmpLabel
    Friend WithEvents lblGrossExposureTradeDisplay As GUI.cmpLabel
    Friend WithEvents lblMTMRealizedDisplay As GUI.cmpLabel
    Friend WithEvents lblMarginUnusedDisplay As GUI.cmpLabel
    Friend WithEvents lblSellDeliveryTradesDisplay As GUI.cmpLabel
    Friend WithEvents lblSellIntraDayTradesDisplay As GUI.cmpLabel
    Friend WithEvents lblGrossExposureOrdersDisplay As GUI.cmpLabel
    Friend WithEvents lblMTMUnRealizedDisplay As GUI.cmpLabel
    Friend WithEvents lblMarginUsedDisplay As GUI.cmpLabel
    Friend WithEvents lblOutstandingDelBuyDisplay As GUI.cmpLabel
    Friend WithEvents lblOutstandingIntradayBuyDisplay As GUI.cmpLabel
    Friend WithEvents lblOutstandingDeliverySellDisplay As GUI.cmpLabel
    Friend WithEvents lblOutstandingIntradaySellDisplay As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnoverorderDisplay As GUI.cmpLabel
    Friend WithEvents lblIntraDayTurnoverOrderDisplay As GUI.cmpLabel
    Friend WithEvents lblDeliveryTurnoverOrder As GUI.cmpLabel
    Friend WithEvents lblIntraDayTurnoverOrder As GUI.cmpLabel
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents btnCancel As GUI.cmpButton

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New GUI.cmpPanel(Me.components)
        Me.btnCancel = New GUI.cmpButton(Me.components)
        Me.cboMarket = New GUI.cmpCombobox(Me.components)
        Me.lblMarket = New GUI.cmpLabel(Me.components)
        Me.RbIndividual = New GUI.cmpRadioButton(Me.components)
        Me.rbGroup = New GUI.cmpRadioButton(Me.components)
        Me.cboSegment = New GUI.cmpCombobox(Me.components)
        Me.cboExchange = New GUI.cmpCombobox(Me.components)
        Me.ctlBackOfficeId = New LoginBackOfficeIdControl.BackOffice()
        Me.btnRefresh = New GUI.cmpButton(Me.components)
        Me.lblSegment = New GUI.cmpLabel(Me.components)
        Me.lblExchange = New GUI.cmpLabel(Me.components)
        Me.lblBackOfficeID = New GUI.cmpLabel(Me.components)
        Me.Panel2 = New GUI.cmpPanel(Me.components)
        Me.lblOutstandingDeliverySellDisplay = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingIntradaySellDisplay = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnoverorderDisplay = New GUI.cmpLabel(Me.components)
        Me.lblIntraDayTurnoverOrderDisplay = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureOrdersDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMTMUnRealizedDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMarginUsedDisplay = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingDelBuyDisplay = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingIntradayBuyDisplay = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnoverTradeDisplay = New GUI.cmpLabel(Me.components)
        Me.lblIntraDayTurnoverTradeDisplay = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureTradeDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMTMRealizedDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMarginUnusedDisplay = New GUI.cmpLabel(Me.components)
        Me.lblSellDeliveryTradesDisplay = New GUI.cmpLabel(Me.components)
        Me.lblSellIntraDayTradesDisplay = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnOverTotalDisplay = New GUI.cmpLabel(Me.components)
        Me.lblIntradayTurnOverTotalDisplay = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureTotalDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMTMDisplay = New GUI.cmpLabel(Me.components)
        Me.lblMarginAvailableDisplay = New GUI.cmpLabel(Me.components)
        Me.lblBuyDeliveryDisplay = New GUI.cmpLabel(Me.components)
        Me.lblBuyIntraDayTradesDisplay = New GUI.cmpLabel(Me.components)
        Me.lblBuyIntraDayTrades = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingDeliverySell = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingIntradaySell = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnoverOrder = New GUI.cmpLabel(Me.components)
        Me.lblIntraDayTurnoverOrder = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureOrders = New GUI.cmpLabel(Me.components)
        Me.lblMTMUnRealized = New GUI.cmpLabel(Me.components)
        Me.lblMarginUsed = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingDeliveryBuy = New GUI.cmpLabel(Me.components)
        Me.lblOutstandingIntradayBuy = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnoverTrade = New GUI.cmpLabel(Me.components)
        Me.lblIntraDayTurnoverTrade = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureTrade = New GUI.cmpLabel(Me.components)
        Me.lblMTMRealized = New GUI.cmpLabel(Me.components)
        Me.lblMarginUnused = New GUI.cmpLabel(Me.components)
        Me.lblSellDeliveryTrades = New GUI.cmpLabel(Me.components)
        Me.lblSellIntraDayTrades = New GUI.cmpLabel(Me.components)
        Me.lblDeliveryTurnOverTotal = New GUI.cmpLabel(Me.components)
        Me.lblIntradayTurnOverTotal = New GUI.cmpLabel(Me.components)
        Me.lblGrossExposureTotal = New GUI.cmpLabel(Me.components)
        Me.lblMTM = New GUI.cmpLabel(Me.components)
        Me.lblMarginAvailable = New GUI.cmpLabel(Me.components)
        Me.lblBuyDelivery = New GUI.cmpLabel(Me.components)
        Me.btnDetails = New GUI.cmpButton(Me.components)
        Me.ctlLimitsSummary = New InheritedList.InheritedList()
        Me.chkExchange = New GUI.cmpCheckbox(Me.components)
        Me.chkMarket = New GUI.cmpCheckbox(Me.components)
        Me.chkSegment = New GUI.cmpCheckbox(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.cboMarket)
        Me.Panel1.Controls.Add(Me.lblMarket)
        Me.Panel1.Controls.Add(Me.RbIndividual)
        Me.Panel1.Controls.Add(Me.rbGroup)
        Me.Panel1.Controls.Add(Me.cboSegment)
        Me.Panel1.Controls.Add(Me.cboExchange)
        Me.Panel1.Controls.Add(Me.ctlBackOfficeId)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.lblSegment)
        Me.Panel1.Controls.Add(Me.lblExchange)
        Me.Panel1.Controls.Add(Me.lblBackOfficeID)
        Me.Panel1.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(936, 59)
        Me.Panel1.SkipBackColorOverride = False
        Me.Panel1.SkipForeColorOverride = False
        Me.Panel1.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.ChangeBackGroundImageAtRunTime = False
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(830, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.OverrideForeColor = False
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = ""
        '
        'cboMarket
        '
        Me.cboMarket.BackColor = System.Drawing.Color.White
        Me.cboMarket.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboMarket.Font = New System.Drawing.Font("", 8.25!)
        Me.cboMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboMarket.IS_ReadOnly = False
        Me.cboMarket.Location = New System.Drawing.Point(439, 7)
        Me.cboMarket.Name = "cboMarket"
        Me.cboMarket.Size = New System.Drawing.Size(125, 22)
        Me.cboMarket.TabIndex = 3
        '
        'lblMarket
        '
        Me.lblMarket.AutoSize = True
        Me.lblMarket.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarket.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarket.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarket.Location = New System.Drawing.Point(392, 8)
        Me.lblMarket.Name = "lblMarket"
        Me.lblMarket.Size = New System.Drawing.Size(46, 14)
        Me.lblMarket.SkipBackColorOverride = False
        Me.lblMarket.SkipFontOverride = True
        Me.lblMarket.SkipForeColorOverride = False
        Me.lblMarket.TabIndex = 11
        Me.lblMarket.Text = ""
        Me.lblMarket.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'RbIndividual
        '
        Me.RbIndividual.BackColor = System.Drawing.SystemColors.Control
        Me.RbIndividual.Font = New System.Drawing.Font("", 8.25!)
        Me.RbIndividual.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RbIndividual.Location = New System.Drawing.Point(472, 37)
        Me.RbIndividual.Name = "RbIndividual"
        Me.RbIndividual.Size = New System.Drawing.Size(92, 16)
        Me.RbIndividual.SkipBackColorOverride = False
        Me.RbIndividual.SkipFontOverride = True
        Me.RbIndividual.SkipForeColorOverride = False
        Me.RbIndividual.TabIndex = 8
        Me.RbIndividual.Text = ""
        '
        'rbGroup
        '
        Me.rbGroup.BackColor = System.Drawing.SystemColors.Control
        Me.rbGroup.Font = New System.Drawing.Font("", 8.25!)
        Me.rbGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbGroup.Location = New System.Drawing.Point(384, 37)
        Me.rbGroup.Name = "rbGroup"
        Me.rbGroup.Size = New System.Drawing.Size(70, 16)
        Me.rbGroup.SkipBackColorOverride = False
        Me.rbGroup.SkipFontOverride = True
        Me.rbGroup.SkipForeColorOverride = False
        Me.rbGroup.TabIndex = 7
        Me.rbGroup.Text = ""
        '
        'cboSegment
        '
        Me.cboSegment.BackColor = System.Drawing.Color.White
        Me.cboSegment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSegment.Font = New System.Drawing.Font("", 8.25!)
        Me.cboSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSegment.Location = New System.Drawing.Point(623, 7)
        Me.cboSegment.Name = "cboSegment"
        Me.cboSegment.Size = New System.Drawing.Size(125, 22)
        Me.cboSegment.TabIndex = 4
        '
        'cboExchange
        '
        Me.cboExchange.BackColor = System.Drawing.Color.White
        Me.cboExchange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cboExchange.Font = New System.Drawing.Font("", 8.25!)
        Me.cboExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboExchange.Location = New System.Drawing.Point(267, 7)
        Me.cboExchange.Name = "cboExchange"
        Me.cboExchange.Size = New System.Drawing.Size(125, 22)
        Me.cboExchange.TabIndex = 2
        '
        'ctlBackOfficeId
        '
        Me.ctlBackOfficeId.BackColor = System.Drawing.SystemColors.Control
        Me.ctlBackOfficeId.Font = New System.Drawing.Font("", 8.25!)
        Me.ctlBackOfficeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ctlBackOfficeId.Location = New System.Drawing.Point(86, 7)
        Me.ctlBackOfficeId.LoginDetails = Nothing
        Me.ctlBackOfficeId.Name = "ctlBackOfficeId"
        Me.ctlBackOfficeId.ShowAccountPrefix = False
        Me.ctlBackOfficeId.Size = New System.Drawing.Size(125, 20)
        Me.ctlBackOfficeId.SkipOverride = False
        Me.ctlBackOfficeId.TabIndex = 1
        Me.ctlBackOfficeId.UserId = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.ChangeBackGroundImageAtRunTime = False
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnRefresh.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnRefresh.Location = New System.Drawing.Point(751, 5)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.OverrideForeColor = False
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = ""
        '
        'lblSegment
        '
        Me.lblSegment.AutoSize = True
        Me.lblSegment.BackColor = System.Drawing.SystemColors.Control
        Me.lblSegment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSegment.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSegment.Location = New System.Drawing.Point(565, 8)
        Me.lblSegment.Name = "lblSegment"
        Me.lblSegment.Size = New System.Drawing.Size(57, 14)
        Me.lblSegment.SkipBackColorOverride = False
        Me.lblSegment.SkipFontOverride = True
        Me.lblSegment.SkipForeColorOverride = False
        Me.lblSegment.TabIndex = 3
        Me.lblSegment.Text = ""
        Me.lblSegment.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblExchange
        '
        Me.lblExchange.AutoSize = True
        Me.lblExchange.BackColor = System.Drawing.SystemColors.Control
        Me.lblExchange.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblExchange.Font = New System.Drawing.Font("", 8.25!)
        Me.lblExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExchange.Location = New System.Drawing.Point(208, 8)
        Me.lblExchange.Name = "lblExchange"
        Me.lblExchange.Size = New System.Drawing.Size(59, 14)
        Me.lblExchange.SkipBackColorOverride = False
        Me.lblExchange.SkipFontOverride = True
        Me.lblExchange.SkipForeColorOverride = False
        Me.lblExchange.TabIndex = 2
        Me.lblExchange.Text = ""
        Me.lblExchange.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblBackOfficeID
        '
        Me.lblBackOfficeID.AutoSize = True
        Me.lblBackOfficeID.BackColor = System.Drawing.SystemColors.Control
        Me.lblBackOfficeID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBackOfficeID.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBackOfficeID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBackOfficeID.Location = New System.Drawing.Point(3, 8)
        Me.lblBackOfficeID.Name = "lblBackOfficeID"
        Me.lblBackOfficeID.Size = New System.Drawing.Size(78, 14)
        Me.lblBackOfficeID.SkipBackColorOverride = False
        Me.lblBackOfficeID.SkipFontOverride = True
        Me.lblBackOfficeID.SkipForeColorOverride = False
        Me.lblBackOfficeID.TabIndex = 0
        Me.lblBackOfficeID.Text = ""
        Me.lblBackOfficeID.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.lblOutstandingDeliverySellDisplay)
        Me.Panel2.Controls.Add(Me.lblOutstandingIntradaySellDisplay)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnoverorderDisplay)
        Me.Panel2.Controls.Add(Me.lblIntraDayTurnoverOrderDisplay)
        Me.Panel2.Controls.Add(Me.lblGrossExposureOrdersDisplay)
        Me.Panel2.Controls.Add(Me.lblMTMUnRealizedDisplay)
        Me.Panel2.Controls.Add(Me.lblMarginUsedDisplay)
        Me.Panel2.Controls.Add(Me.lblOutstandingDelBuyDisplay)
        Me.Panel2.Controls.Add(Me.lblOutstandingIntradayBuyDisplay)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnoverTradeDisplay)
        Me.Panel2.Controls.Add(Me.lblIntraDayTurnoverTradeDisplay)
        Me.Panel2.Controls.Add(Me.lblGrossExposureTradeDisplay)
        Me.Panel2.Controls.Add(Me.lblMTMRealizedDisplay)
        Me.Panel2.Controls.Add(Me.lblMarginUnusedDisplay)
        Me.Panel2.Controls.Add(Me.lblSellDeliveryTradesDisplay)
        Me.Panel2.Controls.Add(Me.lblSellIntraDayTradesDisplay)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnOverTotalDisplay)
        Me.Panel2.Controls.Add(Me.lblIntradayTurnOverTotalDisplay)
        Me.Panel2.Controls.Add(Me.lblGrossExposureTotalDisplay)
        Me.Panel2.Controls.Add(Me.lblMTMDisplay)
        Me.Panel2.Controls.Add(Me.lblMarginAvailableDisplay)
        Me.Panel2.Controls.Add(Me.lblBuyDeliveryDisplay)
        Me.Panel2.Controls.Add(Me.lblBuyIntraDayTradesDisplay)
        Me.Panel2.Controls.Add(Me.lblBuyIntraDayTrades)
        Me.Panel2.Controls.Add(Me.lblOutstandingDeliverySell)
        Me.Panel2.Controls.Add(Me.lblOutstandingIntradaySell)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnoverOrder)
        Me.Panel2.Controls.Add(Me.lblIntraDayTurnoverOrder)
        Me.Panel2.Controls.Add(Me.lblGrossExposureOrders)
        Me.Panel2.Controls.Add(Me.lblMTMUnRealized)
        Me.Panel2.Controls.Add(Me.lblMarginUsed)
        Me.Panel2.Controls.Add(Me.lblOutstandingDeliveryBuy)
        Me.Panel2.Controls.Add(Me.lblOutstandingIntradayBuy)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnoverTrade)
        Me.Panel2.Controls.Add(Me.lblIntraDayTurnoverTrade)
        Me.Panel2.Controls.Add(Me.lblGrossExposureTrade)
        Me.Panel2.Controls.Add(Me.lblMTMRealized)
        Me.Panel2.Controls.Add(Me.lblMarginUnused)
        Me.Panel2.Controls.Add(Me.lblSellDeliveryTrades)
        Me.Panel2.Controls.Add(Me.lblSellIntraDayTrades)
        Me.Panel2.Controls.Add(Me.lblDeliveryTurnOverTotal)
        Me.Panel2.Controls.Add(Me.lblIntradayTurnOverTotal)
        Me.Panel2.Controls.Add(Me.lblGrossExposureTotal)
        Me.Panel2.Controls.Add(Me.lblMTM)
        Me.Panel2.Controls.Add(Me.lblMarginAvailable)
        Me.Panel2.Controls.Add(Me.lblBuyDelivery)
        Me.Panel2.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(0, 59)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(936, 231)
        Me.Panel2.SkipBackColorOverride = False
        Me.Panel2.SkipForeColorOverride = False
        Me.Panel2.TabIndex = 4
        '
        'lblOutstandingDeliverySellDisplay
        '
        Me.lblOutstandingDeliverySellDisplay.AutoSize = True
        Me.lblOutstandingDeliverySellDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingDeliverySellDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOutstandingDeliverySellDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingDeliverySellDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingDeliverySellDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingDeliverySellDisplay.Location = New System.Drawing.Point(836, 39)
        Me.lblOutstandingDeliverySellDisplay.Name = "lblOutstandingDeliverySellDisplay"
        Me.lblOutstandingDeliverySellDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblOutstandingDeliverySellDisplay.SkipBackColorOverride = False
        Me.lblOutstandingDeliverySellDisplay.SkipFontOverride = False
        Me.lblOutstandingDeliverySellDisplay.SkipForeColorOverride = False
        Me.lblOutstandingDeliverySellDisplay.TabIndex = 69
        '
        'lblOutstandingIntradaySellDisplay
        '
        Me.lblOutstandingIntradaySellDisplay.AutoSize = True
        Me.lblOutstandingIntradaySellDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingIntradaySellDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOutstandingIntradaySellDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingIntradaySellDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingIntradaySellDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingIntradaySellDisplay.Location = New System.Drawing.Point(836, 7)
        Me.lblOutstandingIntradaySellDisplay.Name = "lblOutstandingIntradaySellDisplay"
        Me.lblOutstandingIntradaySellDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblOutstandingIntradaySellDisplay.SkipBackColorOverride = False
        Me.lblOutstandingIntradaySellDisplay.SkipFontOverride = False
        Me.lblOutstandingIntradaySellDisplay.SkipForeColorOverride = False
        Me.lblOutstandingIntradaySellDisplay.TabIndex = 68
        '
        'lblDeliveryTurnoverorderDisplay
        '
        Me.lblDeliveryTurnoverorderDisplay.AutoSize = True
        Me.lblDeliveryTurnoverorderDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnoverorderDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeliveryTurnoverorderDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnoverorderDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnoverorderDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnoverorderDisplay.Location = New System.Drawing.Point(589, 201)
        Me.lblDeliveryTurnoverorderDisplay.Name = "lblDeliveryTurnoverorderDisplay"
        Me.lblDeliveryTurnoverorderDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblDeliveryTurnoverorderDisplay.SkipBackColorOverride = False
        Me.lblDeliveryTurnoverorderDisplay.SkipFontOverride = False
        Me.lblDeliveryTurnoverorderDisplay.SkipForeColorOverride = False
        Me.lblDeliveryTurnoverorderDisplay.TabIndex = 67
        '
        'lblIntraDayTurnoverOrderDisplay
        '
        Me.lblIntraDayTurnoverOrderDisplay.AutoSize = True
        Me.lblIntraDayTurnoverOrderDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntraDayTurnoverOrderDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIntraDayTurnoverOrderDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntraDayTurnoverOrderDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntraDayTurnoverOrderDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntraDayTurnoverOrderDisplay.Location = New System.Drawing.Point(589, 168)
        Me.lblIntraDayTurnoverOrderDisplay.Name = "lblIntraDayTurnoverOrderDisplay"
        Me.lblIntraDayTurnoverOrderDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblIntraDayTurnoverOrderDisplay.SkipBackColorOverride = False
        Me.lblIntraDayTurnoverOrderDisplay.SkipFontOverride = False
        Me.lblIntraDayTurnoverOrderDisplay.SkipForeColorOverride = False
        Me.lblIntraDayTurnoverOrderDisplay.TabIndex = 66
        '
        'lblGrossExposureOrdersDisplay
        '
        Me.lblGrossExposureOrdersDisplay.AutoSize = True
        Me.lblGrossExposureOrdersDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureOrdersDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGrossExposureOrdersDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureOrdersDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureOrdersDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureOrdersDisplay.Location = New System.Drawing.Point(589, 136)
        Me.lblGrossExposureOrdersDisplay.Name = "lblGrossExposureOrdersDisplay"
        Me.lblGrossExposureOrdersDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblGrossExposureOrdersDisplay.SkipBackColorOverride = False
        Me.lblGrossExposureOrdersDisplay.SkipFontOverride = False
        Me.lblGrossExposureOrdersDisplay.SkipForeColorOverride = False
        Me.lblGrossExposureOrdersDisplay.TabIndex = 65
        '
        'lblMTMUnRealizedDisplay
        '
        Me.lblMTMUnRealizedDisplay.AutoSize = True
        Me.lblMTMUnRealizedDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTMUnRealizedDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMTMUnRealizedDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTMUnRealizedDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTMUnRealizedDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTMUnRealizedDisplay.Location = New System.Drawing.Point(589, 104)
        Me.lblMTMUnRealizedDisplay.Name = "lblMTMUnRealizedDisplay"
        Me.lblMTMUnRealizedDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMTMUnRealizedDisplay.SkipBackColorOverride = False
        Me.lblMTMUnRealizedDisplay.SkipFontOverride = False
        Me.lblMTMUnRealizedDisplay.SkipForeColorOverride = False
        Me.lblMTMUnRealizedDisplay.TabIndex = 64
        '
        'lblMarginUsedDisplay
        '
        Me.lblMarginUsedDisplay.AutoSize = True
        Me.lblMarginUsedDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginUsedDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMarginUsedDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginUsedDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginUsedDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginUsedDisplay.Location = New System.Drawing.Point(589, 72)
        Me.lblMarginUsedDisplay.Name = "lblMarginUsedDisplay"
        Me.lblMarginUsedDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMarginUsedDisplay.SkipBackColorOverride = False
        Me.lblMarginUsedDisplay.SkipFontOverride = False
        Me.lblMarginUsedDisplay.SkipForeColorOverride = False
        Me.lblMarginUsedDisplay.TabIndex = 63
        '
        'lblOutstandingDelBuyDisplay
        '
        Me.lblOutstandingDelBuyDisplay.AutoSize = True
        Me.lblOutstandingDelBuyDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingDelBuyDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOutstandingDelBuyDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingDelBuyDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingDelBuyDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingDelBuyDisplay.Location = New System.Drawing.Point(589, 37)
        Me.lblOutstandingDelBuyDisplay.Name = "lblOutstandingDelBuyDisplay"
        Me.lblOutstandingDelBuyDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblOutstandingDelBuyDisplay.SkipBackColorOverride = False
        Me.lblOutstandingDelBuyDisplay.SkipFontOverride = False
        Me.lblOutstandingDelBuyDisplay.SkipForeColorOverride = False
        Me.lblOutstandingDelBuyDisplay.TabIndex = 62
        '
        'lblOutstandingIntradayBuyDisplay
        '
        Me.lblOutstandingIntradayBuyDisplay.AutoSize = True
        Me.lblOutstandingIntradayBuyDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingIntradayBuyDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOutstandingIntradayBuyDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingIntradayBuyDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingIntradayBuyDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingIntradayBuyDisplay.Location = New System.Drawing.Point(589, 8)
        Me.lblOutstandingIntradayBuyDisplay.Name = "lblOutstandingIntradayBuyDisplay"
        Me.lblOutstandingIntradayBuyDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblOutstandingIntradayBuyDisplay.SkipBackColorOverride = False
        Me.lblOutstandingIntradayBuyDisplay.SkipFontOverride = False
        Me.lblOutstandingIntradayBuyDisplay.SkipForeColorOverride = False
        Me.lblOutstandingIntradayBuyDisplay.TabIndex = 61
        '
        'lblDeliveryTurnoverTradeDisplay
        '
        Me.lblDeliveryTurnoverTradeDisplay.AutoSize = True
        Me.lblDeliveryTurnoverTradeDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnoverTradeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeliveryTurnoverTradeDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnoverTradeDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnoverTradeDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnoverTradeDisplay.Location = New System.Drawing.Point(364, 201)
        Me.lblDeliveryTurnoverTradeDisplay.Name = "lblDeliveryTurnoverTradeDisplay"
        Me.lblDeliveryTurnoverTradeDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblDeliveryTurnoverTradeDisplay.SkipBackColorOverride = False
        Me.lblDeliveryTurnoverTradeDisplay.SkipFontOverride = False
        Me.lblDeliveryTurnoverTradeDisplay.SkipForeColorOverride = False
        Me.lblDeliveryTurnoverTradeDisplay.TabIndex = 19
        '
        'lblIntraDayTurnoverTradeDisplay
        '
        Me.lblIntraDayTurnoverTradeDisplay.AutoSize = True
        Me.lblIntraDayTurnoverTradeDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntraDayTurnoverTradeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIntraDayTurnoverTradeDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntraDayTurnoverTradeDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntraDayTurnoverTradeDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntraDayTurnoverTradeDisplay.Location = New System.Drawing.Point(364, 168)
        Me.lblIntraDayTurnoverTradeDisplay.Name = "lblIntraDayTurnoverTradeDisplay"
        Me.lblIntraDayTurnoverTradeDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblIntraDayTurnoverTradeDisplay.SkipBackColorOverride = False
        Me.lblIntraDayTurnoverTradeDisplay.SkipFontOverride = False
        Me.lblIntraDayTurnoverTradeDisplay.SkipForeColorOverride = False
        Me.lblIntraDayTurnoverTradeDisplay.TabIndex = 18
        '
        'lblGrossExposureTradeDisplay
        '
        Me.lblGrossExposureTradeDisplay.AutoSize = True
        Me.lblGrossExposureTradeDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureTradeDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGrossExposureTradeDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureTradeDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureTradeDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureTradeDisplay.Location = New System.Drawing.Point(364, 136)
        Me.lblGrossExposureTradeDisplay.Name = "lblGrossExposureTradeDisplay"
        Me.lblGrossExposureTradeDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblGrossExposureTradeDisplay.SkipBackColorOverride = False
        Me.lblGrossExposureTradeDisplay.SkipFontOverride = False
        Me.lblGrossExposureTradeDisplay.SkipForeColorOverride = False
        Me.lblGrossExposureTradeDisplay.TabIndex = 16
        '
        'lblMTMRealizedDisplay
        '
        Me.lblMTMRealizedDisplay.AutoSize = True
        Me.lblMTMRealizedDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTMRealizedDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMTMRealizedDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTMRealizedDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTMRealizedDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTMRealizedDisplay.Location = New System.Drawing.Point(364, 104)
        Me.lblMTMRealizedDisplay.Name = "lblMTMRealizedDisplay"
        Me.lblMTMRealizedDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMTMRealizedDisplay.SkipBackColorOverride = False
        Me.lblMTMRealizedDisplay.SkipFontOverride = False
        Me.lblMTMRealizedDisplay.SkipForeColorOverride = False
        Me.lblMTMRealizedDisplay.TabIndex = 70
        '
        'lblMarginUnusedDisplay
        '
        Me.lblMarginUnusedDisplay.AutoSize = True
        Me.lblMarginUnusedDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginUnusedDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMarginUnusedDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginUnusedDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginUnusedDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginUnusedDisplay.Location = New System.Drawing.Point(364, 74)
        Me.lblMarginUnusedDisplay.Name = "lblMarginUnusedDisplay"
        Me.lblMarginUnusedDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMarginUnusedDisplay.SkipBackColorOverride = False
        Me.lblMarginUnusedDisplay.SkipFontOverride = False
        Me.lblMarginUnusedDisplay.SkipForeColorOverride = False
        Me.lblMarginUnusedDisplay.TabIndex = 15
        '
        'lblSellDeliveryTradesDisplay
        '
        Me.lblSellDeliveryTradesDisplay.AutoSize = True
        Me.lblSellDeliveryTradesDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellDeliveryTradesDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellDeliveryTradesDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellDeliveryTradesDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSellDeliveryTradesDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellDeliveryTradesDisplay.Location = New System.Drawing.Point(364, 37)
        Me.lblSellDeliveryTradesDisplay.Name = "lblSellDeliveryTradesDisplay"
        Me.lblSellDeliveryTradesDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblSellDeliveryTradesDisplay.SkipBackColorOverride = False
        Me.lblSellDeliveryTradesDisplay.SkipFontOverride = False
        Me.lblSellDeliveryTradesDisplay.SkipForeColorOverride = False
        Me.lblSellDeliveryTradesDisplay.TabIndex = 14
        '
        'lblSellIntraDayTradesDisplay
        '
        Me.lblSellIntraDayTradesDisplay.AutoSize = True
        Me.lblSellIntraDayTradesDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellIntraDayTradesDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSellIntraDayTradesDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellIntraDayTradesDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSellIntraDayTradesDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellIntraDayTradesDisplay.Location = New System.Drawing.Point(364, 8)
        Me.lblSellIntraDayTradesDisplay.Name = "lblSellIntraDayTradesDisplay"
        Me.lblSellIntraDayTradesDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblSellIntraDayTradesDisplay.SkipBackColorOverride = False
        Me.lblSellIntraDayTradesDisplay.SkipFontOverride = False
        Me.lblSellIntraDayTradesDisplay.SkipForeColorOverride = False
        Me.lblSellIntraDayTradesDisplay.TabIndex = 13
        '
        'lblDeliveryTurnOverTotalDisplay
        '
        Me.lblDeliveryTurnOverTotalDisplay.AutoSize = True
        Me.lblDeliveryTurnOverTotalDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnOverTotalDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDeliveryTurnOverTotalDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnOverTotalDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnOverTotalDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnOverTotalDisplay.Location = New System.Drawing.Point(146, 199)
        Me.lblDeliveryTurnOverTotalDisplay.Name = "lblDeliveryTurnOverTotalDisplay"
        Me.lblDeliveryTurnOverTotalDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblDeliveryTurnOverTotalDisplay.SkipBackColorOverride = False
        Me.lblDeliveryTurnOverTotalDisplay.SkipFontOverride = False
        Me.lblDeliveryTurnOverTotalDisplay.SkipForeColorOverride = False
        Me.lblDeliveryTurnOverTotalDisplay.TabIndex = 12
        '
        'lblIntradayTurnOverTotalDisplay
        '
        Me.lblIntradayTurnOverTotalDisplay.AutoSize = True
        Me.lblIntradayTurnOverTotalDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntradayTurnOverTotalDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIntradayTurnOverTotalDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntradayTurnOverTotalDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntradayTurnOverTotalDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntradayTurnOverTotalDisplay.Location = New System.Drawing.Point(146, 167)
        Me.lblIntradayTurnOverTotalDisplay.Name = "lblIntradayTurnOverTotalDisplay"
        Me.lblIntradayTurnOverTotalDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblIntradayTurnOverTotalDisplay.SkipBackColorOverride = False
        Me.lblIntradayTurnOverTotalDisplay.SkipFontOverride = False
        Me.lblIntradayTurnOverTotalDisplay.SkipForeColorOverride = False
        Me.lblIntradayTurnOverTotalDisplay.TabIndex = 11
        '
        'lblGrossExposureTotalDisplay
        '
        Me.lblGrossExposureTotalDisplay.AutoSize = True
        Me.lblGrossExposureTotalDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureTotalDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGrossExposureTotalDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureTotalDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureTotalDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureTotalDisplay.Location = New System.Drawing.Point(146, 135)
        Me.lblGrossExposureTotalDisplay.Name = "lblGrossExposureTotalDisplay"
        Me.lblGrossExposureTotalDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblGrossExposureTotalDisplay.SkipBackColorOverride = False
        Me.lblGrossExposureTotalDisplay.SkipFontOverride = False
        Me.lblGrossExposureTotalDisplay.SkipForeColorOverride = False
        Me.lblGrossExposureTotalDisplay.TabIndex = 10
        '
        'lblMTMDisplay
        '
        Me.lblMTMDisplay.AutoSize = True
        Me.lblMTMDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTMDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMTMDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTMDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTMDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTMDisplay.Location = New System.Drawing.Point(146, 103)
        Me.lblMTMDisplay.Name = "lblMTMDisplay"
        Me.lblMTMDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMTMDisplay.SkipBackColorOverride = False
        Me.lblMTMDisplay.SkipFontOverride = False
        Me.lblMTMDisplay.SkipForeColorOverride = False
        Me.lblMTMDisplay.TabIndex = 9
        '
        'lblMarginAvailableDisplay
        '
        Me.lblMarginAvailableDisplay.AutoSize = True
        Me.lblMarginAvailableDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginAvailableDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMarginAvailableDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginAvailableDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginAvailableDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginAvailableDisplay.Location = New System.Drawing.Point(146, 71)
        Me.lblMarginAvailableDisplay.Name = "lblMarginAvailableDisplay"
        Me.lblMarginAvailableDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblMarginAvailableDisplay.SkipBackColorOverride = False
        Me.lblMarginAvailableDisplay.SkipFontOverride = False
        Me.lblMarginAvailableDisplay.SkipForeColorOverride = False
        Me.lblMarginAvailableDisplay.TabIndex = 8
        '
        'lblBuyDeliveryDisplay
        '
        Me.lblBuyDeliveryDisplay.AutoSize = True
        Me.lblBuyDeliveryDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyDeliveryDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyDeliveryDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyDeliveryDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBuyDeliveryDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyDeliveryDisplay.Location = New System.Drawing.Point(147, 39)
        Me.lblBuyDeliveryDisplay.Name = "lblBuyDeliveryDisplay"
        Me.lblBuyDeliveryDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblBuyDeliveryDisplay.SkipBackColorOverride = False
        Me.lblBuyDeliveryDisplay.SkipFontOverride = False
        Me.lblBuyDeliveryDisplay.SkipForeColorOverride = False
        Me.lblBuyDeliveryDisplay.TabIndex = 7
        '
        'lblBuyIntraDayTradesDisplay
        '
        Me.lblBuyIntraDayTradesDisplay.AutoSize = True
        Me.lblBuyIntraDayTradesDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyIntraDayTradesDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBuyIntraDayTradesDisplay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyIntraDayTradesDisplay.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBuyIntraDayTradesDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyIntraDayTradesDisplay.Location = New System.Drawing.Point(146, 7)
        Me.lblBuyIntraDayTradesDisplay.Name = "lblBuyIntraDayTradesDisplay"
        Me.lblBuyIntraDayTradesDisplay.Size = New System.Drawing.Size(2, 16)
        Me.lblBuyIntraDayTradesDisplay.SkipBackColorOverride = False
        Me.lblBuyIntraDayTradesDisplay.SkipFontOverride = False
        Me.lblBuyIntraDayTradesDisplay.SkipForeColorOverride = False
        Me.lblBuyIntraDayTradesDisplay.TabIndex = 6
        '
        'lblBuyIntraDayTrades
        '
        Me.lblBuyIntraDayTrades.AutoSize = True
        Me.lblBuyIntraDayTrades.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyIntraDayTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyIntraDayTrades.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBuyIntraDayTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyIntraDayTrades.Location = New System.Drawing.Point(4, 8)
        Me.lblBuyIntraDayTrades.Name = "lblBuyIntraDayTrades"
        Me.lblBuyIntraDayTrades.Size = New System.Drawing.Size(118, 14)
        Me.lblBuyIntraDayTrades.SkipBackColorOverride = False
        Me.lblBuyIntraDayTrades.SkipFontOverride = True
        Me.lblBuyIntraDayTrades.SkipForeColorOverride = False
        Me.lblBuyIntraDayTrades.TabIndex = 46
        Me.lblBuyIntraDayTrades.Text = ""
        '
        'lblOutstandingDeliverySell
        '
        Me.lblOutstandingDeliverySell.AutoSize = True
        Me.lblOutstandingDeliverySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingDeliverySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingDeliverySell.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingDeliverySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingDeliverySell.Location = New System.Drawing.Point(684, 40)
        Me.lblOutstandingDeliverySell.Name = "lblOutstandingDeliverySell"
        Me.lblOutstandingDeliverySell.Size = New System.Drawing.Size(144, 14)
        Me.lblOutstandingDeliverySell.SkipBackColorOverride = False
        Me.lblOutstandingDeliverySell.SkipFontOverride = True
        Me.lblOutstandingDeliverySell.SkipForeColorOverride = False
        Me.lblOutstandingDeliverySell.TabIndex = 22
        Me.lblOutstandingDeliverySell.Text = ""
        '
        'lblOutstandingIntradaySell
        '
        Me.lblOutstandingIntradaySell.AutoSize = True
        Me.lblOutstandingIntradaySell.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingIntradaySell.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingIntradaySell.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingIntradaySell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingIntradaySell.Location = New System.Drawing.Point(684, 8)
        Me.lblOutstandingIntradaySell.Name = "lblOutstandingIntradaySell"
        Me.lblOutstandingIntradaySell.Size = New System.Drawing.Size(144, 14)
        Me.lblOutstandingIntradaySell.SkipBackColorOverride = False
        Me.lblOutstandingIntradaySell.SkipFontOverride = True
        Me.lblOutstandingIntradaySell.SkipForeColorOverride = False
        Me.lblOutstandingIntradaySell.TabIndex = 21
        Me.lblOutstandingIntradaySell.Text = ""
        '
        'lblDeliveryTurnoverOrder
        '
        Me.lblDeliveryTurnoverOrder.AutoSize = True
        Me.lblDeliveryTurnoverOrder.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnoverOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnoverOrder.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnoverOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnoverOrder.Location = New System.Drawing.Point(437, 200)
        Me.lblDeliveryTurnoverOrder.Name = "lblDeliveryTurnoverOrder"
        Me.lblDeliveryTurnoverOrder.Size = New System.Drawing.Size(140, 14)
        Me.lblDeliveryTurnoverOrder.SkipBackColorOverride = False
        Me.lblDeliveryTurnoverOrder.SkipFontOverride = True
        Me.lblDeliveryTurnoverOrder.SkipForeColorOverride = False
        Me.lblDeliveryTurnoverOrder.TabIndex = 20
        Me.lblDeliveryTurnoverOrder.Text = ""
        '
        'lblIntraDayTurnoverOrder
        '
        Me.lblIntraDayTurnoverOrder.AutoSize = True
        Me.lblIntraDayTurnoverOrder.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntraDayTurnoverOrder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntraDayTurnoverOrder.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntraDayTurnoverOrder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntraDayTurnoverOrder.Location = New System.Drawing.Point(437, 168)
        Me.lblIntraDayTurnoverOrder.Name = "lblIntraDayTurnoverOrder"
        Me.lblIntraDayTurnoverOrder.Size = New System.Drawing.Size(140, 14)
        Me.lblIntraDayTurnoverOrder.SkipBackColorOverride = False
        Me.lblIntraDayTurnoverOrder.SkipFontOverride = True
        Me.lblIntraDayTurnoverOrder.SkipForeColorOverride = False
        Me.lblIntraDayTurnoverOrder.TabIndex = 19
        Me.lblIntraDayTurnoverOrder.Text = ""
        '
        'lblGrossExposureOrders
        '
        Me.lblGrossExposureOrders.AutoSize = True
        Me.lblGrossExposureOrders.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureOrders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureOrders.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureOrders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureOrders.Location = New System.Drawing.Point(437, 136)
        Me.lblGrossExposureOrders.Name = "lblGrossExposureOrders"
        Me.lblGrossExposureOrders.Size = New System.Drawing.Size(138, 14)
        Me.lblGrossExposureOrders.SkipBackColorOverride = False
        Me.lblGrossExposureOrders.SkipFontOverride = True
        Me.lblGrossExposureOrders.SkipForeColorOverride = False
        Me.lblGrossExposureOrders.TabIndex = 18
        Me.lblGrossExposureOrders.Text = ""
        '
        'lblMTMUnRealized
        '
        Me.lblMTMUnRealized.AutoSize = True
        Me.lblMTMUnRealized.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTMUnRealized.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTMUnRealized.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTMUnRealized.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTMUnRealized.Location = New System.Drawing.Point(437, 104)
        Me.lblMTMUnRealized.Name = "lblMTMUnRealized"
        Me.lblMTMUnRealized.Size = New System.Drawing.Size(103, 14)
        Me.lblMTMUnRealized.SkipBackColorOverride = False
        Me.lblMTMUnRealized.SkipFontOverride = True
        Me.lblMTMUnRealized.SkipForeColorOverride = False
        Me.lblMTMUnRealized.TabIndex = 17
        Me.lblMTMUnRealized.Text = ""
        '
        'lblMarginUsed
        '
        Me.lblMarginUsed.AutoSize = True
        Me.lblMarginUsed.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginUsed.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginUsed.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginUsed.Location = New System.Drawing.Point(437, 72)
        Me.lblMarginUsed.Name = "lblMarginUsed"
        Me.lblMarginUsed.Size = New System.Drawing.Size(76, 14)
        Me.lblMarginUsed.SkipBackColorOverride = False
        Me.lblMarginUsed.SkipFontOverride = True
        Me.lblMarginUsed.SkipForeColorOverride = False
        Me.lblMarginUsed.TabIndex = 16
        Me.lblMarginUsed.Text = ""
        '
        'lblOutstandingDeliveryBuy
        '
        Me.lblOutstandingDeliveryBuy.AutoSize = True
        Me.lblOutstandingDeliveryBuy.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingDeliveryBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingDeliveryBuy.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingDeliveryBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingDeliveryBuy.Location = New System.Drawing.Point(437, 40)
        Me.lblOutstandingDeliveryBuy.Name = "lblOutstandingDeliveryBuy"
        Me.lblOutstandingDeliveryBuy.Size = New System.Drawing.Size(144, 14)
        Me.lblOutstandingDeliveryBuy.SkipBackColorOverride = False
        Me.lblOutstandingDeliveryBuy.SkipFontOverride = True
        Me.lblOutstandingDeliveryBuy.SkipForeColorOverride = False
        Me.lblOutstandingDeliveryBuy.TabIndex = 15
        Me.lblOutstandingDeliveryBuy.Text = ""
        '
        'lblOutstandingIntradayBuy
        '
        Me.lblOutstandingIntradayBuy.AutoSize = True
        Me.lblOutstandingIntradayBuy.BackColor = System.Drawing.SystemColors.Control
        Me.lblOutstandingIntradayBuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblOutstandingIntradayBuy.Font = New System.Drawing.Font("", 8.25!)
        Me.lblOutstandingIntradayBuy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOutstandingIntradayBuy.Location = New System.Drawing.Point(437, 8)
        Me.lblOutstandingIntradayBuy.Name = "lblOutstandingIntradayBuy"
        Me.lblOutstandingIntradayBuy.Size = New System.Drawing.Size(144, 14)
        Me.lblOutstandingIntradayBuy.SkipBackColorOverride = False
        Me.lblOutstandingIntradayBuy.SkipFontOverride = True
        Me.lblOutstandingIntradayBuy.SkipForeColorOverride = False
        Me.lblOutstandingIntradayBuy.TabIndex = 14
        Me.lblOutstandingIntradayBuy.Text = ""
        '
        'lblDeliveryTurnoverTrade
        '
        Me.lblDeliveryTurnoverTrade.AutoSize = True
        Me.lblDeliveryTurnoverTrade.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnoverTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnoverTrade.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnoverTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnoverTrade.Location = New System.Drawing.Point(217, 200)
        Me.lblDeliveryTurnoverTrade.Name = "lblDeliveryTurnoverTrade"
        Me.lblDeliveryTurnoverTrade.Size = New System.Drawing.Size(139, 14)
        Me.lblDeliveryTurnoverTrade.SkipBackColorOverride = False
        Me.lblDeliveryTurnoverTrade.SkipFontOverride = True
        Me.lblDeliveryTurnoverTrade.SkipForeColorOverride = False
        Me.lblDeliveryTurnoverTrade.TabIndex = 13
        Me.lblDeliveryTurnoverTrade.Text = ""
        '
        'lblIntraDayTurnoverTrade
        '
        Me.lblIntraDayTurnoverTrade.AutoSize = True
        Me.lblIntraDayTurnoverTrade.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntraDayTurnoverTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntraDayTurnoverTrade.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntraDayTurnoverTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntraDayTurnoverTrade.Location = New System.Drawing.Point(217, 168)
        Me.lblIntraDayTurnoverTrade.Name = "lblIntraDayTurnoverTrade"
        Me.lblIntraDayTurnoverTrade.Size = New System.Drawing.Size(139, 14)
        Me.lblIntraDayTurnoverTrade.SkipBackColorOverride = False
        Me.lblIntraDayTurnoverTrade.SkipFontOverride = True
        Me.lblIntraDayTurnoverTrade.SkipForeColorOverride = False
        Me.lblIntraDayTurnoverTrade.TabIndex = 12
        Me.lblIntraDayTurnoverTrade.Text = ""
        '
        'lblGrossExposureTrade
        '
        Me.lblGrossExposureTrade.AutoSize = True
        Me.lblGrossExposureTrade.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureTrade.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureTrade.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureTrade.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureTrade.Location = New System.Drawing.Point(217, 136)
        Me.lblGrossExposureTrade.Name = "lblGrossExposureTrade"
        Me.lblGrossExposureTrade.Size = New System.Drawing.Size(130, 14)
        Me.lblGrossExposureTrade.SkipBackColorOverride = False
        Me.lblGrossExposureTrade.SkipFontOverride = True
        Me.lblGrossExposureTrade.SkipForeColorOverride = False
        Me.lblGrossExposureTrade.TabIndex = 11
        Me.lblGrossExposureTrade.Text = ""
        '
        'lblMTMRealized
        '
        Me.lblMTMRealized.AutoSize = True
        Me.lblMTMRealized.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTMRealized.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTMRealized.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTMRealized.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTMRealized.Location = New System.Drawing.Point(217, 104)
        Me.lblMTMRealized.Name = "lblMTMRealized"
        Me.lblMTMRealized.Size = New System.Drawing.Size(74, 14)
        Me.lblMTMRealized.SkipBackColorOverride = False
        Me.lblMTMRealized.SkipFontOverride = True
        Me.lblMTMRealized.SkipForeColorOverride = False
        Me.lblMTMRealized.TabIndex = 10
        Me.lblMTMRealized.Text = ""
        '
        'lblMarginUnused
        '
        Me.lblMarginUnused.AutoSize = True
        Me.lblMarginUnused.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginUnused.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginUnused.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginUnused.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginUnused.Location = New System.Drawing.Point(217, 72)
        Me.lblMarginUnused.Name = "lblMarginUnused"
        Me.lblMarginUnused.Size = New System.Drawing.Size(90, 14)
        Me.lblMarginUnused.SkipBackColorOverride = False
        Me.lblMarginUnused.SkipFontOverride = True
        Me.lblMarginUnused.SkipForeColorOverride = False
        Me.lblMarginUnused.TabIndex = 9
        Me.lblMarginUnused.Text = ""
        '
        'lblSellDeliveryTrades
        '
        Me.lblSellDeliveryTrades.AutoSize = True
        Me.lblSellDeliveryTrades.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellDeliveryTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellDeliveryTrades.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSellDeliveryTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellDeliveryTrades.Location = New System.Drawing.Point(217, 40)
        Me.lblSellDeliveryTrades.Name = "lblSellDeliveryTrades"
        Me.lblSellDeliveryTrades.Size = New System.Drawing.Size(115, 14)
        Me.lblSellDeliveryTrades.SkipBackColorOverride = False
        Me.lblSellDeliveryTrades.SkipFontOverride = True
        Me.lblSellDeliveryTrades.SkipForeColorOverride = False
        Me.lblSellDeliveryTrades.TabIndex = 8
        Me.lblSellDeliveryTrades.Text = ""
        '
        'lblSellIntraDayTrades
        '
        Me.lblSellIntraDayTrades.AutoSize = True
        Me.lblSellIntraDayTrades.BackColor = System.Drawing.SystemColors.Control
        Me.lblSellIntraDayTrades.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSellIntraDayTrades.Font = New System.Drawing.Font("", 8.25!)
        Me.lblSellIntraDayTrades.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSellIntraDayTrades.Location = New System.Drawing.Point(217, 8)
        Me.lblSellIntraDayTrades.Name = "lblSellIntraDayTrades"
        Me.lblSellIntraDayTrades.Size = New System.Drawing.Size(118, 14)
        Me.lblSellIntraDayTrades.SkipBackColorOverride = False
        Me.lblSellIntraDayTrades.SkipFontOverride = True
        Me.lblSellIntraDayTrades.SkipForeColorOverride = False
        Me.lblSellIntraDayTrades.TabIndex = 7
        Me.lblSellIntraDayTrades.Text = ""
        '
        'lblDeliveryTurnOverTotal
        '
        Me.lblDeliveryTurnOverTotal.AutoSize = True
        Me.lblDeliveryTurnOverTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblDeliveryTurnOverTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDeliveryTurnOverTotal.Font = New System.Drawing.Font("", 8.25!)
        Me.lblDeliveryTurnOverTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDeliveryTurnOverTotal.Location = New System.Drawing.Point(4, 200)
        Me.lblDeliveryTurnOverTotal.Name = "lblDeliveryTurnOverTotal"
        Me.lblDeliveryTurnOverTotal.Size = New System.Drawing.Size(134, 14)
        Me.lblDeliveryTurnOverTotal.SkipBackColorOverride = False
        Me.lblDeliveryTurnOverTotal.SkipFontOverride = True
        Me.lblDeliveryTurnOverTotal.SkipForeColorOverride = False
        Me.lblDeliveryTurnOverTotal.TabIndex = 6
        Me.lblDeliveryTurnOverTotal.Text = ""
        '
        'lblIntradayTurnOverTotal
        '
        Me.lblIntradayTurnOverTotal.AutoSize = True
        Me.lblIntradayTurnOverTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblIntradayTurnOverTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblIntradayTurnOverTotal.Font = New System.Drawing.Font("", 8.25!)
        Me.lblIntradayTurnOverTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIntradayTurnOverTotal.Location = New System.Drawing.Point(4, 168)
        Me.lblIntradayTurnOverTotal.Name = "lblIntradayTurnOverTotal"
        Me.lblIntradayTurnOverTotal.Size = New System.Drawing.Size(134, 14)
        Me.lblIntradayTurnOverTotal.SkipBackColorOverride = False
        Me.lblIntradayTurnOverTotal.SkipFontOverride = True
        Me.lblIntradayTurnOverTotal.SkipForeColorOverride = False
        Me.lblIntradayTurnOverTotal.TabIndex = 5
        Me.lblIntradayTurnOverTotal.Text = ""
        '
        'lblGrossExposureTotal
        '
        Me.lblGrossExposureTotal.AutoSize = True
        Me.lblGrossExposureTotal.BackColor = System.Drawing.SystemColors.Control
        Me.lblGrossExposureTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblGrossExposureTotal.Font = New System.Drawing.Font("", 8.25!)
        Me.lblGrossExposureTotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGrossExposureTotal.Location = New System.Drawing.Point(4, 136)
        Me.lblGrossExposureTotal.Name = "lblGrossExposureTotal"
        Me.lblGrossExposureTotal.Size = New System.Drawing.Size(125, 14)
        Me.lblGrossExposureTotal.SkipBackColorOverride = False
        Me.lblGrossExposureTotal.SkipFontOverride = True
        Me.lblGrossExposureTotal.SkipForeColorOverride = False
        Me.lblGrossExposureTotal.TabIndex = 4
        Me.lblGrossExposureTotal.Text = ""
        '
        'lblMTM
        '
        Me.lblMTM.AutoSize = True
        Me.lblMTM.BackColor = System.Drawing.SystemColors.Control
        Me.lblMTM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMTM.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMTM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMTM.Location = New System.Drawing.Point(4, 104)
        Me.lblMTM.Name = "lblMTM"
        Me.lblMTM.Size = New System.Drawing.Size(71, 14)
        Me.lblMTM.SkipBackColorOverride = False
        Me.lblMTM.SkipFontOverride = True
        Me.lblMTM.SkipForeColorOverride = False
        Me.lblMTM.TabIndex = 3
        Me.lblMTM.Text = ""
        '
        'lblMarginAvailable
        '
        Me.lblMarginAvailable.AutoSize = True
        Me.lblMarginAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.lblMarginAvailable.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblMarginAvailable.Font = New System.Drawing.Font("", 8.25!)
        Me.lblMarginAvailable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMarginAvailable.Location = New System.Drawing.Point(4, 72)
        Me.lblMarginAvailable.Name = "lblMarginAvailable"
        Me.lblMarginAvailable.Size = New System.Drawing.Size(97, 14)
        Me.lblMarginAvailable.SkipBackColorOverride = False
        Me.lblMarginAvailable.SkipFontOverride = True
        Me.lblMarginAvailable.SkipForeColorOverride = False
        Me.lblMarginAvailable.TabIndex = 2
        Me.lblMarginAvailable.Text = ""
        '
        'lblBuyDelivery
        '
        Me.lblBuyDelivery.AutoSize = True
        Me.lblBuyDelivery.BackColor = System.Drawing.SystemColors.Control
        Me.lblBuyDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblBuyDelivery.Font = New System.Drawing.Font("", 8.25!)
        Me.lblBuyDelivery.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBuyDelivery.Location = New System.Drawing.Point(4, 40)
        Me.lblBuyDelivery.Name = "lblBuyDelivery"
        Me.lblBuyDelivery.Size = New System.Drawing.Size(115, 14)
        Me.lblBuyDelivery.SkipBackColorOverride = False
        Me.lblBuyDelivery.SkipFontOverride = True
        Me.lblBuyDelivery.SkipForeColorOverride = False
        Me.lblBuyDelivery.TabIndex = 1
        Me.lblBuyDelivery.Text = ""
        '
        'btnDetails
        '
        Me.btnDetails.ChangeBackGroundImageAtRunTime = False
        Me.btnDetails.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetails.Font = New System.Drawing.Font("", 8.25!, System.Drawing.FontStyle.Bold)
        Me.btnDetails.Location = New System.Drawing.Point(624, 294)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.OverrideForeColor = False
        Me.btnDetails.Size = New System.Drawing.Size(72, 24)
        Me.btnDetails.TabIndex = 9
        Me.btnDetails.Text = ""
        '
        'ctlLimitsSummary
        '
        Me.ctlLimitsSummary.AllowColumnReorder = True
        Me.ctlLimitsSummary.AllowTextFileSaveOption = False
        Me.ctlLimitsSummary.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.ctlLimitsSummary.AutoAdjustSize = False
        Me.ctlLimitsSummary.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ctlLimitsSummary.ControlIndex = CShort(1)
        Me.ctlLimitsSummary.DisableRightClick = False
        Me.ctlLimitsSummary.FetchNSaveToZALRORO = False
        Me.ctlLimitsSummary.ForeColor = System.Drawing.Color.Black
        Me.ctlLimitsSummary.FullRowSelect = True
        Me.ctlLimitsSummary.GridLines = True
        Me.ctlLimitsSummary.HideSelection = False
        Me.ctlLimitsSummary.Location = New System.Drawing.Point(0, 319)
        Me.ctlLimitsSummary.Name = "ctlLimitsSummary"
        Me.ctlLimitsSummary.SaveCheckBoxColumn = False
        Me.ctlLimitsSummary.ScreenId = Nothing
        Me.ctlLimitsSummary.ShowGetColumnsWidth = False
        Me.ctlLimitsSummary.ShowSaveSettings = True
        Me.ctlLimitsSummary.ShowSaveToTextFile = True
        Me.ctlLimitsSummary.ShowSelectColumns = True
        Me.ctlLimitsSummary.Size = New System.Drawing.Size(1061, 185)
        Me.ctlLimitsSummary.TabIndex = 6
        Me.ctlLimitsSummary.Title = ""
        Me.ctlLimitsSummary.TotalIncluded = False
        Me.ctlLimitsSummary.View = System.Windows.Forms.View.Details
        '
        'chkExchange
        '
        Me.chkExchange.BackColor = System.Drawing.SystemColors.Control
        Me.chkExchange.Font = New System.Drawing.Font("", 8.25!)
        Me.chkExchange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExchange.Location = New System.Drawing.Point(245, 297)
        Me.chkExchange.Name = "chkExchange"
        Me.chkExchange.Size = New System.Drawing.Size(123, 16)
        Me.chkExchange.SkipBackColorOverride = False
        Me.chkExchange.SkipFontOverride = True
        Me.chkExchange.SkipForeColorOverride = False
        Me.chkExchange.TabIndex = 6
        Me.chkExchange.Text = ""
        '
        'chkMarket
        '
        Me.chkMarket.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarket.Font = New System.Drawing.Font("", 8.25!)
        Me.chkMarket.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMarket.Location = New System.Drawing.Point(372, 297)
        Me.chkMarket.Name = "chkMarket"
        Me.chkMarket.Size = New System.Drawing.Size(123, 16)
        Me.chkMarket.SkipBackColorOverride = False
        Me.chkMarket.SkipFontOverride = True
        Me.chkMarket.SkipForeColorOverride = False
        Me.chkMarket.TabIndex = 7
        Me.chkMarket.Text = ""
        '
        'chkSegment
        '
        Me.chkSegment.BackColor = System.Drawing.SystemColors.Control
        Me.chkSegment.Font = New System.Drawing.Font("", 8.25!)
        Me.chkSegment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSegment.Location = New System.Drawing.Point(499, 297)
        Me.chkSegment.Name = "chkSegment"
        Me.chkSegment.Size = New System.Drawing.Size(123, 16)
        Me.chkSegment.SkipBackColorOverride = False
        Me.chkSegment.SkipFontOverride = True
        Me.chkSegment.SkipForeColorOverride = False
        Me.chkSegment.TabIndex = 8
        Me.chkSegment.Text = ""
        '
        'frmLimitsSummary
        '
        Me.AcceptButton = Me.btnRefresh
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(944, 557)
        Me.Controls.Add(Me.chkSegment)
        Me.Controls.Add(Me.chkMarket)
        Me.Controls.Add(Me.chkExchange)
        Me.Controls.Add(Me.ctlLimitsSummary)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(820, 584)
        Me.MyText = ""
        Me.Name = "frmLimitsSummary"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.btnDetails, 0)
        Me.Controls.SetChildIndex(Me.ctlLimitsSummary, 0)
        Me.Controls.SetChildIndex(Me.chkExchange, 0)
        Me.Controls.SetChildIndex(Me.chkMarket, 0)
        Me.Controls.SetChildIndex(Me.chkSegment, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
