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
    Friend WithEvents cboNetAmount As GUI.cmpCombobox
    Friend WithEvents cboTotalOrdAmt As GUI.cmpCombobox
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents cmbRLExchange As GUI.cmpCombobox
    Friend WithEvents cmbMarket As GUI.cmpCombobox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents cmbInstrtype As GUI.cmpCombobox
    Friend WithEvents cmbCategory As GUI.cmpCombobox
    Friend WithEvents cmbProductLevel As GUI.cmpCombobox
    Friend WithEvents cboNetQty As GUI.cmpCombobox
    Friend WithEvents cboRLCHN As GUI.cmpCombobox
    Friend WithEvents cboRLInstrumentName As GUI.cmpCombobox
    Friend WithEvents cboRLLanguages As GUI.cmpCombobox
    Friend WithEvents cboRLSegGroup As GUI.cmpCombobox
    Friend WithEvents cboRLSymbol As GUI.cmpCombobox
    Friend WithEvents cboRLTradingDeal As GUI.cmpCombobox
    Friend WithEvents cboRLValidTill As GUI.cmpCombobox
    Friend WithEvents cbolevel2mkt As GUI.cmpCombobox
    Friend WithEvents cbotransactiontype As GUI.cmpCombobox
    Friend WithEvents cmbBackOffices As GUI.cmpCombobox
    Friend WithEvents cmbBuySell As GUI.cmpCombobox
    Friend WithEvents cmbContract As GUI.cmpCombobox
    Friend WithEvents cmbExpiryDate As GUI.cmpCombobox
    Friend WithEvents cmbInstrumentType As GUI.cmpCombobox
    Friend WithEvents cmbLevel As GUI.cmpCombobox
    Friend WithEvents cmbProductType As GUI.cmpCombobox
    Friend WithEvents cmbSeries As GUI.cmpCombobox
    Friend WithEvents cmbStrikePrice As GUI.cmpCombobox
    Friend WithEvents cmbTradeGroup As GUI.cmpCombobox
    Friend WithEvents cmbrl_area_clearing As GUI.cmpCombobox
    Friend WithEvents ctrlMultiOptionsSelection As GUI.cmpPanel
    Friend WithEvents gpboptcontract As GUI.cmpGroupBox
    Friend WithEvents chkAll As GUI.cmpCheckbox
    Friend WithEvents chkAllOrders As GUI.cmpCheckbox
    Friend WithEvents chkConfirmedPDF As GUI.cmpCheckbox
    Friend WithEvents chkEnforcedPDF As GUI.cmpCheckbox
    Friend WithEvents chkGeneratePDF As GUI.cmpCheckbox
    Friend WithEvents chkSentPDF As GUI.cmpCheckbox
    Friend WithEvents chkSignaturePDF As GUI.cmpCheckbox
    Friend WithEvents chkTemplatePDF As GUI.cmpCheckbox
    Friend WithEvents chkSpread As GUI.cmpCheckbox
    Friend WithEvents chkSubScript As GUI.cmpCheckbox
    Friend WithEvents chkboxRLIstLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLIIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLIIIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLIVIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLVIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLVIIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLVIIIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents chkboxRLIXIndLimitHoliday As GUI.cmpCheckbox
    Friend WithEvents radRights As GUI.cmpRadioButton
    Friend WithEvents radRightsLimits As GUI.cmpRadioButton
    Friend WithEvents rdoRights As GUI.cmpRadioButton
    Friend WithEvents rdoLimits As GUI.cmpRadioButton
    Friend WithEvents rboExpress As GUI.cmpRadioButton
    Friend WithEvents rboLight As GUI.cmpRadioButton
    Friend WithEvents rboNormal As GUI.cmpRadioButton
    Friend WithEvents rboRush As GUI.cmpRadioButton
    Friend WithEvents rboSaveComplete As GUI.cmpRadioButton
    Friend WithEvents rboTrader As GUI.cmpRadioButton
    Friend WithEvents btnInclude As GUI.cmpButton
    Friend WithEvents cmdAccept As GUI.cmpButton
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblCategoryLimit As GUI.cmpLabel
    Friend WithEvents lblProductLevel As GUI.cmpLabel
    Friend WithEvents lstSeries As System.Windows.Forms.ListBox
    Friend WithEvents lstSymbolSeries As System.Windows.Forms.ListBox
    Friend WithEvents cmeDate As GUI.cmpTextbox
    Friend WithEvents txtAutoTickNo As GUI.cmpTextbox
    Friend WithEvents txtContractSizeMax As GUI.cmpTextbox
    Friend WithEvents txtContractSizeMin As GUI.cmpTextbox
    Friend WithEvents txtContractSymbol As GUI.cmpTextbox
    Friend WithEvents txtDispSP As GUI.cmpTextbox
    Friend WithEvents txtExchange As GUI.cmpTextbox
    Friend WithEvents txtExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtInstrument As GUI.cmpTextbox
    Friend WithEvents txtInstrumentOpenPositionMax As GUI.cmpTextbox
    Friend WithEvents txtMPId As GUI.cmpTextbox
    Friend WithEvents txtMPName As GUI.cmpTextbox
    Friend WithEvents txtMaxAvgTickDepth As GUI.cmpTextbox
    Friend WithEvents txtMaxTickDepth As GUI.cmpTextbox
    Friend WithEvents txtOrderPercentOfTurnOver As GUI.cmpTextbox
    Friend WithEvents txtQuantityLimit As GUI.cmpTextbox
    Friend WithEvents txtValueLimit As GUI.cmpTextbox
    Friend WithEvents txtRLCorporateCpCodeLimit As GUI.cmpTextbox
    Friend WithEvents txtRLIndividualCpCodeLimit As GUI.cmpTextbox
    Friend WithEvents txtRLReportTimePeriod As GUI.cmpTextbox
    Friend WithEvents txtRLSessionExpeLimit As GUI.cmpTextbox
    Friend WithEvents txtSoda As GUI.cmpTextbox
    Friend WithEvents txtSpreadAmountLimit As GUI.cmpTextbox
    Friend WithEvents txtSpreadGTCO As GUI.cmpTextbox
    Friend WithEvents txtSpreadOneTimeUser As GUI.cmpTextbox
    Friend WithEvents txtSpreadPercentOfTurnOver As GUI.cmpTextbox
    Friend WithEvents txtSpreadVolumeLimit As GUI.cmpTextbox
    Friend WithEvents txtTotalOpenPositionMax As GUI.cmpTextbox
    Friend WithEvents txtTroutWhaleSpreads As GUI.cmpTextbox
    Friend WithEvents txtTurnoverAmountLimit As GUI.cmpTextbox
    Friend WithEvents txtTurnoverGTCO As GUI.cmpTextbox
    Friend WithEvents txtTurnoverOneTimeUser As GUI.cmpTextbox
    Friend WithEvents txtTurnoverVolumeLimit As GUI.cmpTextbox
    Friend WithEvents txtrlFixField As GUI.cmpTextbox
    Friend WithEvents txtrl_base_customer As GUI.cmpTextbox
    Friend WithEvents txtrl_branch_number As GUI.cmpTextbox
    Friend WithEvents txtrl_cash_balance_limit As GUI.cmpTextbox
    Friend WithEvents txtrl_risk_limit As GUI.cmpTextbox
    Friend WithEvents txtrl_staff_symbol_name As GUI.cmpTextbox
    Friend WithEvents txtrl_symbol As GUI.cmpTextbox
    Friend WithEvents txtrl_totalorderamount As GUI.cmpTextbox
    Friend WithEvents txtrl_unrealized_pl As GUI.cmpTextbox
    Friend WithEvents numrl_alert_limit As GUI.cmpTextbox
    Friend WithEvents numrl_approve_limit As GUI.cmpTextbox
    Friend WithEvents numrl_balance_limit As GUI.cmpTextbox
    Friend WithEvents numrl_cbottotalorderquantity As GUI.cmpTextbox
    Friend WithEvents numrl_collateral_percentage As GUI.cmpTextbox
    Friend WithEvents numrl_intraday_limit As GUI.cmpTextbox
    Friend WithEvents numrl_max_position_exposure_limit As GUI.cmpTextbox
    Friend WithEvents numrl_maximum_order_quantity As GUI.cmpTextbox
    Friend WithEvents numrl_maximum_order_value As GUI.cmpTextbox
    Friend WithEvents numrl_multiplier_limit As GUI.cmpTextbox
    Friend WithEvents numrl_net_amount_limit As GUI.cmpTextbox
    Friend WithEvents numrl_net_position_limit As GUI.cmpTextbox
    Friend WithEvents numrl_overnight_limit As GUI.cmpTextbox
    Friend WithEvents numrl_value_of_pledged_collateral As GUI.cmpTextbox
End Class
