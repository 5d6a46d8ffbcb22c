Imports ExpiryDateControl
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class frmContractMCXCurrency
    Inherits GUI.cmpForm

    Friend WithEvents TabsMain As GUI.cmpTabControl
    Friend WithEvents tbpgHistorical As GUI.cmpTabPage
    Friend WithEvents lblReportingHigh As GUI.cmpTextbox
    Friend WithEvents lblReportingLow As GUI.cmpLabel
    Friend WithEvents txtZalvitroEquityImprice As GUI.cmpTextbox
    Friend WithEvents txtZalvitroEquityImTurnover As GUI.cmpTextbox
    Friend WithEvents txtZalvitroEquityImTSOQ As GUI.cmpTextbox
    Friend WithEvents titqrtyZalvitroDeliveryQty As GUI.cmpTextbox
    Friend WithEvents txtAtTheLastNZalvitroDelivery As GUI.cmpTextbox
    Friend WithEvents txtZalvitroDeliveryQty As GUI.cmpTextbox
    Friend WithEvents txtZalvitroAuctionNo As GUI.cmpTextbox
    Friend WithEvents txtZalvitroAuctionInd As GUI.cmpTextbox
    Friend WithEvents txtZalvitroNSAuctionQty As GUI.cmpTextbox
    Friend WithEvents txtZalvitroNSAuctionPrice As GUI.cmpTextbox
    Friend WithEvents txtZalvitroNSAuctionTurnover As GUI.cmpTextbox
    Friend WithEvents lblBroadStd As GUI.cmpLabel
    Friend WithEvents txtBroadStd As GUI.cmpTextbox
    Friend WithEvents lblDayHighVwap As GUI.cmpLabel
    Friend WithEvents chkISIN As GUI.cmpCheckbox
    Friend WithEvents txtPreOpFuture As GUI.cmpTextbox
    Friend WithEvents txtPreOpFutureExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblPreOpFuture As GUI.cmpLabel
    Friend WithEvents lblPreOpFutureExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNeutralStock As GUI.cmpLabel
    Friend WithEvents lblZalvitroAuctionPrice As GUI.cmpLabel
    Friend WithEvents lblZalvitroOptimalAuctionPrice As GUI.cmpLabel
    Friend WithEvents lblZalvitroToTAuctionPrice As GUI.cmpLabel
    Friend WithEvents lblBesPrevOPenSW2Ind As GUI.cmpLabel
    Friend WithEvents lblBestMOmentumInd As GUI.cmpLabel
    Friend WithEvents lblTrueHighLow As GUI.cmpLabel
    Friend WithEvents lblZalvitroSt As GUI.cmpLabel
    Friend WithEvents lblZalvitroVaInd As GUI.cmpLabel
    Friend WithEvents lblZalvitroNoLimit As GUI.cmpLabel
    Friend WithEvents lblZalvitroDeliveryInc As GUI.cmpLabel
    Friend WithEvents lblZalvitroAuctionBuyVol As GUI.cmpLabel
    Friend WithEvents lblZalvitroAuctionSellVol As GUI.cmpLabel
    Friend WithEvents lblBesAuctionNumber As GUI.cmpLabel
    Friend WithEvents lblBesAuctionPeriodInd As GUI.cmpLabel
    Friend WithEvents txtSellPrice As GUI.cmpTextbox
    Friend WithEvents txtBuyPrice As GUI.cmpTextbox
    Friend WithEvents txtReportingLow As GUI.cmpTextbox
    Friend WithEvents lblSellPrice As GUI.cmpLabel
    Friend WithEvents lblBuyPrice As GUI.cmpLabel
    Friend WithEvents lblVolumePunch As GUI.cmpPanel
    Friend WithEvents lstvMSTAR As System.Windows.Forms.ListView
    Friend WithEvents pnlunch As GUI.cmpPanel
    Friend WithEvents dtpExpiryDate As ExpiryDateControl.ExpiryDateControl
    Friend WithEvents cmdSearch As GUI.cmpButton
    Friend WithEvents cmdExpiryInsert As GUI.cmpButton
    Friend WithEvents cmdPopulateHistory As GUI.cmpButton
    Friend WithEvents cmpACSymbolName As GUI.AutoCompleteTextBox
    Friend WithEvents txtReportingClose As GUI.cmpTextbox
    Friend WithEvents cmpLblExchangeCode As GUI.cmpLabel

    Friend WithEvents lblReportingHighCaption As GUI.cmpLabel
    Friend WithEvents txtDayHighVwap As GUI.cmpTextbox
    Friend WithEvents txtNeutralStock As GUI.cmpTextbox
    Friend WithEvents txtTrueHighLow As GUI.cmpTextbox
    Friend WithEvents txtZalvitroOptimalAuctionPrice As GUI.cmpTextbox
    Friend WithEvents txtZalvitroToTAuctionPrice As GUI.cmpTextbox
    Friend WithEvents txtBesPrevOPenSW2Ind As GUI.cmpTextbox
    Friend WithEvents txtBestMOmentumInd As GUI.cmpTextbox
    Friend WithEvents txtZalvitroSt As GUI.cmpTextbox
    Friend WithEvents txtZalvitroVaInd As GUI.cmpTextbox
    Friend WithEvents txtZalvitroNoLimit As GUI.cmpTextbox
    Friend WithEvents txtZalvitroDeliveryInc As GUI.cmpTextbox
    Friend WithEvents txtZalvitroAuctionBuyVol As GUI.cmpTextbox
    Friend WithEvents txtZalvitroAuctionSellVol As GUI.cmpTextbox
    Friend WithEvents txtBesAuctionNumber As GUI.cmpTextbox
    Friend WithEvents txtBesAuctionPeriodInd As GUI.cmpTextbox
    Friend WithEvents lblLeftRow23 As GUI.cmpLabel
    Friend WithEvents lblLeftRow24 As GUI.cmpLabel
    Friend WithEvents txtLeftRow23 As GUI.cmpTextbox
    Friend WithEvents txtLeftRow24 As GUI.cmpTextbox
    Friend WithEvents lblRightRow01 As GUI.cmpLabel
    Friend WithEvents lblRightRow02 As GUI.cmpLabel
    Friend WithEvents lblRightRow03 As GUI.cmpLabel
    Friend WithEvents lblRightRow04 As GUI.cmpLabel
    Friend WithEvents lblRightRow05 As GUI.cmpLabel
    Friend WithEvents lblRightRow06 As GUI.cmpLabel
    Friend WithEvents lblRightRow07 As GUI.cmpLabel
    Friend WithEvents lblRightRow08 As GUI.cmpLabel
    Friend WithEvents lblRightRow09 As GUI.cmpLabel
    Friend WithEvents lblRightRow10 As GUI.cmpLabel
    Friend WithEvents lblRightRow11 As GUI.cmpLabel
    Friend WithEvents lblRightRow12 As GUI.cmpLabel
    Friend WithEvents lblRightRow13 As GUI.cmpLabel
    Friend WithEvents lblRightRow14 As GUI.cmpLabel
    Friend WithEvents lblRightRow15 As GUI.cmpLabel
    Friend WithEvents lblRightRow16 As GUI.cmpLabel
    Friend WithEvents lblRightRow17 As GUI.cmpLabel
    Friend WithEvents lblRightRow18 As GUI.cmpLabel
    Friend WithEvents lblRightRow19 As GUI.cmpLabel
    Friend WithEvents lblRightRow20 As GUI.cmpLabel
    Friend WithEvents lblRightRow21 As GUI.cmpLabel
    Friend WithEvents lblRightRow22 As GUI.cmpLabel
    Friend WithEvents lblRightRow23 As GUI.cmpLabel
    Friend WithEvents lblRightRow24 As GUI.cmpLabel
    Friend WithEvents txtRightRow01 As GUI.cmpTextbox
    Friend WithEvents txtRightRow02 As GUI.cmpTextbox
    Friend WithEvents txtRightRow03 As GUI.cmpTextbox
    Friend WithEvents txtRightRow04 As GUI.cmpTextbox
    Friend WithEvents txtRightRow05 As GUI.cmpTextbox
    Friend WithEvents txtRightRow06 As GUI.cmpTextbox
    Friend WithEvents txtRightRow07 As GUI.cmpTextbox
    Friend WithEvents txtRightRow08 As GUI.cmpTextbox
    Friend WithEvents txtRightRow09 As GUI.cmpTextbox
    Friend WithEvents txtRightRow10 As GUI.cmpTextbox
    Friend WithEvents txtRightRow11 As GUI.cmpTextbox
    Friend WithEvents txtRightRow12 As GUI.cmpTextbox
    Friend WithEvents txtRightRow13 As GUI.cmpTextbox
    Friend WithEvents txtRightRow14 As GUI.cmpTextbox
    Friend WithEvents txtRightRow15 As GUI.cmpTextbox
    Friend WithEvents txtRightRow16 As GUI.cmpTextbox
    Friend WithEvents txtRightRow17 As GUI.cmpTextbox
    Friend WithEvents txtRightRow18 As GUI.cmpTextbox
    Friend WithEvents txtRightRow19 As GUI.cmpTextbox
    Friend WithEvents txtRightRow20 As GUI.cmpTextbox
    Friend WithEvents txtRightRow21 As GUI.cmpTextbox
    Friend WithEvents txtRightRow22 As GUI.cmpTextbox
    Friend WithEvents txtRightRow23 As GUI.cmpTextbox
    Friend WithEvents txtRightRow24 As GUI.cmpTextbox
    Friend WithEvents pnlTabs As GUI.cmpPanel
    Friend WithEvents txtExchangeCode As GUI.cmpTextbox
    Friend WithEvents txtSearchKey As GUI.cmpTextbox
    Friend WithEvents lblSymbolName As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblReportingClose As GUI.cmpLabel

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabsMain = New GUI.cmpTabControl(Me.components)
        Me.tbpgHistorical = New GUI.cmpTabPage(Me.components)
        Me.lblReportingHigh = New GUI.cmpTextbox(Me.components)
        Me.lblReportingLow = New GUI.cmpLabel(Me.components)
        Me.txtZalvitroEquityImprice = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroEquityImTurnover = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroEquityImTSOQ = New GUI.cmpTextbox(Me.components)
        Me.titqrtyZalvitroDeliveryQty = New GUI.cmpTextbox(Me.components)
        Me.txtAtTheLastNZalvitroDelivery = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroDeliveryQty = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroAuctionNo = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroAuctionInd = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroNSAuctionQty = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroNSAuctionPrice = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroNSAuctionTurnover = New GUI.cmpTextbox(Me.components)
        Me.lblBroadStd = New GUI.cmpLabel(Me.components)
        Me.txtBroadStd = New GUI.cmpTextbox(Me.components)
        Me.lblDayHighVwap = New GUI.cmpLabel(Me.components)
        Me.chkISIN = New GUI.cmpCheckbox(Me.components)
        Me.txtPreOpFuture = New GUI.cmpTextbox(Me.components)
        Me.txtPreOpFutureExpiryDate = New GUI.cmpTextbox(Me.components)
        Me.lblPreOpFuture = New GUI.cmpLabel(Me.components)
        Me.lblPreOpFutureExpiryDate = New GUI.cmpLabel(Me.components)
        Me.lblNeutralStock = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroAuctionPrice = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroOptimalAuctionPrice = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroToTAuctionPrice = New GUI.cmpLabel(Me.components)
        Me.lblBesPrevOPenSW2Ind = New GUI.cmpLabel(Me.components)
        Me.lblBestMOmentumInd = New GUI.cmpLabel(Me.components)
        Me.lblTrueHighLow = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroSt = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroVaInd = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroNoLimit = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroDeliveryInc = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroAuctionBuyVol = New GUI.cmpLabel(Me.components)
        Me.lblZalvitroAuctionSellVol = New GUI.cmpLabel(Me.components)
        Me.lblBesAuctionNumber = New GUI.cmpLabel(Me.components)
        Me.lblBesAuctionPeriodInd = New GUI.cmpLabel(Me.components)
        Me.lblSellPrice = New GUI.cmpLabel(Me.components)
        Me.lblBuyPrice = New GUI.cmpLabel(Me.components)
        Me.lblReportingHighCaption = New GUI.cmpLabel(Me.components)
        Me.txtSellPrice = New GUI.cmpTextbox(Me.components)
        Me.txtBuyPrice = New GUI.cmpTextbox(Me.components)
        Me.txtReportingLow = New GUI.cmpTextbox(Me.components)
        Me.txtDayHighVwap = New GUI.cmpTextbox(Me.components)
        Me.txtNeutralStock = New GUI.cmpTextbox(Me.components)
        Me.txtTrueHighLow = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroOptimalAuctionPrice = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroToTAuctionPrice = New GUI.cmpTextbox(Me.components)
        Me.txtBesPrevOPenSW2Ind = New GUI.cmpTextbox(Me.components)
        Me.txtBestMOmentumInd = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroSt = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroVaInd = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroNoLimit = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroDeliveryInc = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroAuctionBuyVol = New GUI.cmpTextbox(Me.components)
        Me.txtZalvitroAuctionSellVol = New GUI.cmpTextbox(Me.components)
        Me.txtBesAuctionNumber = New GUI.cmpTextbox(Me.components)
        Me.txtBesAuctionPeriodInd = New GUI.cmpTextbox(Me.components)
        Me.lblLeftRow23 = New GUI.cmpLabel(Me.components)
        Me.txtLeftRow23 = New GUI.cmpTextbox(Me.components)
        Me.txtLeftRow24 = New GUI.cmpTextbox(Me.components)
        Me.lblLeftRow24 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow01 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow02 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow03 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow04 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow01 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow02 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow03 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow04 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow05 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow06 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow07 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow05 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow06 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow07 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow08 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow08 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow09 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow09 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow10 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow10 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow11 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow12 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow13 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow14 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow15 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow16 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow11 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow12 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow13 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow14 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow15 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow16 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow17 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow17 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow18 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow18 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow19 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow20 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow19 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow20 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow21 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow21 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow22 = New GUI.cmpLabel(Me.components)
        Me.txtRightRow22 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow23 = New GUI.cmpTextbox(Me.components)
        Me.txtRightRow24 = New GUI.cmpTextbox(Me.components)
        Me.lblRightRow23 = New GUI.cmpLabel(Me.components)
        Me.lblRightRow24 = New GUI.cmpLabel(Me.components)
        Me.lblVolumePunch = New GUI.cmpPanel(Me.components)
        Me.lstvMSTAR = New System.Windows.Forms.ListView()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.pnlunch = New GUI.cmpPanel(Me.components)
        Me.txtExchangeCode = New GUI.cmpTextbox(Me.components)
        Me.txtSearchKey = New GUI.cmpTextbox(Me.components)
        Me.lblSymbolName = New GUI.cmpLabel(Me.components)
        Me.lblExpiryDate = New GUI.cmpLabel(Me.components)
        Me.dtpExpiryDate = New ExpiryDateControl.ExpiryDateControl()
        Me.cmdSearch = New GUI.cmpButton(Me.components)
        Me.cmdExpiryInsert = New GUI.cmpButton(Me.components)
        Me.lblReportingClose = New GUI.cmpLabel(Me.components)
        Me.cmdPopulateHistory = New GUI.cmpButton(Me.components)
        Me.cmpACSymbolName = New GUI.AutoCompleteTextBox()
        Me.txtReportingClose = New GUI.cmpTextbox(Me.components)
        Me.cmpLblExchangeCode = New GUI.cmpLabel(Me.components)
        Me.pnlTabs = New GUI.cmpPanel(Me.components)
        Me.TabsMain.SuspendLayout()
        Me.tbpgHistorical.SuspendLayout()
        Me.lblVolumePunch.SuspendLayout()
        Me.pnlunch.SuspendLayout()
        Me.pnlTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabsMain
        '
        Me.TabsMain.BackColor = SystemColors.Control
        Me.TabsMain.Controls.Add(Me.tbpgHistorical)
        Me.TabsMain.Dock = DockStyle.Fill
        Me.TabsMain.Font = New Font("", 8.25F)
        Me.TabsMain.ForeColor = SystemColors.ControlText
        Me.TabsMain.Location = New Point(0, 0)
        Me.TabsMain.Name = "TabsMain"
        Me.TabsMain.SelectedIndex = 0
        Me.TabsMain.Size = New Size(635, 553)
        Me.TabsMain.TabIndex = 6
        '
        'tbpgHistorical
        '
        Me.tbpgHistorical.AutoScroll = True
        Me.tbpgHistorical.BackColor = SystemColors.Control
        Me.tbpgHistorical.BorderStyle = BorderStyle.FixedSingle
        Me.tbpgHistorical.Controls.Add(Me.txtLeftRow24)
        Me.tbpgHistorical.Controls.Add(Me.lblLeftRow24)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroEquityImprice)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroEquityImTurnover)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroEquityImTSOQ)
        Me.tbpgHistorical.Controls.Add(Me.titqrtyZalvitroDeliveryQty)
        Me.tbpgHistorical.Controls.Add(Me.txtAtTheLastNZalvitroDelivery)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroDeliveryQty)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroAuctionNo)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroAuctionInd)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroNSAuctionQty)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroNSAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroNSAuctionTurnover)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroAuctionBuyVol)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroAuctionBuyVol)
        Me.tbpgHistorical.Controls.Add(Me.chkISIN)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow20)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow19)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow20)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow19)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow18)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow17)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow16)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow15)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow14)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow13)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow12)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow11)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow10)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow09)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow08)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow07)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow06)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow05)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow04)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow03)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow02)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow01)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow18)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow17)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow16)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow15)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow14)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow13)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow12)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow11)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow10)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow09)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow08)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow07)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow01)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow02)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow03)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow04)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow05)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow06)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroDeliveryInc)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroDeliveryInc)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroNoLimit)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroNoLimit)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroVaInd)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroSt)
        Me.tbpgHistorical.Controls.Add(Me.txtBestMOmentumInd)
        Me.tbpgHistorical.Controls.Add(Me.txtBesPrevOPenSW2Ind)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroVaInd)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroSt)
        Me.tbpgHistorical.Controls.Add(Me.lblBestMOmentumInd)
        Me.tbpgHistorical.Controls.Add(Me.lblBesPrevOPenSW2Ind)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroToTAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroOptimalAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtTrueHighLow)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroToTAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroOptimalAuctionPrice)
        Me.tbpgHistorical.Controls.Add(Me.lblTrueHighLow)
        Me.tbpgHistorical.Controls.Add(Me.txtNeutralStock)
        Me.tbpgHistorical.Controls.Add(Me.lblNeutralStock)
        Me.tbpgHistorical.Controls.Add(Me.txtDayHighVwap)
        Me.tbpgHistorical.Controls.Add(Me.lblDayHighVwap)
        Me.tbpgHistorical.Controls.Add(Me.txtPreOpFutureExpiryDate)
        Me.tbpgHistorical.Controls.Add(Me.lblPreOpFutureExpiryDate)
        Me.tbpgHistorical.Controls.Add(Me.txtSellPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtBuyPrice)
        Me.tbpgHistorical.Controls.Add(Me.txtReportingLow)
        Me.tbpgHistorical.Controls.Add(Me.lblReportingHigh)
        Me.tbpgHistorical.Controls.Add(Me.txtBroadStd)
        Me.tbpgHistorical.Controls.Add(Me.txtPreOpFuture)
        Me.tbpgHistorical.Controls.Add(Me.lblSellPrice)
        Me.tbpgHistorical.Controls.Add(Me.lblBuyPrice)
        Me.tbpgHistorical.Controls.Add(Me.lblReportingLow)
        Me.tbpgHistorical.Controls.Add(Me.lblReportingHighCaption)
        Me.tbpgHistorical.Controls.Add(Me.lblBroadStd)
        Me.tbpgHistorical.Controls.Add(Me.lblPreOpFuture)
        Me.tbpgHistorical.Controls.Add(Me.lblZalvitroAuctionSellVol)
        Me.tbpgHistorical.Controls.Add(Me.txtBesAuctionNumber)
        Me.tbpgHistorical.Controls.Add(Me.txtZalvitroAuctionSellVol)
        Me.tbpgHistorical.Controls.Add(Me.lblBesAuctionNumber)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow22)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow21)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow21)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow22)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow23)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow23)
        Me.tbpgHistorical.Controls.Add(Me.lblRightRow24)
        Me.tbpgHistorical.Controls.Add(Me.txtRightRow24)
        Me.tbpgHistorical.Controls.Add(Me.txtLeftRow23)
        Me.tbpgHistorical.Controls.Add(Me.txtBesAuctionPeriodInd)
        Me.tbpgHistorical.Controls.Add(Me.lblBesAuctionPeriodInd)
        Me.tbpgHistorical.Controls.Add(Me.lblLeftRow23)
        Me.tbpgHistorical.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.tbpgHistorical.ForeColor = SystemColors.ControlText
        Me.tbpgHistorical.Location = New Point(4, 25)
        Me.tbpgHistorical.MyText = ""
        Me.tbpgHistorical.Name = "tbpgHistorical"
        Me.tbpgHistorical.ShowCloseButton = False
        Me.tbpgHistorical.Size = New Size(627, 524)
        Me.tbpgHistorical.TabIndex = 0
        Me.tbpgHistorical.Text = ""
        '
        'txtLeftRow24
        '
        Me.txtLeftRow24.BackColor = Color.White
        Me.txtLeftRow24.BorderStyle = BorderStyle.FixedSingle
        Me.txtLeftRow24.Font = New Font("", 8.25F)
        Me.txtLeftRow24.ForeColor = SystemColors.ControlText
        Me.txtLeftRow24.Location = New Point(136, 520)
        Me.txtLeftRow24.Name = "txtLeftRow24"
        Me.txtLeftRow24.Size = New Size(125, 20)
        Me.txtLeftRow24.TabIndex = 279
        Me.txtLeftRow24.Text = ""
        '
        'lblLeftRow24
        '
        Me.lblLeftRow24.AutoSize = True
        Me.lblLeftRow24.BackColor = SystemColors.Control
        Me.lblLeftRow24.FlatStyle = FlatStyle.Flat
        Me.lblLeftRow24.Font = New Font("", 8.25F)
        Me.lblLeftRow24.ForeColor = SystemColors.ControlText
        Me.lblLeftRow24.Location = New Point(16, 520)
        Me.lblLeftRow24.Name = "lblLeftRow24"
        Me.lblLeftRow24.Size = New Size(88, 16)
        Me.lblLeftRow24.SkipBackColorOverride = False
        Me.lblLeftRow24.SkipFontOverride = False
        Me.lblLeftRow24.SkipForeColorOverride = False
        Me.lblLeftRow24.TabIndex = 278
        Me.lblLeftRow24.Text = ""
        Me.lblLeftRow24.TextAlign = ContentAlignment.MiddleLeft
        '
        'txtZalvitroEquityImprice
        '
        Me.txtZalvitroEquityImprice.BackColor = Color.White
        Me.txtZalvitroEquityImprice.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroEquityImprice.Font = New Font("", 8.25F)
        Me.txtZalvitroEquityImprice.ForeColor = SystemColors.ControlText
        Me.txtZalvitroEquityImprice.Location = New Point(312, 664)
        Me.txtZalvitroEquityImprice.Name = "txtZalvitroEquityImprice"
        Me.txtZalvitroEquityImprice.Size = New Size(104, 20)
        Me.txtZalvitroEquityImprice.TabIndex = 277
        Me.txtZalvitroEquityImprice.Text = ""
        Me.txtZalvitroEquityImprice.Visible = False
        '
        'txtZalvitroEquityImTurnover
        '
        Me.txtZalvitroEquityImTurnover.BackColor = Color.White
        Me.txtZalvitroEquityImTurnover.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroEquityImTurnover.Font = New Font("", 8.25F)
        Me.txtZalvitroEquityImTurnover.ForeColor = SystemColors.ControlText
        Me.txtZalvitroEquityImTurnover.Location = New Point(448, 648)
        Me.txtZalvitroEquityImTurnover.Name = "txtZalvitroEquityImTurnover"
        Me.txtZalvitroEquityImTurnover.Size = New Size(104, 20)
        Me.txtZalvitroEquityImTurnover.TabIndex = 276
        Me.txtZalvitroEquityImTurnover.Text = ""
        Me.txtZalvitroEquityImTurnover.Visible = False
        '
        'txtZalvitroEquityImTSOQ
        '
        Me.txtZalvitroEquityImTSOQ.BackColor = Color.White
        Me.txtZalvitroEquityImTSOQ.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroEquityImTSOQ.Font = New Font("", 8.25F)
        Me.txtZalvitroEquityImTSOQ.ForeColor = SystemColors.ControlText
        Me.txtZalvitroEquityImTSOQ.Location = New Point(192, 664)
        Me.txtZalvitroEquityImTSOQ.Name = "txtZalvitroEquityImTSOQ"
        Me.txtZalvitroEquityImTSOQ.Size = New Size(104, 20)
        Me.txtZalvitroEquityImTSOQ.TabIndex = 275
        Me.txtZalvitroEquityImTSOQ.Text = ""
        Me.txtZalvitroEquityImTSOQ.Visible = False
        '
        'titqrtyZalvitroDeliveryQty
        '
        Me.titqrtyZalvitroDeliveryQty.BackColor = Color.White
        Me.titqrtyZalvitroDeliveryQty.BorderStyle = BorderStyle.FixedSingle
        Me.titqrtyZalvitroDeliveryQty.Font = New Font("", 8.25F)
        Me.titqrtyZalvitroDeliveryQty.ForeColor = SystemColors.ControlText
        Me.titqrtyZalvitroDeliveryQty.Location = New Point(192, 640)
        Me.titqrtyZalvitroDeliveryQty.Name = "titqrtyZalvitroDeliveryQty"
        Me.titqrtyZalvitroDeliveryQty.Size = New Size(104, 20)
        Me.titqrtyZalvitroDeliveryQty.TabIndex = 274
        Me.titqrtyZalvitroDeliveryQty.Text = ""
        Me.titqrtyZalvitroDeliveryQty.Visible = False
        '
        'txtAtTheLastNZalvitroDelivery
        '
        Me.txtAtTheLastNZalvitroDelivery.BackColor = Color.White
        Me.txtAtTheLastNZalvitroDelivery.BorderStyle = BorderStyle.FixedSingle
        Me.txtAtTheLastNZalvitroDelivery.Font = New Font("", 8.25F)
        Me.txtAtTheLastNZalvitroDelivery.ForeColor = SystemColors.ControlText
        Me.txtAtTheLastNZalvitroDelivery.Location = New Point(192, 616)
        Me.txtAtTheLastNZalvitroDelivery.Name = "txtAtTheLastNZalvitroDelivery"
        Me.txtAtTheLastNZalvitroDelivery.Size = New Size(104, 20)
        Me.txtAtTheLastNZalvitroDelivery.TabIndex = 273
        Me.txtAtTheLastNZalvitroDelivery.Text = ""
        Me.txtAtTheLastNZalvitroDelivery.Visible = False
        '
        'txtZalvitroDeliveryQty
        '
        Me.txtZalvitroDeliveryQty.BackColor = Color.White
        Me.txtZalvitroDeliveryQty.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroDeliveryQty.Font = New Font("", 8.25F)
        Me.txtZalvitroDeliveryQty.ForeColor = SystemColors.ControlText
        Me.txtZalvitroDeliveryQty.Location = New Point(72, 616)
        Me.txtZalvitroDeliveryQty.Name = "txtZalvitroDeliveryQty"
        Me.txtZalvitroDeliveryQty.Size = New Size(104, 20)
        Me.txtZalvitroDeliveryQty.TabIndex = 267
        Me.txtZalvitroDeliveryQty.Text = ""
        Me.txtZalvitroDeliveryQty.Visible = False
        '
        'txtZalvitroAuctionNo
        '
        Me.txtZalvitroAuctionNo.BackColor = Color.White
        Me.txtZalvitroAuctionNo.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroAuctionNo.Font = New Font("", 8.25F)
        Me.txtZalvitroAuctionNo.ForeColor = SystemColors.ControlText
        Me.txtZalvitroAuctionNo.Location = New Point(72, 640)
        Me.txtZalvitroAuctionNo.Name = "txtZalvitroAuctionNo"
        Me.txtZalvitroAuctionNo.Size = New Size(104, 20)
        Me.txtZalvitroAuctionNo.TabIndex = 268
        Me.txtZalvitroAuctionNo.Text = ""
        Me.txtZalvitroAuctionNo.Visible = False
        '
        'txtZalvitroAuctionInd
        '
        Me.txtZalvitroAuctionInd.BackColor = Color.White
        Me.txtZalvitroAuctionInd.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroAuctionInd.Font = New Font("", 8.25F)
        Me.txtZalvitroAuctionInd.ForeColor = SystemColors.ControlText
        Me.txtZalvitroAuctionInd.Location = New Point(72, 664)
        Me.txtZalvitroAuctionInd.Name = "txtZalvitroAuctionInd"
        Me.txtZalvitroAuctionInd.Size = New Size(104, 20)
        Me.txtZalvitroAuctionInd.TabIndex = 269
        Me.txtZalvitroAuctionInd.Text = ""
        Me.txtZalvitroAuctionInd.Visible = False
        '
        'txtZalvitroNSAuctionQty
        '
        Me.txtZalvitroNSAuctionQty.BackColor = Color.White
        Me.txtZalvitroNSAuctionQty.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroNSAuctionQty.Font = New Font("", 8.25F)
        Me.txtZalvitroNSAuctionQty.ForeColor = SystemColors.ControlText
        Me.txtZalvitroNSAuctionQty.Location = New Point(448, 616)
        Me.txtZalvitroNSAuctionQty.Name = "txtZalvitroNSAuctionQty"
        Me.txtZalvitroNSAuctionQty.Size = New Size(104, 20)
        Me.txtZalvitroNSAuctionQty.TabIndex = 270
        Me.txtZalvitroNSAuctionQty.Text = ""
        Me.txtZalvitroNSAuctionQty.Visible = False
        '
        'txtZalvitroNSAuctionPrice
        '
        Me.txtZalvitroNSAuctionPrice.BackColor = Color.White
        Me.txtZalvitroNSAuctionPrice.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroNSAuctionPrice.Font = New Font("", 8.25F)
        Me.txtZalvitroNSAuctionPrice.ForeColor = SystemColors.ControlText
        Me.txtZalvitroNSAuctionPrice.Location = New Point(312, 640)
        Me.txtZalvitroNSAuctionPrice.Name = "txtZalvitroNSAuctionPrice"
        Me.txtZalvitroNSAuctionPrice.Size = New Size(104, 20)
        Me.txtZalvitroNSAuctionPrice.TabIndex = 271
        Me.txtZalvitroNSAuctionPrice.Text = ""
        Me.txtZalvitroNSAuctionPrice.Visible = False
        '
        'txtZalvitroNSAuctionTurnover
        '
        Me.txtZalvitroNSAuctionTurnover.BackColor = Color.White
        Me.txtZalvitroNSAuctionTurnover.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroNSAuctionTurnover.Font = New Font("", 8.25F)
        Me.txtZalvitroNSAuctionTurnover.ForeColor = SystemColors.ControlText
        Me.txtZalvitroNSAuctionTurnover.Location = New Point(312, 616)
        Me.txtZalvitroNSAuctionTurnover.Name = "txtZalvitroNSAuctionTurnover"
        Me.txtZalvitroNSAuctionTurnover.Size = New Size(104, 20)
        Me.txtZalvitroNSAuctionTurnover.TabIndex = 272
        Me.txtZalvitroNSAuctionTurnover.Text = ""
        Me.txtZalvitroNSAuctionTurnover.Visible = False
        '
        'lblZalvitroAuctionPrice
        '
        Me.lblZalvitroAuctionPrice.AutoSize = True
        Me.lblZalvitroAuctionPrice.BackColor = SystemColors.Control
        Me.lblZalvitroAuctionPrice.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroAuctionPrice.Font = New Font("", 8.25F)
        Me.lblZalvitroAuctionPrice.ForeColor = SystemColors.ControlText
        Me.lblZalvitroAuctionPrice.Location = New Point(8, 592)
        Me.lblZalvitroAuctionPrice.Name = "lblZalvitroAuctionPrice"
        Me.lblZalvitroAuctionPrice.Size = New Size(159, 16)
        Me.lblZalvitroAuctionPrice.SkipBackColorOverride = False
        Me.lblZalvitroAuctionPrice.SkipFontOverride = False
        Me.lblZalvitroAuctionPrice.SkipForeColorOverride = False
        Me.lblZalvitroAuctionPrice.TabIndex = 266
        Me.lblZalvitroAuctionPrice.Text = ""
        '
        'txtZalvitroAuctionBuyVol
        '
        Me.txtZalvitroAuctionBuyVol.BackColor = Color.White
        Me.txtZalvitroAuctionBuyVol.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroAuctionBuyVol.Font = New Font("", 8.25F)
        Me.txtZalvitroAuctionBuyVol.ForeColor = SystemColors.ControlText
        Me.txtZalvitroAuctionBuyVol.Location = New Point(136, 409)
        Me.txtZalvitroAuctionBuyVol.Name = "txtZalvitroAuctionBuyVol"
        Me.txtZalvitroAuctionBuyVol.Size = New Size(125, 20)
        Me.txtZalvitroAuctionBuyVol.TabIndex = 265
        Me.txtZalvitroAuctionBuyVol.Text = ""
        '
        'lblZalvitroAuctionBuyVol
        '
        Me.lblZalvitroAuctionBuyVol.AutoSize = True
        Me.lblZalvitroAuctionBuyVol.BackColor = SystemColors.Control
        Me.lblZalvitroAuctionBuyVol.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroAuctionBuyVol.Font = New Font("", 8.25F)
        Me.lblZalvitroAuctionBuyVol.ForeColor = SystemColors.ControlText
        Me.lblZalvitroAuctionBuyVol.Location = New Point(16, 409)
        Me.lblZalvitroAuctionBuyVol.Name = "lblZalvitroAuctionBuyVol"
        Me.lblZalvitroAuctionBuyVol.Size = New Size(51, 16)
        Me.lblZalvitroAuctionBuyVol.SkipBackColorOverride = False
        Me.lblZalvitroAuctionBuyVol.SkipFontOverride = False
        Me.lblZalvitroAuctionBuyVol.SkipForeColorOverride = False
        Me.lblZalvitroAuctionBuyVol.TabIndex = 264
        Me.lblZalvitroAuctionBuyVol.Text = ""
        '
        'chkISIN
        '
        Me.chkISIN.BackColor = SystemColors.Control
        Me.chkISIN.Font = New Font("", 8.25F)
        Me.chkISIN.ForeColor = SystemColors.ControlText
        Me.chkISIN.Location = New Point(456, 592)
        Me.chkISIN.Name = "chkISIN"
        Me.chkISIN.Size = New Size(136, 16)
        Me.chkISIN.SkipBackColorOverride = False
        Me.chkISIN.SkipFontOverride = False
        Me.chkISIN.SkipForeColorOverride = False
        Me.chkISIN.TabIndex = 263
        Me.chkISIN.Text = ""
        Me.chkISIN.Visible = False
        '
        'txtRightRow20
        '
        Me.txtRightRow20.BackColor = Color.White
        Me.txtRightRow20.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow20.Font = New Font("", 8.25F)
        Me.txtRightRow20.ForeColor = SystemColors.ControlText
        Me.txtRightRow20.Location = New Point(456, 431)
        Me.txtRightRow20.Name = "txtRightRow20"
        Me.txtRightRow20.Size = New Size(125, 20)
        Me.txtRightRow20.TabIndex = 262
        Me.txtRightRow20.Text = ""
        '
        'txtRightRow19
        '
        Me.txtRightRow19.BackColor = Color.White
        Me.txtRightRow19.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow19.Font = New Font("", 8.25F)
        Me.txtRightRow19.ForeColor = SystemColors.ControlText
        Me.txtRightRow19.Location = New Point(456, 409)
        Me.txtRightRow19.Name = "txtRightRow19"
        Me.txtRightRow19.Size = New Size(125, 20)
        Me.txtRightRow19.TabIndex = 261
        Me.txtRightRow19.Text = ""
        '
        'lblRightRow20
        '
        Me.lblRightRow20.AutoSize = True
        Me.lblRightRow20.BackColor = SystemColors.Control
        Me.lblRightRow20.FlatStyle = FlatStyle.Flat
        Me.lblRightRow20.Font = New Font("", 8.25F)
        Me.lblRightRow20.ForeColor = SystemColors.ControlText
        Me.lblRightRow20.Location = New Point(336, 431)
        Me.lblRightRow20.Name = "lblRightRow20"
        Me.lblRightRow20.Size = New Size(83, 16)
        Me.lblRightRow20.SkipBackColorOverride = False
        Me.lblRightRow20.SkipFontOverride = False
        Me.lblRightRow20.SkipForeColorOverride = False
        Me.lblRightRow20.TabIndex = 260
        Me.lblRightRow20.Text = ""
        '
        'lblRightRow19
        '
        Me.lblRightRow19.AutoSize = True
        Me.lblRightRow19.BackColor = SystemColors.Control
        Me.lblRightRow19.FlatStyle = FlatStyle.Flat
        Me.lblRightRow19.Font = New Font("", 8.25F)
        Me.lblRightRow19.ForeColor = SystemColors.ControlText
        Me.lblRightRow19.Location = New Point(336, 409)
        Me.lblRightRow19.Name = "lblRightRow19"
        Me.lblRightRow19.Size = New Size(88, 16)
        Me.lblRightRow19.SkipBackColorOverride = False
        Me.lblRightRow19.SkipFontOverride = False
        Me.lblRightRow19.SkipForeColorOverride = False
        Me.lblRightRow19.TabIndex = 259
        Me.lblRightRow19.Text = ""
        '
        'lblRightRow18
        '
        Me.lblRightRow18.AutoSize = True
        Me.lblRightRow18.BackColor = SystemColors.Control
        Me.lblRightRow18.FlatStyle = FlatStyle.Flat
        Me.lblRightRow18.Font = New Font("", 8.25F)
        Me.lblRightRow18.ForeColor = SystemColors.ControlText
        Me.lblRightRow18.Location = New Point(336, 386)
        Me.lblRightRow18.Name = "lblRightRow18"
        Me.lblRightRow18.Size = New Size(104, 16)
        Me.lblRightRow18.SkipBackColorOverride = False
        Me.lblRightRow18.SkipFontOverride = False
        Me.lblRightRow18.SkipForeColorOverride = False
        Me.lblRightRow18.TabIndex = 258
        Me.lblRightRow18.Text = ""
        '
        'lblRightRow17
        '
        Me.lblRightRow17.AutoSize = True
        Me.lblRightRow17.BackColor = SystemColors.Control
        Me.lblRightRow17.FlatStyle = FlatStyle.Flat
        Me.lblRightRow17.Font = New Font("", 8.25F)
        Me.lblRightRow17.ForeColor = SystemColors.ControlText
        Me.lblRightRow17.Location = New Point(336, 364)
        Me.lblRightRow17.Name = "lblRightRow17"
        Me.lblRightRow17.Size = New Size(110, 16)
        Me.lblRightRow17.SkipBackColorOverride = False
        Me.lblRightRow17.SkipFontOverride = False
        Me.lblRightRow17.SkipForeColorOverride = False
        Me.lblRightRow17.TabIndex = 257
        Me.lblRightRow17.Text = ""
        '
        'lblRightRow16
        '
        Me.lblRightRow16.AutoSize = True
        Me.lblRightRow16.BackColor = SystemColors.Control
        Me.lblRightRow16.FlatStyle = FlatStyle.Flat
        Me.lblRightRow16.Font = New Font("", 8.25F)
        Me.lblRightRow16.ForeColor = SystemColors.ControlText
        Me.lblRightRow16.Location = New Point(336, 342)
        Me.lblRightRow16.Name = "lblRightRow16"
        Me.lblRightRow16.Size = New Size(103, 16)
        Me.lblRightRow16.SkipBackColorOverride = False
        Me.lblRightRow16.SkipFontOverride = False
        Me.lblRightRow16.SkipForeColorOverride = False
        Me.lblRightRow16.TabIndex = 256
        Me.lblRightRow16.Text = ""
        '
        'lblRightRow15
        '
        Me.lblRightRow15.AutoSize = True
        Me.lblRightRow15.BackColor = SystemColors.Control
        Me.lblRightRow15.FlatStyle = FlatStyle.Flat
        Me.lblRightRow15.Font = New Font("", 8.25F)
        Me.lblRightRow15.ForeColor = SystemColors.ControlText
        Me.lblRightRow15.Location = New Point(336, 319)
        Me.lblRightRow15.Name = "lblRightRow15"
        Me.lblRightRow15.Size = New Size(112, 16)
        Me.lblRightRow15.SkipBackColorOverride = False
        Me.lblRightRow15.SkipFontOverride = False
        Me.lblRightRow15.SkipForeColorOverride = False
        Me.lblRightRow15.TabIndex = 255
        Me.lblRightRow15.Text = ""
        '
        'lblRightRow14
        '
        Me.lblRightRow14.AutoSize = True
        Me.lblRightRow14.BackColor = SystemColors.Control
        Me.lblRightRow14.FlatStyle = FlatStyle.Flat
        Me.lblRightRow14.Font = New Font("", 8.25F)
        Me.lblRightRow14.ForeColor = SystemColors.ControlText
        Me.lblRightRow14.Location = New Point(336, 297)
        Me.lblRightRow14.Name = "lblRightRow14"
        Me.lblRightRow14.Size = New Size(113, 16)
        Me.lblRightRow14.SkipBackColorOverride = False
        Me.lblRightRow14.SkipFontOverride = False
        Me.lblRightRow14.SkipForeColorOverride = False
        Me.lblRightRow14.TabIndex = 254
        Me.lblRightRow14.Text = ""
        '
        'lblRightRow13
        '
        Me.lblRightRow13.AutoSize = True
        Me.lblRightRow13.BackColor = SystemColors.Control
        Me.lblRightRow13.FlatStyle = FlatStyle.Flat
        Me.lblRightRow13.Font = New Font("", 8.25F)
        Me.lblRightRow13.ForeColor = SystemColors.ControlText
        Me.lblRightRow13.Location = New Point(336, 275)
        Me.lblRightRow13.Name = "lblRightRow13"
        Me.lblRightRow13.Size = New Size(107, 16)
        Me.lblRightRow13.SkipBackColorOverride = False
        Me.lblRightRow13.SkipFontOverride = False
        Me.lblRightRow13.SkipForeColorOverride = False
        Me.lblRightRow13.TabIndex = 253
        Me.lblRightRow13.Text = ""
        '
        'lblRightRow12
        '
        Me.lblRightRow12.AutoSize = True
        Me.lblRightRow12.BackColor = SystemColors.Control
        Me.lblRightRow12.FlatStyle = FlatStyle.Flat
        Me.lblRightRow12.Font = New Font("", 8.25F)
        Me.lblRightRow12.ForeColor = SystemColors.ControlText
        Me.lblRightRow12.Location = New Point(336, 253)
        Me.lblRightRow12.Name = "lblRightRow12"
        Me.lblRightRow12.Size = New Size(108, 16)
        Me.lblRightRow12.SkipBackColorOverride = False
        Me.lblRightRow12.SkipFontOverride = False
        Me.lblRightRow12.SkipForeColorOverride = False
        Me.lblRightRow12.TabIndex = 252
        Me.lblRightRow12.Text = ""
        '
        'lblRightRow11
        '
        Me.lblRightRow11.AutoSize = True
        Me.lblRightRow11.BackColor = SystemColors.Control
        Me.lblRightRow11.FlatStyle = FlatStyle.Flat
        Me.lblRightRow11.Font = New Font("", 8.25F)
        Me.lblRightRow11.ForeColor = SystemColors.ControlText
        Me.lblRightRow11.Location = New Point(336, 230)
        Me.lblRightRow11.Name = "lblRightRow11"
        Me.lblRightRow11.Size = New Size(109, 16)
        Me.lblRightRow11.SkipBackColorOverride = False
        Me.lblRightRow11.SkipFontOverride = False
        Me.lblRightRow11.SkipForeColorOverride = False
        Me.lblRightRow11.TabIndex = 251
        Me.lblRightRow11.Text = ""
        '
        'lblRightRow10
        '
        Me.lblRightRow10.AutoSize = True
        Me.lblRightRow10.BackColor = SystemColors.Control
        Me.lblRightRow10.FlatStyle = FlatStyle.Flat
        Me.lblRightRow10.Font = New Font("", 8.25F)
        Me.lblRightRow10.ForeColor = SystemColors.ControlText
        Me.lblRightRow10.Location = New Point(336, 208)
        Me.lblRightRow10.Name = "lblRightRow10"
        Me.lblRightRow10.Size = New Size(109, 16)
        Me.lblRightRow10.SkipBackColorOverride = False
        Me.lblRightRow10.SkipFontOverride = False
        Me.lblRightRow10.SkipForeColorOverride = False
        Me.lblRightRow10.TabIndex = 250
        Me.lblRightRow10.Text = ""
        '
        'lblRightRow09
        '
        Me.lblRightRow09.AutoSize = True
        Me.lblRightRow09.BackColor = SystemColors.Control
        Me.lblRightRow09.FlatStyle = FlatStyle.Flat
        Me.lblRightRow09.Font = New Font("", 8.25F)
        Me.lblRightRow09.ForeColor = SystemColors.ControlText
        Me.lblRightRow09.Location = New Point(336, 186)
        Me.lblRightRow09.Name = "lblRightRow09"
        Me.lblRightRow09.Size = New Size(111, 16)
        Me.lblRightRow09.SkipBackColorOverride = False
        Me.lblRightRow09.SkipFontOverride = False
        Me.lblRightRow09.SkipForeColorOverride = False
        Me.lblRightRow09.TabIndex = 249
        Me.lblRightRow09.Text = ""
        '
        'lblRightRow08
        '
        Me.lblRightRow08.AutoSize = True
        Me.lblRightRow08.BackColor = SystemColors.Control
        Me.lblRightRow08.FlatStyle = FlatStyle.Flat
        Me.lblRightRow08.Font = New Font("", 8.25F)
        Me.lblRightRow08.ForeColor = SystemColors.ControlText
        Me.lblRightRow08.Location = New Point(336, 163)
        Me.lblRightRow08.Name = "lblRightRow08"
        Me.lblRightRow08.Size = New Size(112, 16)
        Me.lblRightRow08.SkipBackColorOverride = False
        Me.lblRightRow08.SkipFontOverride = False
        Me.lblRightRow08.SkipForeColorOverride = False
        Me.lblRightRow08.TabIndex = 248
        Me.lblRightRow08.Text = ""
        '
        'lblRightRow07
        '
        Me.lblRightRow07.AutoSize = True
        Me.lblRightRow07.BackColor = SystemColors.Control
        Me.lblRightRow07.FlatStyle = FlatStyle.Flat
        Me.lblRightRow07.Font = New Font("", 8.25F)
        Me.lblRightRow07.ForeColor = SystemColors.ControlText
        Me.lblRightRow07.Location = New Point(336, 141)
        Me.lblRightRow07.Name = "lblRightRow07"
        Me.lblRightRow07.Size = New Size(93, 16)
        Me.lblRightRow07.SkipBackColorOverride = False
        Me.lblRightRow07.SkipFontOverride = False
        Me.lblRightRow07.SkipForeColorOverride = False
        Me.lblRightRow07.TabIndex = 247
        Me.lblRightRow07.Text = ""
        '
        'lblRightRow06
        '
        Me.lblRightRow06.AutoSize = True
        Me.lblRightRow06.BackColor = SystemColors.Control
        Me.lblRightRow06.FlatStyle = FlatStyle.Flat
        Me.lblRightRow06.Font = New Font("", 8.25F)
        Me.lblRightRow06.ForeColor = SystemColors.ControlText
        Me.lblRightRow06.Location = New Point(336, 119)
        Me.lblRightRow06.Name = "lblRightRow06"
        Me.lblRightRow06.Size = New Size(103, 16)
        Me.lblRightRow06.SkipBackColorOverride = False
        Me.lblRightRow06.SkipFontOverride = False
        Me.lblRightRow06.SkipForeColorOverride = False
        Me.lblRightRow06.TabIndex = 246
        Me.lblRightRow06.Text = ""
        '
        'lblRightRow05
        '
        Me.lblRightRow05.AutoSize = True
        Me.lblRightRow05.BackColor = SystemColors.Control
        Me.lblRightRow05.FlatStyle = FlatStyle.Flat
        Me.lblRightRow05.Font = New Font("", 8.25F)
        Me.lblRightRow05.ForeColor = SystemColors.ControlText
        Me.lblRightRow05.Location = New Point(336, 97)
        Me.lblRightRow05.Name = "lblRightRow05"
        Me.lblRightRow05.Size = New Size(107, 16)
        Me.lblRightRow05.SkipBackColorOverride = False
        Me.lblRightRow05.SkipFontOverride = False
        Me.lblRightRow05.SkipForeColorOverride = False
        Me.lblRightRow05.TabIndex = 245
        Me.lblRightRow05.Text = ""
        '
        'lblRightRow04
        '
        Me.lblRightRow04.AutoSize = True
        Me.lblRightRow04.BackColor = SystemColors.Control
        Me.lblRightRow04.FlatStyle = FlatStyle.Flat
        Me.lblRightRow04.Font = New Font("", 8.25F)
        Me.lblRightRow04.ForeColor = SystemColors.ControlText
        Me.lblRightRow04.Location = New Point(336, 74)
        Me.lblRightRow04.Name = "lblRightRow04"
        Me.lblRightRow04.Size = New Size(98, 16)
        Me.lblRightRow04.SkipBackColorOverride = False
        Me.lblRightRow04.SkipFontOverride = False
        Me.lblRightRow04.SkipForeColorOverride = False
        Me.lblRightRow04.TabIndex = 244
        Me.lblRightRow04.Text = ""
        '
        'lblRightRow03
        '
        Me.lblRightRow03.AutoSize = True
        Me.lblRightRow03.BackColor = SystemColors.Control
        Me.lblRightRow03.FlatStyle = FlatStyle.Flat
        Me.lblRightRow03.Font = New Font("", 8.25F)
        Me.lblRightRow03.ForeColor = SystemColors.ControlText
        Me.lblRightRow03.Location = New Point(336, 52)
        Me.lblRightRow03.Name = "lblRightRow03"
        Me.lblRightRow03.Size = New Size(101, 16)
        Me.lblRightRow03.SkipBackColorOverride = False
        Me.lblRightRow03.SkipFontOverride = False
        Me.lblRightRow03.SkipForeColorOverride = False
        Me.lblRightRow03.TabIndex = 243
        Me.lblRightRow03.Text = ""
        '
        'lblRightRow02
        '
        Me.lblRightRow02.AutoSize = True
        Me.lblRightRow02.BackColor = SystemColors.Control
        Me.lblRightRow02.FlatStyle = FlatStyle.Flat
        Me.lblRightRow02.Font = New Font("", 8.25F)
        Me.lblRightRow02.ForeColor = SystemColors.ControlText
        Me.lblRightRow02.Location = New Point(336, 30)
        Me.lblRightRow02.Name = "lblRightRow02"
        Me.lblRightRow02.Size = New Size(59, 16)
        Me.lblRightRow02.SkipBackColorOverride = False
        Me.lblRightRow02.SkipFontOverride = False
        Me.lblRightRow02.SkipForeColorOverride = False
        Me.lblRightRow02.TabIndex = 242
        Me.lblRightRow02.Text = ""
        '
        'lblRightRow01
        '
        Me.lblRightRow01.AutoSize = True
        Me.lblRightRow01.BackColor = SystemColors.Control
        Me.lblRightRow01.FlatStyle = FlatStyle.Flat
        Me.lblRightRow01.Font = New Font("", 8.25F)
        Me.lblRightRow01.ForeColor = SystemColors.ControlText
        Me.lblRightRow01.Location = New Point(336, 8)
        Me.lblRightRow01.Name = "lblRightRow01"
        Me.lblRightRow01.Size = New Size(62, 16)
        Me.lblRightRow01.SkipBackColorOverride = False
        Me.lblRightRow01.SkipFontOverride = False
        Me.lblRightRow01.SkipForeColorOverride = False
        Me.lblRightRow01.TabIndex = 241
        Me.lblRightRow01.Text = ""
        '
        'txtRightRow18
        '
        Me.txtRightRow18.BackColor = Color.White
        Me.txtRightRow18.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow18.Font = New Font("", 8.25F)
        Me.txtRightRow18.ForeColor = SystemColors.ControlText
        Me.txtRightRow18.Location = New Point(456, 386)
        Me.txtRightRow18.Name = "txtRightRow18"
        Me.txtRightRow18.Size = New Size(125, 20)
        Me.txtRightRow18.TabIndex = 240
        Me.txtRightRow18.Text = ""
        '
        'txtRightRow17
        '
        Me.txtRightRow17.BackColor = Color.White
        Me.txtRightRow17.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow17.Font = New Font("", 8.25F)
        Me.txtRightRow17.ForeColor = SystemColors.ControlText
        Me.txtRightRow17.Location = New Point(456, 364)
        Me.txtRightRow17.Name = "txtRightRow17"
        Me.txtRightRow17.Size = New Size(125, 20)
        Me.txtRightRow17.TabIndex = 239
        Me.txtRightRow17.Text = ""
        '
        'txtRightRow16
        '
        Me.txtRightRow16.BackColor = Color.White
        Me.txtRightRow16.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow16.Font = New Font("", 8.25F)
        Me.txtRightRow16.ForeColor = SystemColors.ControlText
        Me.txtRightRow16.Location = New Point(456, 342)
        Me.txtRightRow16.Name = "txtRightRow16"
        Me.txtRightRow16.Size = New Size(125, 20)
        Me.txtRightRow16.TabIndex = 238
        Me.txtRightRow16.Text = ""
        '
        'txtRightRow15
        '
        Me.txtRightRow15.BackColor = Color.White
        Me.txtRightRow15.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow15.Font = New Font("", 8.25F)
        Me.txtRightRow15.ForeColor = SystemColors.ControlText
        Me.txtRightRow15.Location = New Point(456, 319)
        Me.txtRightRow15.Name = "txtRightRow15"
        Me.txtRightRow15.Size = New Size(125, 20)
        Me.txtRightRow15.TabIndex = 237
        Me.txtRightRow15.Text = ""
        '
        'txtRightRow14
        '
        Me.txtRightRow14.BackColor = Color.White
        Me.txtRightRow14.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow14.Font = New Font("", 8.25F)
        Me.txtRightRow14.ForeColor = SystemColors.ControlText
        Me.txtRightRow14.Location = New Point(456, 297)
        Me.txtRightRow14.Name = "txtRightRow14"
        Me.txtRightRow14.Size = New Size(125, 20)
        Me.txtRightRow14.TabIndex = 236
        Me.txtRightRow14.Text = ""
        '
        'txtRightRow13
        '
        Me.txtRightRow13.BackColor = Color.White
        Me.txtRightRow13.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow13.Font = New Font("", 8.25F)
        Me.txtRightRow13.ForeColor = SystemColors.ControlText
        Me.txtRightRow13.Location = New Point(456, 275)
        Me.txtRightRow13.Name = "txtRightRow13"
        Me.txtRightRow13.Size = New Size(125, 20)
        Me.txtRightRow13.TabIndex = 235
        Me.txtRightRow13.Text = ""
        '
        'txtRightRow12
        '
        Me.txtRightRow12.BackColor = Color.White
        Me.txtRightRow12.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow12.Font = New Font("", 8.25F)
        Me.txtRightRow12.ForeColor = SystemColors.ControlText
        Me.txtRightRow12.Location = New Point(456, 253)
        Me.txtRightRow12.Name = "txtRightRow12"
        Me.txtRightRow12.Size = New Size(125, 20)
        Me.txtRightRow12.TabIndex = 234
        Me.txtRightRow12.Text = ""
        '
        'txtRightRow11
        '
        Me.txtRightRow11.BackColor = Color.White
        Me.txtRightRow11.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow11.Font = New Font("", 8.25F)
        Me.txtRightRow11.ForeColor = SystemColors.ControlText
        Me.txtRightRow11.Location = New Point(456, 230)
        Me.txtRightRow11.Name = "txtRightRow11"
        Me.txtRightRow11.Size = New Size(125, 20)
        Me.txtRightRow11.TabIndex = 233
        Me.txtRightRow11.Text = ""
        '
        'txtRightRow10
        '
        Me.txtRightRow10.BackColor = Color.White
        Me.txtRightRow10.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow10.Font = New Font("", 8.25F)
        Me.txtRightRow10.ForeColor = SystemColors.ControlText
        Me.txtRightRow10.Location = New Point(456, 208)
        Me.txtRightRow10.Name = "txtRightRow10"
        Me.txtRightRow10.Size = New Size(125, 20)
        Me.txtRightRow10.TabIndex = 232
        Me.txtRightRow10.Text = ""
        '
        'txtRightRow09
        '
        Me.txtRightRow09.BackColor = Color.White
        Me.txtRightRow09.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow09.Font = New Font("", 8.25F)
        Me.txtRightRow09.ForeColor = SystemColors.ControlText
        Me.txtRightRow09.Location = New Point(456, 186)
        Me.txtRightRow09.Name = "txtRightRow09"
        Me.txtRightRow09.Size = New Size(125, 20)
        Me.txtRightRow09.TabIndex = 231
        Me.txtRightRow09.Text = ""
        '
        'txtRightRow08
        '
        Me.txtRightRow08.BackColor = Color.White
        Me.txtRightRow08.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow08.Font = New Font("", 8.25F)
        Me.txtRightRow08.ForeColor = SystemColors.ControlText
        Me.txtRightRow08.Location = New Point(456, 163)
        Me.txtRightRow08.Name = "txtRightRow08"
        Me.txtRightRow08.Size = New Size(125, 20)
        Me.txtRightRow08.TabIndex = 230
        Me.txtRightRow08.Text = ""
        '
        'txtRightRow07
        '
        Me.txtRightRow07.BackColor = Color.White
        Me.txtRightRow07.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow07.Font = New Font("", 8.25F)
        Me.txtRightRow07.ForeColor = SystemColors.ControlText
        Me.txtRightRow07.Location = New Point(456, 141)
        Me.txtRightRow07.Name = "txtRightRow07"
        Me.txtRightRow07.Size = New Size(125, 20)
        Me.txtRightRow07.TabIndex = 229
        Me.txtRightRow07.Text = ""
        '
        'txtRightRow01
        '
        Me.txtRightRow01.BackColor = Color.White
        Me.txtRightRow01.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow01.Font = New Font("", 8.25F)
        Me.txtRightRow01.ForeColor = SystemColors.ControlText
        Me.txtRightRow01.Location = New Point(456, 8)
        Me.txtRightRow01.Name = "txtRightRow01"
        Me.txtRightRow01.Size = New Size(125, 20)
        Me.txtRightRow01.TabIndex = 223
        Me.txtRightRow01.Text = ""
        '
        'txtRightRow02
        '
        Me.txtRightRow02.BackColor = Color.White
        Me.txtRightRow02.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow02.Font = New Font("", 8.25F)
        Me.txtRightRow02.ForeColor = SystemColors.ControlText
        Me.txtRightRow02.Location = New Point(456, 30)
        Me.txtRightRow02.Name = "txtRightRow02"
        Me.txtRightRow02.Size = New Size(125, 20)
        Me.txtRightRow02.TabIndex = 224
        Me.txtRightRow02.Text = ""
        '
        'txtRightRow03
        '
        Me.txtRightRow03.BackColor = Color.White
        Me.txtRightRow03.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow03.Font = New Font("", 8.25F)
        Me.txtRightRow03.ForeColor = SystemColors.ControlText
        Me.txtRightRow03.Location = New Point(456, 52)
        Me.txtRightRow03.Name = "txtRightRow03"
        Me.txtRightRow03.Size = New Size(125, 20)
        Me.txtRightRow03.TabIndex = 225
        Me.txtRightRow03.Text = ""
        '
        'txtRightRow04
        '
        Me.txtRightRow04.BackColor = Color.White
        Me.txtRightRow04.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow04.Font = New Font("", 8.25F)
        Me.txtRightRow04.ForeColor = SystemColors.ControlText
        Me.txtRightRow04.Location = New Point(456, 74)
        Me.txtRightRow04.Name = "txtRightRow04"
        Me.txtRightRow04.Size = New Size(125, 20)
        Me.txtRightRow04.TabIndex = 226
        Me.txtRightRow04.Text = ""
        '
        'txtRightRow05
        '
        Me.txtRightRow05.BackColor = Color.White
        Me.txtRightRow05.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow05.Font = New Font("", 8.25F)
        Me.txtRightRow05.ForeColor = SystemColors.ControlText
        Me.txtRightRow05.Location = New Point(456, 97)
        Me.txtRightRow05.Name = "txtRightRow05"
        Me.txtRightRow05.Size = New Size(125, 20)
        Me.txtRightRow05.TabIndex = 227
        Me.txtRightRow05.Text = ""
        '
        'txtRightRow06
        '
        Me.txtRightRow06.BackColor = Color.White
        Me.txtRightRow06.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow06.Font = New Font("", 8.25F)
        Me.txtRightRow06.ForeColor = SystemColors.ControlText
        Me.txtRightRow06.Location = New Point(456, 119)
        Me.txtRightRow06.Name = "txtRightRow06"
        Me.txtRightRow06.Size = New Size(125, 20)
        Me.txtRightRow06.TabIndex = 228
        Me.txtRightRow06.Text = ""
        '
        'lblZalvitroDeliveryInc
        '
        Me.lblZalvitroDeliveryInc.AutoSize = True
        Me.lblZalvitroDeliveryInc.BackColor = SystemColors.Control
        Me.lblZalvitroDeliveryInc.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroDeliveryInc.Font = New Font("", 8.25F)
        Me.lblZalvitroDeliveryInc.ForeColor = SystemColors.ControlText
        Me.lblZalvitroDeliveryInc.Location = New Point(24, 386)
        Me.lblZalvitroDeliveryInc.Name = "lblZalvitroDeliveryInc"
        Me.lblZalvitroDeliveryInc.Size = New Size(101, 16)
        Me.lblZalvitroDeliveryInc.SkipBackColorOverride = False
        Me.lblZalvitroDeliveryInc.SkipFontOverride = False
        Me.lblZalvitroDeliveryInc.SkipForeColorOverride = False
        Me.lblZalvitroDeliveryInc.TabIndex = 222
        Me.lblZalvitroDeliveryInc.Text = ""
        '
        'txtZalvitroDeliveryInc
        '
        Me.txtZalvitroDeliveryInc.BackColor = Color.White
        Me.txtZalvitroDeliveryInc.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroDeliveryInc.Font = New Font("", 8.25F)
        Me.txtZalvitroDeliveryInc.ForeColor = SystemColors.ControlText
        Me.txtZalvitroDeliveryInc.Location = New Point(136, 386)
        Me.txtZalvitroDeliveryInc.Name = "txtZalvitroDeliveryInc"
        Me.txtZalvitroDeliveryInc.Size = New Size(125, 20)
        Me.txtZalvitroDeliveryInc.TabIndex = 221
        Me.txtZalvitroDeliveryInc.Text = ""
        '
        'txtZalvitroNoLimit
        '
        Me.txtZalvitroNoLimit.BackColor = Color.White
        Me.txtZalvitroNoLimit.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroNoLimit.Font = New Font("", 8.25F)
        Me.txtZalvitroNoLimit.ForeColor = SystemColors.ControlText
        Me.txtZalvitroNoLimit.Location = New Point(136, 364)
        Me.txtZalvitroNoLimit.Name = "txtZalvitroNoLimit"
        Me.txtZalvitroNoLimit.Size = New Size(125, 20)
        Me.txtZalvitroNoLimit.TabIndex = 220
        Me.txtZalvitroNoLimit.Text = ""
        '
        'lblZalvitroNoLimit
        '
        Me.lblZalvitroNoLimit.AutoSize = True
        Me.lblZalvitroNoLimit.BackColor = SystemColors.Control
        Me.lblZalvitroNoLimit.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroNoLimit.Font = New Font("", 8.25F)
        Me.lblZalvitroNoLimit.ForeColor = SystemColors.ControlText
        Me.lblZalvitroNoLimit.Location = New Point(24, 364)
        Me.lblZalvitroNoLimit.Name = "lblZalvitroNoLimit"
        Me.lblZalvitroNoLimit.Size = New Size(109, 16)
        Me.lblZalvitroNoLimit.SkipBackColorOverride = False
        Me.lblZalvitroNoLimit.SkipFontOverride = False
        Me.lblZalvitroNoLimit.SkipForeColorOverride = False
        Me.lblZalvitroNoLimit.TabIndex = 219
        Me.lblZalvitroNoLimit.Text = ""
        '
        'txtZalvitroVaInd
        '
        Me.txtZalvitroVaInd.BackColor = Color.White
        Me.txtZalvitroVaInd.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroVaInd.Font = New Font("", 8.25F)
        Me.txtZalvitroVaInd.ForeColor = SystemColors.ControlText
        Me.txtZalvitroVaInd.Location = New Point(136, 342)
        Me.txtZalvitroVaInd.Name = "txtZalvitroVaInd"
        Me.txtZalvitroVaInd.Size = New Size(125, 20)
        Me.txtZalvitroVaInd.TabIndex = 218
        Me.txtZalvitroVaInd.Text = ""
        '
        'txtZalvitroSt
        '
        Me.txtZalvitroSt.BackColor = Color.White
        Me.txtZalvitroSt.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroSt.Font = New Font("", 8.25F)
        Me.txtZalvitroSt.ForeColor = SystemColors.ControlText
        Me.txtZalvitroSt.Location = New Point(136, 319)
        Me.txtZalvitroSt.Name = "txtZalvitroSt"
        Me.txtZalvitroSt.Size = New Size(125, 20)
        Me.txtZalvitroSt.TabIndex = 217
        Me.txtZalvitroSt.Text = ""
        '
        'txtBestMOmentumInd
        '
        Me.txtBestMOmentumInd.BackColor = Color.White
        Me.txtBestMOmentumInd.BorderStyle = BorderStyle.FixedSingle
        Me.txtBestMOmentumInd.Font = New Font("", 8.25F)
        Me.txtBestMOmentumInd.ForeColor = SystemColors.ControlText
        Me.txtBestMOmentumInd.Location = New Point(136, 297)
        Me.txtBestMOmentumInd.Name = "txtBestMOmentumInd"
        Me.txtBestMOmentumInd.Size = New Size(125, 20)
        Me.txtBestMOmentumInd.TabIndex = 216
        Me.txtBestMOmentumInd.Text = ""
        '
        'txtBesPrevOPenSW2Ind
        '
        Me.txtBesPrevOPenSW2Ind.BackColor = Color.White
        Me.txtBesPrevOPenSW2Ind.BorderStyle = BorderStyle.FixedSingle
        Me.txtBesPrevOPenSW2Ind.Font = New Font("", 8.25F)
        Me.txtBesPrevOPenSW2Ind.ForeColor = SystemColors.ControlText
        Me.txtBesPrevOPenSW2Ind.Location = New Point(136, 275)
        Me.txtBesPrevOPenSW2Ind.Name = "txtBesPrevOPenSW2Ind"
        Me.txtBesPrevOPenSW2Ind.Size = New Size(125, 20)
        Me.txtBesPrevOPenSW2Ind.TabIndex = 215
        Me.txtBesPrevOPenSW2Ind.Text = ""
        '
        'lblZalvitroVaInd
        '
        Me.lblZalvitroVaInd.AutoSize = True
        Me.lblZalvitroVaInd.BackColor = SystemColors.Control
        Me.lblZalvitroVaInd.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroVaInd.Font = New Font("", 8.25F)
        Me.lblZalvitroVaInd.ForeColor = SystemColors.ControlText
        Me.lblZalvitroVaInd.Location = New Point(16, 342)
        Me.lblZalvitroVaInd.Name = "lblZalvitroVaInd"
        Me.lblZalvitroVaInd.Size = New Size(75, 16)
        Me.lblZalvitroVaInd.SkipBackColorOverride = False
        Me.lblZalvitroVaInd.SkipFontOverride = False
        Me.lblZalvitroVaInd.SkipForeColorOverride = False
        Me.lblZalvitroVaInd.TabIndex = 214
        Me.lblZalvitroVaInd.Text = ""
        '
        'lblZalvitroSt
        '
        Me.lblZalvitroSt.AutoSize = True
        Me.lblZalvitroSt.BackColor = SystemColors.Control
        Me.lblZalvitroSt.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroSt.Font = New Font("", 8.25F)
        Me.lblZalvitroSt.ForeColor = SystemColors.ControlText
        Me.lblZalvitroSt.Location = New Point(16, 319)
        Me.lblZalvitroSt.Name = "lblZalvitroSt"
        Me.lblZalvitroSt.Size = New Size(65, 16)
        Me.lblZalvitroSt.SkipBackColorOverride = False
        Me.lblZalvitroSt.SkipFontOverride = False
        Me.lblZalvitroSt.SkipForeColorOverride = False
        Me.lblZalvitroSt.TabIndex = 213
        Me.lblZalvitroSt.Text = ""
        '
        'lblBestMOmentumInd
        '
        Me.lblBestMOmentumInd.AutoSize = True
        Me.lblBestMOmentumInd.BackColor = SystemColors.Control
        Me.lblBestMOmentumInd.FlatStyle = FlatStyle.Flat
        Me.lblBestMOmentumInd.Font = New Font("", 8.25F)
        Me.lblBestMOmentumInd.ForeColor = SystemColors.ControlText
        Me.lblBestMOmentumInd.Location = New Point(16, 297)
        Me.lblBestMOmentumInd.Name = "lblBestMOmentumInd"
        Me.lblBestMOmentumInd.Size = New Size(95, 16)
        Me.lblBestMOmentumInd.SkipBackColorOverride = False
        Me.lblBestMOmentumInd.SkipFontOverride = False
        Me.lblBestMOmentumInd.SkipForeColorOverride = False
        Me.lblBestMOmentumInd.TabIndex = 212
        Me.lblBestMOmentumInd.Text = ""
        '
        'lblBesPrevOPenSW2Ind
        '
        Me.lblBesPrevOPenSW2Ind.AutoSize = True
        Me.lblBesPrevOPenSW2Ind.BackColor = SystemColors.Control
        Me.lblBesPrevOPenSW2Ind.FlatStyle = FlatStyle.Flat
        Me.lblBesPrevOPenSW2Ind.Font = New Font("", 8.25F)
        Me.lblBesPrevOPenSW2Ind.ForeColor = SystemColors.ControlText
        Me.lblBesPrevOPenSW2Ind.Location = New Point(16, 275)
        Me.lblBesPrevOPenSW2Ind.Name = "lblBesPrevOPenSW2Ind"
        Me.lblBesPrevOPenSW2Ind.Size = New Size(84, 16)
        Me.lblBesPrevOPenSW2Ind.SkipBackColorOverride = False
        Me.lblBesPrevOPenSW2Ind.SkipFontOverride = False
        Me.lblBesPrevOPenSW2Ind.SkipForeColorOverride = False
        Me.lblBesPrevOPenSW2Ind.TabIndex = 211
        Me.lblBesPrevOPenSW2Ind.Text = ""
        '
        'txtZalvitroToTAuctionPrice
        '
        Me.txtZalvitroToTAuctionPrice.BackColor = Color.White
        Me.txtZalvitroToTAuctionPrice.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroToTAuctionPrice.Font = New Font("", 8.25F)
        Me.txtZalvitroToTAuctionPrice.ForeColor = SystemColors.ControlText
        Me.txtZalvitroToTAuctionPrice.Location = New Point(136, 253)
        Me.txtZalvitroToTAuctionPrice.Name = "txtZalvitroToTAuctionPrice"
        Me.txtZalvitroToTAuctionPrice.Size = New Size(125, 20)
        Me.txtZalvitroToTAuctionPrice.TabIndex = 210
        Me.txtZalvitroToTAuctionPrice.Text = ""
        '
        'txtZalvitroOptimalAuctionPrice
        '
        Me.txtZalvitroOptimalAuctionPrice.BackColor = Color.White
        Me.txtZalvitroOptimalAuctionPrice.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroOptimalAuctionPrice.Font = New Font("", 8.25F)
        Me.txtZalvitroOptimalAuctionPrice.ForeColor = SystemColors.ControlText
        Me.txtZalvitroOptimalAuctionPrice.Location = New Point(136, 230)
        Me.txtZalvitroOptimalAuctionPrice.Name = "txtZalvitroOptimalAuctionPrice"
        Me.txtZalvitroOptimalAuctionPrice.Size = New Size(125, 20)
        Me.txtZalvitroOptimalAuctionPrice.TabIndex = 209
        Me.txtZalvitroOptimalAuctionPrice.Text = ""
        '
        'txtTrueHighLow
        '
        Me.txtTrueHighLow.BackColor = Color.White
        Me.txtTrueHighLow.BorderStyle = BorderStyle.FixedSingle
        Me.txtTrueHighLow.Font = New Font("", 8.25F)
        Me.txtTrueHighLow.ForeColor = SystemColors.ControlText
        Me.txtTrueHighLow.Location = New Point(136, 208)
        Me.txtTrueHighLow.Name = "txtTrueHighLow"
        Me.txtTrueHighLow.Size = New Size(125, 20)
        Me.txtTrueHighLow.TabIndex = 208
        Me.txtTrueHighLow.Text = ""
        '
        'lblZalvitroToTAuctionPrice
        '
        Me.lblZalvitroToTAuctionPrice.AutoSize = True
        Me.lblZalvitroToTAuctionPrice.BackColor = SystemColors.Control
        Me.lblZalvitroToTAuctionPrice.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroToTAuctionPrice.Font = New Font("", 8.25F)
        Me.lblZalvitroToTAuctionPrice.ForeColor = SystemColors.ControlText
        Me.lblZalvitroToTAuctionPrice.Location = New Point(16, 253)
        Me.lblZalvitroToTAuctionPrice.Name = "lblZalvitroToTAuctionPrice"
        Me.lblZalvitroToTAuctionPrice.Size = New Size(54, 16)
        Me.lblZalvitroToTAuctionPrice.SkipBackColorOverride = False
        Me.lblZalvitroToTAuctionPrice.SkipFontOverride = False
        Me.lblZalvitroToTAuctionPrice.SkipForeColorOverride = False
        Me.lblZalvitroToTAuctionPrice.TabIndex = 207
        Me.lblZalvitroToTAuctionPrice.Text = ""
        '
        'lblZalvitroOptimalAuctionPrice
        '
        Me.lblZalvitroOptimalAuctionPrice.AutoSize = True
        Me.lblZalvitroOptimalAuctionPrice.BackColor = SystemColors.Control
        Me.lblZalvitroOptimalAuctionPrice.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroOptimalAuctionPrice.Font = New Font("", 8.25F)
        Me.lblZalvitroOptimalAuctionPrice.ForeColor = SystemColors.ControlText
        Me.lblZalvitroOptimalAuctionPrice.Location = New Point(16, 230)
        Me.lblZalvitroOptimalAuctionPrice.Name = "lblZalvitroOptimalAuctionPrice"
        Me.lblZalvitroOptimalAuctionPrice.Size = New Size(66, 16)
        Me.lblZalvitroOptimalAuctionPrice.SkipBackColorOverride = False
        Me.lblZalvitroOptimalAuctionPrice.SkipFontOverride = False
        Me.lblZalvitroOptimalAuctionPrice.SkipForeColorOverride = False
        Me.lblZalvitroOptimalAuctionPrice.TabIndex = 206
        Me.lblZalvitroOptimalAuctionPrice.Text = ""
        '
        'lblTrueHighLow
        '
        Me.lblTrueHighLow.AutoSize = True
        Me.lblTrueHighLow.BackColor = SystemColors.Control
        Me.lblTrueHighLow.FlatStyle = FlatStyle.Flat
        Me.lblTrueHighLow.Font = New Font("", 8.25F)
        Me.lblTrueHighLow.ForeColor = SystemColors.ControlText
        Me.lblTrueHighLow.Location = New Point(16, 208)
        Me.lblTrueHighLow.Name = "lblTrueHighLow"
        Me.lblTrueHighLow.Size = New Size(103, 16)
        Me.lblTrueHighLow.SkipBackColorOverride = False
        Me.lblTrueHighLow.SkipFontOverride = False
        Me.lblTrueHighLow.SkipForeColorOverride = False
        Me.lblTrueHighLow.TabIndex = 205
        Me.lblTrueHighLow.Text = ""
        '
        'txtNeutralStock
        '
        Me.txtNeutralStock.BackColor = Color.White
        Me.txtNeutralStock.BorderStyle = BorderStyle.FixedSingle
        Me.txtNeutralStock.Font = New Font("", 8.25F)
        Me.txtNeutralStock.ForeColor = SystemColors.ControlText
        Me.txtNeutralStock.Location = New Point(136, 186)
        Me.txtNeutralStock.Name = "txtNeutralStock"
        Me.txtNeutralStock.Size = New Size(125, 20)
        Me.txtNeutralStock.TabIndex = 204
        Me.txtNeutralStock.Text = ""
        '
        'lblNeutralStock
        '
        Me.lblNeutralStock.AutoSize = True
        Me.lblNeutralStock.BackColor = SystemColors.Control
        Me.lblNeutralStock.FlatStyle = FlatStyle.Flat
        Me.lblNeutralStock.Font = New Font("", 8.25F)
        Me.lblNeutralStock.ForeColor = SystemColors.ControlText
        Me.lblNeutralStock.Location = New Point(16, 186)
        Me.lblNeutralStock.Name = "lblNeutralStock"
        Me.lblNeutralStock.Size = New Size(114, 16)
        Me.lblNeutralStock.SkipBackColorOverride = False
        Me.lblNeutralStock.SkipFontOverride = False
        Me.lblNeutralStock.SkipForeColorOverride = False
        Me.lblNeutralStock.TabIndex = 203
        Me.lblNeutralStock.Text = ""
        '
        'txtDayHighVwap
        '
        Me.txtDayHighVwap.BackColor = Color.White
        Me.txtDayHighVwap.BorderStyle = BorderStyle.FixedSingle
        Me.txtDayHighVwap.Font = New Font("", 8.25F)
        Me.txtDayHighVwap.ForeColor = SystemColors.ControlText
        Me.txtDayHighVwap.Location = New Point(136, 163)
        Me.txtDayHighVwap.Name = "txtDayHighVwap"
        Me.txtDayHighVwap.Size = New Size(125, 20)
        Me.txtDayHighVwap.TabIndex = 202
        Me.txtDayHighVwap.Text = ""
        '
        'lblDayHighVwap
        '
        Me.lblDayHighVwap.AutoSize = True
        Me.lblDayHighVwap.BackColor = SystemColors.Control
        Me.lblDayHighVwap.FlatStyle = FlatStyle.Flat
        Me.lblDayHighVwap.Font = New Font("", 8.25F)
        Me.lblDayHighVwap.ForeColor = SystemColors.ControlText
        Me.lblDayHighVwap.Location = New Point(16, 163)
        Me.lblDayHighVwap.Name = "lblDayHighVwap"
        Me.lblDayHighVwap.Size = New Size(97, 16)
        Me.lblDayHighVwap.SkipBackColorOverride = False
        Me.lblDayHighVwap.SkipFontOverride = False
        Me.lblDayHighVwap.SkipForeColorOverride = False
        Me.lblDayHighVwap.TabIndex = 201
        Me.lblDayHighVwap.Text = ""
        '
        'txtPreOpFutureExpiryDate
        '
        Me.txtPreOpFutureExpiryDate.BackColor = Color.White
        Me.txtPreOpFutureExpiryDate.BorderStyle = BorderStyle.FixedSingle
        Me.txtPreOpFutureExpiryDate.Font = New Font("", 8.25F)
        Me.txtPreOpFutureExpiryDate.ForeColor = SystemColors.ControlText
        Me.txtPreOpFutureExpiryDate.Location = New Point(136, 141)
        Me.txtPreOpFutureExpiryDate.Name = "txtPreOpFutureExpiryDate"
        Me.txtPreOpFutureExpiryDate.Size = New Size(125, 20)
        Me.txtPreOpFutureExpiryDate.TabIndex = 200
        Me.txtPreOpFutureExpiryDate.Text = ""
        '
        'lblPreOpFutureExpiryDate
        '
        Me.lblPreOpFutureExpiryDate.AutoSize = True
        Me.lblPreOpFutureExpiryDate.BackColor = SystemColors.Control
        Me.lblPreOpFutureExpiryDate.FlatStyle = FlatStyle.Flat
        Me.lblPreOpFutureExpiryDate.Font = New Font("", 8.25F)
        Me.lblPreOpFutureExpiryDate.ForeColor = SystemColors.ControlText
        Me.lblPreOpFutureExpiryDate.Location = New Point(16, 141)
        Me.lblPreOpFutureExpiryDate.Name = "lblPreOpFutureExpiryDate"
        Me.lblPreOpFutureExpiryDate.Size = New Size(78, 16)
        Me.lblPreOpFutureExpiryDate.SkipBackColorOverride = False
        Me.lblPreOpFutureExpiryDate.SkipFontOverride = False
        Me.lblPreOpFutureExpiryDate.SkipForeColorOverride = False
        Me.lblPreOpFutureExpiryDate.TabIndex = 199
        Me.lblPreOpFutureExpiryDate.Text = ""
        '
        'txtSellPrice
        '
        Me.txtSellPrice.BackColor = Color.White
        Me.txtSellPrice.BorderStyle = BorderStyle.FixedSingle
        Me.txtSellPrice.Font = New Font("", 8.25F)
        Me.txtSellPrice.ForeColor = SystemColors.ControlText
        Me.txtSellPrice.Location = New Point(136, 8)
        Me.txtSellPrice.Name = "txtSellPrice"
        Me.txtSellPrice.Size = New Size(125, 20)
        Me.txtSellPrice.TabIndex = 193
        Me.txtSellPrice.Text = ""
        '
        'txtBuyPrice
        '
        Me.txtBuyPrice.BackColor = Color.White
        Me.txtBuyPrice.BorderStyle = BorderStyle.FixedSingle
        Me.txtBuyPrice.Font = New Font("", 8.25F)
        Me.txtBuyPrice.ForeColor = SystemColors.ControlText
        Me.txtBuyPrice.Location = New Point(136, 30)
        Me.txtBuyPrice.Name = "txtBuyPrice"
        Me.txtBuyPrice.Size = New Size(125, 20)
        Me.txtBuyPrice.TabIndex = 194
        Me.txtBuyPrice.Text = ""
        '
        'txtReportingLow
        '
        Me.txtReportingLow.BackColor = Color.White
        Me.txtReportingLow.BorderStyle = BorderStyle.FixedSingle
        Me.txtReportingLow.Font = New Font("", 8.25F)
        Me.txtReportingLow.ForeColor = SystemColors.ControlText
        Me.txtReportingLow.Location = New Point(136, 52)
        Me.txtReportingLow.Name = "txtReportingLow"
        Me.txtReportingLow.Size = New Size(125, 20)
        Me.txtReportingLow.TabIndex = 195
        Me.txtReportingLow.Text = ""
        '
        'lblReportingHigh
        '
        Me.lblReportingHigh.BackColor = Color.White
        Me.lblReportingHigh.BorderStyle = BorderStyle.FixedSingle
        Me.lblReportingHigh.Font = New Font("", 8.25F)
        Me.lblReportingHigh.ForeColor = SystemColors.ControlText
        Me.lblReportingHigh.Location = New Point(136, 74)
        Me.lblReportingHigh.Name = "lblReportingHigh"
        Me.lblReportingHigh.Size = New Size(125, 20)
        Me.lblReportingHigh.TabIndex = 196
        Me.lblReportingHigh.Text = ""
        '
        'txtBroadStd
        '
        Me.txtBroadStd.BackColor = Color.White
        Me.txtBroadStd.BorderStyle = BorderStyle.FixedSingle
        Me.txtBroadStd.Font = New Font("", 8.25F)
        Me.txtBroadStd.ForeColor = SystemColors.ControlText
        Me.txtBroadStd.Location = New Point(136, 97)
        Me.txtBroadStd.Name = "txtBroadStd"
        Me.txtBroadStd.Size = New Size(125, 20)
        Me.txtBroadStd.TabIndex = 197
        Me.txtBroadStd.Text = ""
        '
        'txtPreOpFuture
        '
        Me.txtPreOpFuture.BackColor = Color.White
        Me.txtPreOpFuture.BorderStyle = BorderStyle.FixedSingle
        Me.txtPreOpFuture.Font = New Font("", 8.25F)
        Me.txtPreOpFuture.ForeColor = SystemColors.ControlText
        Me.txtPreOpFuture.Location = New Point(136, 119)
        Me.txtPreOpFuture.Name = "txtPreOpFuture"
        Me.txtPreOpFuture.Size = New Size(125, 20)
        Me.txtPreOpFuture.TabIndex = 198
        Me.txtPreOpFuture.Text = ""
        '
        'lblSellPrice
        '
        Me.lblSellPrice.AutoSize = True
        Me.lblSellPrice.BackColor = SystemColors.Control
        Me.lblSellPrice.FlatStyle = FlatStyle.Flat
        Me.lblSellPrice.Font = New Font("", 8.25F)
        Me.lblSellPrice.ForeColor = SystemColors.ControlText
        Me.lblSellPrice.Location = New Point(16, 8)
        Me.lblSellPrice.Name = "lblSellPrice"
        Me.lblSellPrice.Size = New Size(43, 16)
        Me.lblSellPrice.SkipBackColorOverride = False
        Me.lblSellPrice.SkipFontOverride = False
        Me.lblSellPrice.SkipForeColorOverride = False
        Me.lblSellPrice.TabIndex = 145
        Me.lblSellPrice.Text = ""
        '
        'lblBuyPrice
        '
        Me.lblBuyPrice.AutoSize = True
        Me.lblBuyPrice.BackColor = SystemColors.Control
        Me.lblBuyPrice.FlatStyle = FlatStyle.Flat
        Me.lblBuyPrice.Font = New Font("", 8.25F)
        Me.lblBuyPrice.ForeColor = SystemColors.ControlText
        Me.lblBuyPrice.Location = New Point(16, 30)
        Me.lblBuyPrice.Name = "lblBuyPrice"
        Me.lblBuyPrice.Size = New Size(95, 16)
        Me.lblBuyPrice.SkipBackColorOverride = False
        Me.lblBuyPrice.SkipFontOverride = False
        Me.lblBuyPrice.SkipForeColorOverride = False
        Me.lblBuyPrice.TabIndex = 146
        Me.lblBuyPrice.Text = ""
        '
        'lblReportingLow
        '
        Me.lblReportingLow.AutoSize = True
        Me.lblReportingLow.BackColor = SystemColors.Control
        Me.lblReportingLow.FlatStyle = FlatStyle.Flat
        Me.lblReportingLow.Font = New Font("", 8.25F)
        Me.lblReportingLow.ForeColor = SystemColors.ControlText
        Me.lblReportingLow.Location = New Point(16, 52)
        Me.lblReportingLow.Name = "lblReportingLow"
        Me.lblReportingLow.Size = New Size(49, 16)
        Me.lblReportingLow.SkipBackColorOverride = False
        Me.lblReportingLow.SkipFontOverride = False
        Me.lblReportingLow.SkipForeColorOverride = False
        Me.lblReportingLow.TabIndex = 147
        Me.lblReportingLow.Text = ""
        '
        'lblReportingHighCaption
        '
        Me.lblReportingHighCaption.AutoSize = True
        Me.lblReportingHighCaption.BackColor = SystemColors.Control
        Me.lblReportingHighCaption.FlatStyle = FlatStyle.Flat
        Me.lblReportingHighCaption.Font = New Font("", 8.25F)
        Me.lblReportingHighCaption.ForeColor = SystemColors.ControlText
        Me.lblReportingHighCaption.Location = New Point(16, 74)
        Me.lblReportingHighCaption.Name = "lblReportingHighCaption"
        Me.lblReportingHighCaption.Size = New Size(67, 16)
        Me.lblReportingHighCaption.SkipBackColorOverride = False
        Me.lblReportingHighCaption.SkipFontOverride = False
        Me.lblReportingHighCaption.SkipForeColorOverride = False
        Me.lblReportingHighCaption.TabIndex = 149
        Me.lblReportingHighCaption.Text = ""
        '
        'lblBroadStd
        '
        Me.lblBroadStd.AutoSize = True
        Me.lblBroadStd.BackColor = SystemColors.Control
        Me.lblBroadStd.FlatStyle = FlatStyle.Flat
        Me.lblBroadStd.Font = New Font("", 8.25F)
        Me.lblBroadStd.ForeColor = SystemColors.ControlText
        Me.lblBroadStd.Location = New Point(16, 97)
        Me.lblBroadStd.Name = "lblBroadStd"
        Me.lblBroadStd.Size = New Size(66, 16)
        Me.lblBroadStd.SkipBackColorOverride = False
        Me.lblBroadStd.SkipFontOverride = False
        Me.lblBroadStd.SkipForeColorOverride = False
        Me.lblBroadStd.TabIndex = 150
        Me.lblBroadStd.Text = ""
        '
        'lblPreOpFuture
        '
        Me.lblPreOpFuture.AutoSize = True
        Me.lblPreOpFuture.BackColor = SystemColors.Control
        Me.lblPreOpFuture.FlatStyle = FlatStyle.Flat
        Me.lblPreOpFuture.Font = New Font("", 8.25F)
        Me.lblPreOpFuture.ForeColor = SystemColors.ControlText
        Me.lblPreOpFuture.Location = New Point(16, 119)
        Me.lblPreOpFuture.Name = "lblPreOpFuture"
        Me.lblPreOpFuture.Size = New Size(69, 16)
        Me.lblPreOpFuture.SkipBackColorOverride = False
        Me.lblPreOpFuture.SkipFontOverride = False
        Me.lblPreOpFuture.SkipForeColorOverride = False
        Me.lblPreOpFuture.TabIndex = 151
        Me.lblPreOpFuture.Text = ""
        '
        'lblZalvitroAuctionSellVol
        '
        Me.lblZalvitroAuctionSellVol.AutoSize = True
        Me.lblZalvitroAuctionSellVol.BackColor = SystemColors.Control
        Me.lblZalvitroAuctionSellVol.FlatStyle = FlatStyle.Flat
        Me.lblZalvitroAuctionSellVol.Font = New Font("", 8.25F)
        Me.lblZalvitroAuctionSellVol.ForeColor = SystemColors.ControlText
        Me.lblZalvitroAuctionSellVol.Location = New Point(16, 431)
        Me.lblZalvitroAuctionSellVol.Name = "lblZalvitroAuctionSellVol"
        Me.lblZalvitroAuctionSellVol.Size = New Size(58, 16)
        Me.lblZalvitroAuctionSellVol.SkipBackColorOverride = False
        Me.lblZalvitroAuctionSellVol.SkipFontOverride = False
        Me.lblZalvitroAuctionSellVol.SkipForeColorOverride = False
        Me.lblZalvitroAuctionSellVol.TabIndex = 222
        Me.lblZalvitroAuctionSellVol.Text = ""
        '
        'txtBesAuctionNumber
        '
        Me.txtBesAuctionNumber.BackColor = Color.White
        Me.txtBesAuctionNumber.BorderStyle = BorderStyle.FixedSingle
        Me.txtBesAuctionNumber.Font = New Font("", 8.25F)
        Me.txtBesAuctionNumber.ForeColor = SystemColors.ControlText
        Me.txtBesAuctionNumber.Location = New Point(136, 453)
        Me.txtBesAuctionNumber.Name = "txtBesAuctionNumber"
        Me.txtBesAuctionNumber.Size = New Size(125, 20)
        Me.txtBesAuctionNumber.TabIndex = 265
        Me.txtBesAuctionNumber.Text = ""
        '
        'txtZalvitroAuctionSellVol
        '
        Me.txtZalvitroAuctionSellVol.BackColor = Color.White
        Me.txtZalvitroAuctionSellVol.BorderStyle = BorderStyle.FixedSingle
        Me.txtZalvitroAuctionSellVol.Font = New Font("", 8.25F)
        Me.txtZalvitroAuctionSellVol.ForeColor = SystemColors.ControlText
        Me.txtZalvitroAuctionSellVol.Location = New Point(136, 431)
        Me.txtZalvitroAuctionSellVol.Name = "txtZalvitroAuctionSellVol"
        Me.txtZalvitroAuctionSellVol.Size = New Size(125, 20)
        Me.txtZalvitroAuctionSellVol.TabIndex = 221
        Me.txtZalvitroAuctionSellVol.Text = ""
        '
        'lblBesAuctionNumber
        '
        Me.lblBesAuctionNumber.AutoSize = True
        Me.lblBesAuctionNumber.BackColor = SystemColors.Control
        Me.lblBesAuctionNumber.FlatStyle = FlatStyle.Flat
        Me.lblBesAuctionNumber.Font = New Font("", 8.25F)
        Me.lblBesAuctionNumber.ForeColor = SystemColors.ControlText
        Me.lblBesAuctionNumber.Location = New Point(16, 453)
        Me.lblBesAuctionNumber.Name = "lblBesAuctionNumber"
        Me.lblBesAuctionNumber.Size = New Size(69, 16)
        Me.lblBesAuctionNumber.SkipBackColorOverride = False
        Me.lblBesAuctionNumber.SkipFontOverride = False
        Me.lblBesAuctionNumber.SkipForeColorOverride = False
        Me.lblBesAuctionNumber.TabIndex = 264
        Me.lblBesAuctionNumber.Text = ""
        '
        'txtRightRow22
        '
        Me.txtRightRow22.BackColor = Color.White
        Me.txtRightRow22.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow22.Font = New Font("", 8.25F)
        Me.txtRightRow22.ForeColor = SystemColors.ControlText
        Me.txtRightRow22.Location = New Point(456, 475)
        Me.txtRightRow22.Name = "txtRightRow22"
        Me.txtRightRow22.Size = New Size(125, 20)
        Me.txtRightRow22.TabIndex = 262
        Me.txtRightRow22.Text = ""
        '
        'txtRightRow21
        '
        Me.txtRightRow21.BackColor = Color.White
        Me.txtRightRow21.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow21.Font = New Font("", 8.25F)
        Me.txtRightRow21.ForeColor = SystemColors.ControlText
        Me.txtRightRow21.Location = New Point(456, 453)
        Me.txtRightRow21.Name = "txtRightRow21"
        Me.txtRightRow21.Size = New Size(125, 20)
        Me.txtRightRow21.TabIndex = 261
        Me.txtRightRow21.Text = ""
        '
        'lblRightRow21
        '
        Me.lblRightRow21.AutoSize = True
        Me.lblRightRow21.BackColor = SystemColors.Control
        Me.lblRightRow21.FlatStyle = FlatStyle.Flat
        Me.lblRightRow21.Font = New Font("", 8.25F)
        Me.lblRightRow21.ForeColor = SystemColors.ControlText
        Me.lblRightRow21.Location = New Point(336, 453)
        Me.lblRightRow21.Name = "lblRightRow21"
        Me.lblRightRow21.Size = New Size(83, 16)
        Me.lblRightRow21.SkipBackColorOverride = False
        Me.lblRightRow21.SkipFontOverride = False
        Me.lblRightRow21.SkipForeColorOverride = False
        Me.lblRightRow21.TabIndex = 259
        Me.lblRightRow21.Text = ""
        '
        'lblRightRow22
        '
        Me.lblRightRow22.AutoSize = True
        Me.lblRightRow22.BackColor = SystemColors.Control
        Me.lblRightRow22.FlatStyle = FlatStyle.Flat
        Me.lblRightRow22.Font = New Font("", 8.25F)
        Me.lblRightRow22.ForeColor = SystemColors.ControlText
        Me.lblRightRow22.Location = New Point(336, 475)
        Me.lblRightRow22.Name = "lblRightRow22"
        Me.lblRightRow22.Size = New Size(90, 16)
        Me.lblRightRow22.SkipBackColorOverride = False
        Me.lblRightRow22.SkipFontOverride = False
        Me.lblRightRow22.SkipForeColorOverride = False
        Me.lblRightRow22.TabIndex = 260
        Me.lblRightRow22.Text = ""
        '
        'txtRightRow23
        '
        Me.txtRightRow23.BackColor = Color.White
        Me.txtRightRow23.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow23.Font = New Font("", 8.25F)
        Me.txtRightRow23.ForeColor = SystemColors.ControlText
        Me.txtRightRow23.Location = New Point(456, 498)
        Me.txtRightRow23.Name = "txtRightRow23"
        Me.txtRightRow23.Size = New Size(125, 20)
        Me.txtRightRow23.TabIndex = 261
        Me.txtRightRow23.Text = ""
        '
        'lblRightRow23
        '
        Me.lblRightRow23.AutoSize = True
        Me.lblRightRow23.BackColor = SystemColors.Control
        Me.lblRightRow23.FlatStyle = FlatStyle.Flat
        Me.lblRightRow23.Font = New Font("", 8.25F)
        Me.lblRightRow23.ForeColor = SystemColors.ControlText
        Me.lblRightRow23.Location = New Point(336, 498)
        Me.lblRightRow23.Name = "lblRightRow23"
        Me.lblRightRow23.Size = New Size(101, 16)
        Me.lblRightRow23.SkipBackColorOverride = False
        Me.lblRightRow23.SkipFontOverride = False
        Me.lblRightRow23.SkipForeColorOverride = False
        Me.lblRightRow23.TabIndex = 259
        Me.lblRightRow23.Text = ""
        Me.lblRightRow23.TextAlign = ContentAlignment.MiddleLeft
        '
        'lblRightRow24
        '
        Me.lblRightRow24.AutoSize = True
        Me.lblRightRow24.BackColor = SystemColors.Control
        Me.lblRightRow24.FlatStyle = FlatStyle.Flat
        Me.lblRightRow24.Font = New Font("", 8.25F)
        Me.lblRightRow24.ForeColor = SystemColors.ControlText
        Me.lblRightRow24.Location = New Point(336, 520)
        Me.lblRightRow24.Name = "lblRightRow24"
        Me.lblRightRow24.Size = New Size(112, 16)
        Me.lblRightRow24.SkipBackColorOverride = False
        Me.lblRightRow24.SkipFontOverride = False
        Me.lblRightRow24.SkipForeColorOverride = False
        Me.lblRightRow24.TabIndex = 260
        Me.lblRightRow24.Text = ""
        Me.lblRightRow24.TextAlign = ContentAlignment.MiddleLeft
        '
        'txtRightRow24
        '
        Me.txtRightRow24.BackColor = Color.White
        Me.txtRightRow24.BorderStyle = BorderStyle.FixedSingle
        Me.txtRightRow24.Font = New Font("", 8.25F)
        Me.txtRightRow24.ForeColor = SystemColors.ControlText
        Me.txtRightRow24.Location = New Point(456, 520)
        Me.txtRightRow24.Name = "txtRightRow24"
        Me.txtRightRow24.Size = New Size(125, 20)
        Me.txtRightRow24.TabIndex = 262
        Me.txtRightRow24.Text = ""
        '
        'txtLeftRow23
        '
        Me.txtLeftRow23.BackColor = Color.White
        Me.txtLeftRow23.BorderStyle = BorderStyle.FixedSingle
        Me.txtLeftRow23.Font = New Font("", 8.25F)
        Me.txtLeftRow23.ForeColor = SystemColors.ControlText
        Me.txtLeftRow23.Location = New Point(136, 498)
        Me.txtLeftRow23.Name = "txtLeftRow23"
        Me.txtLeftRow23.Size = New Size(125, 20)
        Me.txtLeftRow23.TabIndex = 262
        Me.txtLeftRow23.Text = ""
        '
        'txtBesAuctionPeriodInd
        '
        Me.txtBesAuctionPeriodInd.BackColor = Color.White
        Me.txtBesAuctionPeriodInd.BorderStyle = BorderStyle.FixedSingle
        Me.txtBesAuctionPeriodInd.Font = New Font("", 8.25F)
        Me.txtBesAuctionPeriodInd.ForeColor = SystemColors.ControlText
        Me.txtBesAuctionPeriodInd.Location = New Point(136, 475)
        Me.txtBesAuctionPeriodInd.Name = "txtBesAuctionPeriodInd"
        Me.txtBesAuctionPeriodInd.Size = New Size(125, 20)
        Me.txtBesAuctionPeriodInd.TabIndex = 261
        Me.txtBesAuctionPeriodInd.Text = ""
        '
        'lblBesAuctionPeriodInd
        '
        Me.lblBesAuctionPeriodInd.AutoSize = True
        Me.lblBesAuctionPeriodInd.BackColor = SystemColors.Control
        Me.lblBesAuctionPeriodInd.FlatStyle = FlatStyle.Flat
        Me.lblBesAuctionPeriodInd.Font = New Font("", 8.25F)
        Me.lblBesAuctionPeriodInd.ForeColor = SystemColors.ControlText
        Me.lblBesAuctionPeriodInd.Location = New Point(16, 475)
        Me.lblBesAuctionPeriodInd.Name = "lblBesAuctionPeriodInd"
        Me.lblBesAuctionPeriodInd.Size = New Size(87, 16)
        Me.lblBesAuctionPeriodInd.SkipBackColorOverride = False
        Me.lblBesAuctionPeriodInd.SkipFontOverride = False
        Me.lblBesAuctionPeriodInd.SkipForeColorOverride = False
        Me.lblBesAuctionPeriodInd.TabIndex = 259
        Me.lblBesAuctionPeriodInd.Text = ""
        Me.lblBesAuctionPeriodInd.TextAlign = ContentAlignment.MiddleLeft
        '
        'lblLeftRow23
        '
        Me.lblLeftRow23.AutoSize = True
        Me.lblLeftRow23.BackColor = SystemColors.Control
        Me.lblLeftRow23.FlatStyle = FlatStyle.Flat
        Me.lblLeftRow23.Font = New Font("", 8.25F)
        Me.lblLeftRow23.ForeColor = SystemColors.ControlText
        Me.lblLeftRow23.Location = New Point(16, 498)
        Me.lblLeftRow23.Name = "lblLeftRow23"
        Me.lblLeftRow23.Size = New Size(98, 16)
        Me.lblLeftRow23.SkipBackColorOverride = False
        Me.lblLeftRow23.SkipFontOverride = False
        Me.lblLeftRow23.SkipForeColorOverride = False
        Me.lblLeftRow23.TabIndex = 260
        Me.lblLeftRow23.Text = ""
        Me.lblLeftRow23.TextAlign = ContentAlignment.MiddleLeft
        '
        'lblVolumePunch
        '
        Me.lblVolumePunch.Controls.Add(Me.lstvMSTAR)
        Me.lblVolumePunch.Controls.Add(Me.Splitter1)
        Me.lblVolumePunch.Controls.Add(Me.pnlunch)
        Me.lblVolumePunch.Dock = DockStyle.Left
        Me.lblVolumePunch.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.lblVolumePunch.ForeColor = SystemColors.ControlText
        Me.lblVolumePunch.Location = New Point(0, 0)
        Me.lblVolumePunch.Name = "lblVolumePunch"
        Me.lblVolumePunch.Size = New Size(245, 575)
        Me.lblVolumePunch.SkipBackColorOverride = True
        Me.lblVolumePunch.TabIndex = 7
        '
        'lstvMSTAR
        '
        Me.lstvMSTAR.Dock = DockStyle.Fill
        Me.lstvMSTAR.FullRowSelect = True
        Me.lstvMSTAR.HideSelection = False
        Me.lstvMSTAR.Location = New Point(0, 0)
        Me.lstvMSTAR.MultiSelect = False
        Me.lstvMSTAR.Name = "lstvMSTAR"
        Me.lstvMSTAR.Size = New Size(245, 376)
        Me.lstvMSTAR.TabIndex = 4
        Me.lstvMSTAR.View = View.Details
        '
        'Splitter1
        '
        Me.Splitter1.Dock = DockStyle.Bottom
        Me.Splitter1.Location = New Point(0, 376)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New Size(245, 7)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'pnlunch
        '
        Me.pnlunch.AutoScroll = True
        Me.pnlunch.BackColor = SystemColors.Control
        Me.pnlunch.Controls.Add(Me.txtSearchKey)
        Me.pnlunch.Controls.Add(Me.txtReportingClose)
        Me.pnlunch.Controls.Add(Me.cmpLblExchangeCode)
        Me.pnlunch.Controls.Add(Me.lblSymbolName)
        Me.pnlunch.Controls.Add(Me.dtpExpiryDate)
        Me.pnlunch.Controls.Add(Me.cmdExpiryInsert)
        Me.pnlunch.Controls.Add(Me.cmdPopulateHistory)
        Me.pnlunch.Controls.Add(Me.lblExpiryDate)
        Me.pnlunch.Controls.Add(Me.cmdSearch)
        Me.pnlunch.Controls.Add(Me.cmpACSymbolName)
        Me.pnlunch.Controls.Add(Me.txtExchangeCode)
        Me.pnlunch.Controls.Add(Me.lblReportingClose)
        Me.pnlunch.Dock = DockStyle.Bottom
        Me.pnlunch.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.pnlunch.ForeColor = SystemColors.ControlText
        Me.pnlunch.Location = New Point(0, 383)
        Me.pnlunch.Name = "pnlunch"
        Me.pnlunch.Size = New Size(245, 192)
        Me.pnlunch.SkipBackColorOverride = False
        Me.pnlunch.TabIndex = 1
        '
        'txtSearchKey
        '
        Me.txtSearchKey.BackColor = Color.White
        Me.txtSearchKey.BorderStyle = BorderStyle.FixedSingle
        Me.txtSearchKey.Font = New Font("", 8.25F)
        Me.txtSearchKey.ForeColor = SystemColors.ControlText
        Me.txtSearchKey.Location = New Point(72, 88)
        Me.txtSearchKey.Name = "txtSearchKey"
        Me.txtSearchKey.Size = New Size(64, 20)
        Me.txtSearchKey.TabIndex = 15
        Me.txtSearchKey.Text = ""
        Me.txtSearchKey.Visible = False
        '
        'txtReportingClose
        '
        Me.txtReportingClose.BackColor = Color.White
        Me.txtReportingClose.BorderStyle = BorderStyle.FixedSingle
        Me.txtReportingClose.Font = New Font("", 8.25F)
        Me.txtReportingClose.ForeColor = SystemColors.ControlText
        Me.txtReportingClose.Location = New Point(88, 80)
        Me.txtReportingClose.Name = "txtReportingClose"
        Me.txtReportingClose.Size = New Size(125, 20)
        Me.txtReportingClose.TabIndex = 13
        Me.txtReportingClose.Text = ""
        '
        'cmpLblExchangeCode
        '
        Me.cmpLblExchangeCode.AutoSize = True
        Me.cmpLblExchangeCode.BackColor = SystemColors.Control
        Me.cmpLblExchangeCode.FlatStyle = FlatStyle.Flat
        Me.cmpLblExchangeCode.Font = New Font("", 8.25F)
        Me.cmpLblExchangeCode.ForeColor = SystemColors.ControlText
        Me.cmpLblExchangeCode.Location = New Point(8, 32)
        Me.cmpLblExchangeCode.Name = "cmpLblExchangeCode"
        Me.cmpLblExchangeCode.Size = New Size(56, 16)
        Me.cmpLblExchangeCode.SkipBackColorOverride = False
        Me.cmpLblExchangeCode.SkipFontOverride = False
        Me.cmpLblExchangeCode.SkipForeColorOverride = False
        Me.cmpLblExchangeCode.TabIndex = 12
        Me.cmpLblExchangeCode.Text = ""
        Me.cmpLblExchangeCode.TextAlign = ContentAlignment.MiddleRight
        '
        'lblSymbolName
        '
        Me.lblSymbolName.AutoSize = True
        Me.lblSymbolName.BackColor = SystemColors.Control
        Me.lblSymbolName.FlatStyle = FlatStyle.Flat
        Me.lblSymbolName.Font = New Font("", 8.25F)
        Me.lblSymbolName.ForeColor = SystemColors.ControlText
        Me.lblSymbolName.Location = New Point(8, 8)
        Me.lblSymbolName.Name = "lblSymbolName"
        Me.lblSymbolName.Size = New Size(77, 16)
        Me.lblSymbolName.SkipBackColorOverride = False
        Me.lblSymbolName.SkipFontOverride = False
        Me.lblSymbolName.SkipForeColorOverride = False
        Me.lblSymbolName.TabIndex = 11
        Me.lblSymbolName.Text = ""
        Me.lblSymbolName.TextAlign = ContentAlignment.MiddleLeft
        '
        'dtpExpiryDate
        '
        Me.dtpExpiryDate.CurrentDate = New Date(0L)
        Me.dtpExpiryDate.ExpiryDate = ""
        Me.dtpExpiryDate.ExpiryDates = Nothing
        Me.dtpExpiryDate.Format = Nothing
        Me.dtpExpiryDate.Location = New Point(88, 56)
        Me.dtpExpiryDate.Name = "dtpExpiryDate"
        Me.dtpExpiryDate.Size = New Size(125, 24)
        Me.dtpExpiryDate.TabIndex = 8
        '
        'cmdExpiryInsert
        '
        Me.cmdExpiryInsert.ChangeBackGroundImageAtRunTime = False
        Me.cmdExpiryInsert.FlatStyle = FlatStyle.Popup
        Me.cmdExpiryInsert.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.cmdExpiryInsert.Location = New Point(124, 112)
        Me.cmdExpiryInsert.Name = "cmdExpiryInsert"
        Me.cmdExpiryInsert.OverrideForeColor = False
        Me.cmdExpiryInsert.Size = New Size(68, 19)
        Me.cmdExpiryInsert.TabIndex = 7
        Me.cmdExpiryInsert.Text = ""
        '
        'cmdPopulateHistory
        '
        Me.cmdPopulateHistory.ChangeBackGroundImageAtRunTime = False
        Me.cmdPopulateHistory.FlatStyle = FlatStyle.Popup
        Me.cmdPopulateHistory.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.cmdPopulateHistory.Location = New Point(52, 135)
        Me.cmdPopulateHistory.Name = "cmdPopulateHistory"
        Me.cmdPopulateHistory.OverrideForeColor = False
        Me.cmdPopulateHistory.Size = New Size(141, 18)
        Me.cmdPopulateHistory.TabIndex = 6
        Me.cmdPopulateHistory.Text = ""
        '
        'lblExpiryDate
        '
        Me.lblExpiryDate.AutoSize = True
        Me.lblExpiryDate.BackColor = SystemColors.Control
        Me.lblExpiryDate.FlatStyle = FlatStyle.Flat
        Me.lblExpiryDate.Font = New Font("", 8.25F)
        Me.lblExpiryDate.ForeColor = SystemColors.ControlText
        Me.lblExpiryDate.Location = New Point(8, 57)
        Me.lblExpiryDate.Name = "lblExpiryDate"
        Me.lblExpiryDate.Size = New Size(51, 16)
        Me.lblExpiryDate.SkipBackColorOverride = False
        Me.lblExpiryDate.SkipFontOverride = False
        Me.lblExpiryDate.SkipForeColorOverride = False
        Me.lblExpiryDate.TabIndex = 5
        Me.lblExpiryDate.Text = ""
        Me.lblExpiryDate.TextAlign = ContentAlignment.MiddleLeft
        '
        'cmdSearch
        '
        Me.cmdSearch.ChangeBackGroundImageAtRunTime = False
        Me.cmdSearch.FlatStyle = FlatStyle.Popup
        Me.cmdSearch.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.cmdSearch.Location = New Point(52, 112)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.OverrideForeColor = False
        Me.cmdSearch.Size = New Size(68, 19)
        Me.cmdSearch.TabIndex = 2
        Me.cmdSearch.Text = ""
        '
        'cmpACSymbolName
        '
        Me.cmpACSymbolName.BackColor = Color.White
        Me.cmpACSymbolName.Choices = New String(-1) {}
        Me.cmpACSymbolName.Font = New Font("", 8.25F)
        Me.cmpACSymbolName.ForeColor = SystemColors.ControlText
        Me.cmpACSymbolName.Location = New Point(88, 6)
        Me.cmpACSymbolName.Name = "cmpACSymbolName"
        Me.cmpACSymbolName.Size = New Size(125, 21)
        Me.cmpACSymbolName.TabIndex = 0
        '
        'txtExchangeCode
        '
        Me.txtExchangeCode.BackColor = Color.White
        Me.txtExchangeCode.BorderStyle = BorderStyle.FixedSingle
        Me.txtExchangeCode.Font = New Font("", 8.25F)
        Me.txtExchangeCode.ForeColor = SystemColors.ControlText
        Me.txtExchangeCode.Location = New Point(88, 32)
        Me.txtExchangeCode.Name = "txtExchangeCode"
        Me.txtExchangeCode.Size = New Size(125, 20)
        Me.txtExchangeCode.TabIndex = 1
        Me.txtExchangeCode.Text = ""
        '
        'lblReportingClose
        '
        Me.lblReportingClose.AutoSize = True
        Me.lblReportingClose.BackColor = SystemColors.Control
        Me.lblReportingClose.FlatStyle = FlatStyle.Flat
        Me.lblReportingClose.Font = New Font("", 8.25F)
        Me.lblReportingClose.ForeColor = SystemColors.ControlText
        Me.lblReportingClose.Location = New Point(8, 80)
        Me.lblReportingClose.Name = "lblReportingClose"
        Me.lblReportingClose.Size = New Size(51, 16)
        Me.lblReportingClose.SkipBackColorOverride = False
        Me.lblReportingClose.SkipFontOverride = False
        Me.lblReportingClose.SkipForeColorOverride = False
        Me.lblReportingClose.TabIndex = 14
        Me.lblReportingClose.Text = ""
        Me.lblReportingClose.TextAlign = ContentAlignment.MiddleLeft
        '
        'pnlTabs
        '
        Me.pnlTabs.BackColor = SystemColors.Control
        Me.pnlTabs.Controls.Add(Me.TabsMain)
        Me.pnlTabs.Dock = DockStyle.Fill
        Me.pnlTabs.Font = New Font("", 8.25F, FontStyle.Bold)
        Me.pnlTabs.ForeColor = SystemColors.ControlText
        Me.pnlTabs.Location = New Point(245, 0)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Size = New Size(635, 553)
        Me.pnlTabs.SkipBackColorOverride = False
        Me.pnlTabs.TabIndex = 264
        '
        'frmContractMCXCurrency
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleBaseSize = New Size(5, 13)
        Me.ClientSize = New Size(880, 575)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.lblVolumePunch)
        Me.IS_DockObjReq = True
        Me.KeyPreview = True
        Me.MinimumSize = New Size(888, 584)
        Me.MyText = ""
        Me.Name = "frmContractMCXCurrency"
        Me.Text = ""
        Me.Controls.SetChildIndex(Me.lblVolumePunch, 0)
        Me.Controls.SetChildIndex(Me.pnlTabs, 0)
        Me.TabsMain.ResumeLayout(False)
        Me.tbpgHistorical.ResumeLayout(False)
        Me.lblVolumePunch.ResumeLayout(False)
        Me.pnlunch.ResumeLayout(False)
        Me.pnlTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub
End Class
