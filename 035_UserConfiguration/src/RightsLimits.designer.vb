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
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents txtRLType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtRLUserLevel As GUI.cmpTextbox
    Friend WithEvents txtBranchId As GUI.cmpTextbox
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtOptionType As GUI.cmpTextbox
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
    Friend WithEvents pnlPermissions As GUI.cmpGroupBox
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
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents txtGroupId As GUI.cmpTextbox
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel
    Friend WithEvents pnlSecurity As GUI.cmpPanel
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtLngExpiryDate As GUI.cmpTextbox
    Friend WithEvents btnSymbolSearch As GUI.cmpButton
    Friend WithEvents btnSearchUser As GUI.cmpButton
    Friend WithEvents lblUserID As GUI.cmpLabel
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
    Friend WithEvents txtSearchId As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents txtBackOfficeId As GUI.cmpTextbox
    Friend WithEvents cboRLMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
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
    Friend WithEvents txtProfileName As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents txtBCSearch As ContractSelector.ContractSelector

    Friend WithEvents CmpCombobox1 As GUI.cmpCombobox
    Friend WithEvents CmpTextbox2 As GUI.cmpTextbox
    Friend WithEvents cmbAddNew As GUI.cmpCombobox
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents cboRLCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As GUI.cmpLabel

    ' Controls the code of this page names that no designer part declared.
    Friend WithEvents ContactSelectorUserCntrl As ContractSelector.ContractSelector
    Friend WithEvents controlInsertContractSelector As ContractSelector.ContractSelector
    Friend WithEvents objRightLimitBean As ContractSelector.ContractSelector
    Friend WithEvents ucStocks As ContractSelector.ContractSelector
    Friend WithEvents cboNetAmount As System.Windows.Forms.ComboBox
    Friend WithEvents cboTotalOrdAmt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents cmbRLExchange As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents cmbSegment As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInstrtype As System.Windows.Forms.ComboBox
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProductLevel As System.Windows.Forms.ComboBox
    Friend WithEvents cboNetQty As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLCHN As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLInstrumentName As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLLanguages As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLSegGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLSymbol As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLTradingDeal As System.Windows.Forms.ComboBox
    Friend WithEvents cboRLValidTill As System.Windows.Forms.ComboBox
    Friend WithEvents cbolevel2mkt As System.Windows.Forms.ComboBox
    Friend WithEvents cbotransactiontype As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBackOffices As GUI.cmpCombobox
    Friend WithEvents cmbBuySell As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContract As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExpiryDate As System.Windows.Forms.ComboBox
    Friend WithEvents cmbInstrumentType As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLevel As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProductType As GUI.cmpCombobox
    Friend WithEvents cmbSeries As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStrikePrice As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTradeGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbrl_area_clearing As System.Windows.Forms.ComboBox
    Friend WithEvents ctrlMultiOptionsSelection As System.Windows.Forms.Panel
    Friend WithEvents gpboptcontract As System.Windows.Forms.GroupBox
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllOrders As System.Windows.Forms.CheckBox
    Friend WithEvents chkConfirmedPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnforcedPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGeneratePDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkSentPDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkSignaturePDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkTemplatePDF As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpread As System.Windows.Forms.CheckBox
    Friend WithEvents chkSubScript As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLIstLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLIIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLIIIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLIVIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLVIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLVIIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLVIIIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents chkboxRLIXIndLimitHoliday As System.Windows.Forms.CheckBox
    Friend WithEvents radRights As System.Windows.Forms.RadioButton
    Friend WithEvents radRightsLimits As System.Windows.Forms.RadioButton
    Friend WithEvents rdoRights As System.Windows.Forms.RadioButton
    Friend WithEvents rdoLimits As System.Windows.Forms.RadioButton
    Friend WithEvents rboExpress As System.Windows.Forms.RadioButton
    Friend WithEvents rboLight As System.Windows.Forms.RadioButton
    Friend WithEvents rboNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rboRush As System.Windows.Forms.RadioButton
    Friend WithEvents rboSaveComplete As System.Windows.Forms.RadioButton
    Friend WithEvents rboTrader As System.Windows.Forms.RadioButton
    Friend WithEvents btnInclude As System.Windows.Forms.Button
    Friend WithEvents cmdAccept As System.Windows.Forms.Button
    Friend WithEvents lblBackOfficeId As System.Windows.Forms.Label
    Friend WithEvents lblCategoryLimit As System.Windows.Forms.Label
    Friend WithEvents lblProductLevel As System.Windows.Forms.Label
    Friend WithEvents lstSeries As System.Windows.Forms.ListBox
    Friend WithEvents lstSymbolSeries As System.Windows.Forms.ListBox
    Friend WithEvents cmeDate As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoTickNo As System.Windows.Forms.TextBox
    Friend WithEvents txtContractSizeMax As System.Windows.Forms.TextBox
    Friend WithEvents txtContractSizeMin As System.Windows.Forms.TextBox
    Friend WithEvents txtContractSymbol As System.Windows.Forms.TextBox
    Friend WithEvents txtDispSP As System.Windows.Forms.TextBox
    Friend WithEvents txtExchange As System.Windows.Forms.TextBox
    Friend WithEvents txtExpiryDate As System.Windows.Forms.TextBox
    Friend WithEvents txtInstrument As System.Windows.Forms.TextBox
    Friend WithEvents txtInstrumentOpenPositionMax As System.Windows.Forms.TextBox
    Friend WithEvents txtMPId As System.Windows.Forms.TextBox
    Friend WithEvents txtMPName As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxAvgTickDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxTickDepth As System.Windows.Forms.TextBox
    Friend WithEvents txtOrderPercentOfTurnOver As System.Windows.Forms.TextBox
    Friend WithEvents txtQuantityLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtValueLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtRLCorporateCpCodeLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtRLIndividualCpCodeLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtRLReportTimePeriod As System.Windows.Forms.TextBox
    Friend WithEvents txtRLSessionExpeLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtSoda As System.Windows.Forms.TextBox
    Friend WithEvents txtSpreadAmountLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtSpreadGTCO As System.Windows.Forms.TextBox
    Friend WithEvents txtSpreadOneTimeUser As System.Windows.Forms.TextBox
    Friend WithEvents txtSpreadPercentOfTurnOver As System.Windows.Forms.TextBox
    Friend WithEvents txtSpreadVolumeLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalOpenPositionMax As System.Windows.Forms.TextBox
    Friend WithEvents txtTroutWhaleSpreads As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnoverAmountLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnoverGTCO As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnoverOneTimeUser As System.Windows.Forms.TextBox
    Friend WithEvents txtTurnoverVolumeLimit As System.Windows.Forms.TextBox
    Friend WithEvents txtrlFixField As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_base_customer As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_branch_number As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_cash_balance_limit As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_risk_limit As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_staff_symbol_name As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_symbol As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_totalorderamount As System.Windows.Forms.TextBox
    Friend WithEvents txtrl_unrealized_pl As System.Windows.Forms.TextBox
    Friend WithEvents numrl_alert_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_approve_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_balance_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_cbottotalorderquantity As System.Windows.Forms.TextBox
    Friend WithEvents numrl_collateral_percentage As System.Windows.Forms.TextBox
    Friend WithEvents numrl_intraday_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_max_position_exposure_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_maximum_order_quantity As System.Windows.Forms.TextBox
    Friend WithEvents numrl_maximum_order_value As System.Windows.Forms.TextBox
    Friend WithEvents numrl_multiplier_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_net_amount_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_net_position_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_overnight_limit As System.Windows.Forms.TextBox
    Friend WithEvents numrl_value_of_pledged_collateral As System.Windows.Forms.TextBox
End Class
