Partial Class RightsLimits
    Inherits GUI.cmpUserControl

    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mlngId As Long
    Private mstrValue As String
    Private mintValue As Integer
    Private mstrRecords As String()()
    Private mfrmUserSearch As Search.frmUserSearch
    Private mstrFields As String()
    Private mstrValues As String()
    Private mfrmProfileSearch As Search.frmProfileSearch
    Private mblnFlag1 As Boolean
    Private mblnFlag2 As Boolean
    Private mblnFlag3 As Boolean
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mfrmParent As System.Windows.Forms.Form
    Private mobjListRightLimits As ListRightLimits
    Private mstrText1 As String
    Private mstrText2 As String
    Private mfrmOwner As System.Windows.Forms.Form
    Private mobjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mblnFlag4 As Boolean
    Private mintCount As Integer
    Private mblnFlag5 As Boolean
    Private mblnFlag6 As Boolean
    Private mfrmSearchContracts As Search.frmSearchContracts

    Friend WithEvents txtRLTotalOrderValue As GUI.cmpTextbox
    Friend WithEvents lblRLTotalOrderValue As GUI.cmpLabel
    Friend WithEvents txtRLTotalOrderQuantity As GUI.cmpTextbox
    Friend WithEvents lblRLTotalNetQuantity As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtRLTotalNetQuantity As GUI.cmpTextbox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Private mblnFlag7 As Boolean
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lblUSID As GUI.cmpLabel
    Friend WithEvents lblRLType As GUI.cmpLabel
    Friend WithEvents lblRLBRID As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents lblInstType As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents txtRLType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtRLUserLevel As GUI.cmpTextbox
    Friend WithEvents txtRLBRID As GUI.cmpTextbox
    Friend WithEvents txtRLInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtRLStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtRLOptionType As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtRLFIELD2 As GUI.cmpTextbox
    Friend WithEvents lblRLFIELD2 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD1 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD3 As GUI.cmpLabel
    Friend WithEvents lblRLFIELD4 As GUI.cmpLabel

    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancelForOtherAllowed As GUI.cmpCheckbox

    Friend WithEvents cboRLSegment As GUI.cmpCombobox
    Friend WithEvents cboRLCommInstType As GUI.cmpCombobox
    Friend WithEvents cboRLExchange As GUI.cmpCombobox
    Friend WithEvents grpRLPermissions As GUI.cmpGroupBox
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents txtRLGrossExposure As GUI.cmpTextbox
    Friend WithEvents txtRLTradeNetExposure As GUI.cmpTextbox
    Friend WithEvents txtRLTotalSellAmount As GUI.cmpTextbox
    Friend WithEvents txtRLSellAmount As GUI.cmpTextbox
    Friend WithEvents txtRLBuyOutstandingAmount As GUI.cmpTextbox
    Friend WithEvents txtRLTotalBuyAmount As GUI.cmpTextbox
    Friend WithEvents txtRLSellOutstandingAmount As GUI.cmpTextbox
    Friend WithEvents txtRLBuyAmount As GUI.cmpTextbox
    Friend WithEvents txtRLMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtRLTradeTurnoverLimit As GUI.cmpTextbox
    Friend WithEvents txtRLTurnoverLimit As GUI.cmpTextbox
    Friend WithEvents txtRLTradeGrossExposure As GUI.cmpTextbox
    Friend WithEvents txtRLNetExposure As GUI.cmpTextbox
    Friend WithEvents lblRLSellOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblRLTotalBuyAmount As GUI.cmpLabel
    Friend WithEvents lblRLTotalSellAmount As GUI.cmpLabel
    Friend WithEvents lblRLSellAmount As GUI.cmpLabel
    Friend WithEvents lblRLMaxOrderQuantity As GUI.cmpLabel
    Friend WithEvents lblRLTradeTurnoverLimit As GUI.cmpLabel
    Friend WithEvents lblTradeGrossExposure As GUI.cmpLabel
    Friend WithEvents lblRLTurnoverLimit As GUI.cmpLabel
    Friend WithEvents lblRLNetExposure As GUI.cmpLabel
    Friend WithEvents lblRLBuyAmount As GUI.cmpLabel
    Friend WithEvents txtRLSeries As GUI.AutoCompleteTextBox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtRLSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtRLSecurityGroup As GUI.cmpTextbox
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel
    Friend WithEvents pnlSecurity As GUI.cmpPanel
    Friend WithEvents cmdCancel As GUI.cmpButton
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents txtRLExpiryDate As GUI.cmpTextbox
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents lblBuyOutstandingAmount As GUI.cmpLabel
    Friend WithEvents lblGrossExposure As GUI.cmpLabel
    Friend WithEvents lblTradeNetExposure As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents btnSelectContract As GUI.cmpButton
    Friend WithEvents grpLevel As GUI.cmpGroupBox
    Friend WithEvents optUser As GUI.cmpRadioButton
    Friend WithEvents optUserGroup As GUI.cmpRadioButton
    Friend WithEvents chkDefault As GUI.cmpCheckbox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents txtRLUSID As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboRLMarket As GUI.cmpCombobox
    Friend WithEvents lblRLMarket As GUI.cmpLabel
    Friend WithEvents lblRLMaxOrderValue As GUI.cmpLabel
    Friend WithEvents lbxRLOrderType As System.Windows.Forms.ListBox
    Friend WithEvents txtRLPFID As GUI.cmpTextbox
    Friend WithEvents dtpRLValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtRLMaxOrderValue As GUI.cmpTextbox
    Friend WithEvents chkRLTradeTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents chkRLTradeGrossExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLTradeNetExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLSellAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLBuyOutStandingAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTurnoverLimit As GUI.cmpCheckbox
    Friend WithEvents chkRLGrossExposur As GUI.cmpCheckbox
    Friend WithEvents chkRLNetExposure As GUI.cmpCheckbox
    Friend WithEvents chkRLTotalBuyAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLTotalSellAmount As GUI.cmpCheckbox
    Friend WithEvents chkRLSellOutstandingAmount As GUI.cmpCheckbox
    Friend WithEvents lblRLLimitPercentage As GUI.cmpLabel
    Friend WithEvents lblRLPercentage As GUI.cmpLabel
    Friend WithEvents pnlRightsControls As GUI.cmpPanel
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector

    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents cboUserProfileLevel As GUI.cmpCombobox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents cboRLCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As GUI.cmpLabel
End Class
