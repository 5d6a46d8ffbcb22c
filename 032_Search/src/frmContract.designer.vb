Partial Class frmContract
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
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
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    Friend WithEvents chkNCNAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNCNNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents txtNCNID As GUI.cmpTextbox
    Friend WithEvents txtNCNTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCNLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCNToken As GUI.cmpTextbox
    Friend WithEvents txtNCNInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtNCNSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCNSeries As GUI.cmpTextbox
    Friend WithEvents txtNCNStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCNOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCNCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCNPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCNIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCNWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNCNFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNCNCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCNNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNSEInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNCNBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNCNTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCNName As GUI.cmpTextbox
    Friend WithEvents txtNCNLowPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCNHighPriceRange As GUI.cmpTextbox
    Friend WithEvents txtNCNEligibilityIndicator As GUI.cmpTextbox
    Friend WithEvents txtNCNOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetName As GUI.cmpTextbox
    Friend WithEvents txtNCNAssetToken As GUI.cmpTextbox
    Friend WithEvents txtNCNIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCNExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCNPurpose As GUI.cmpTextbox
    Friend WithEvents txtNCNLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents txtNCNSCID As GUI.cmpTextbox
    Friend WithEvents txtNCNCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCNCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCNLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCNLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNCNFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCNROWSTATE As GUI.cmpTextbox
    Friend WithEvents NCNToken As GUI.cmpLabel
    Friend WithEvents NCNInstrumentName As GUI.cmpLabel
    Friend WithEvents NCNSymbol As GUI.cmpLabel
    Friend WithEvents NCNSeries As GUI.cmpLabel
    Friend WithEvents NCNExpiryDate As GUI.cmpLabel
    Friend WithEvents NCNStrikePrice As GUI.cmpLabel
    Friend WithEvents NCNOptionType As GUI.cmpLabel
    Friend WithEvents NCNCALevel As GUI.cmpLabel
    Friend WithEvents NCNPermittedToTrade As GUI.cmpLabel
    Friend WithEvents NCNIssuedCapital As GUI.cmpLabel
    Friend WithEvents NCNWarningPercent As GUI.cmpLabel
    Friend WithEvents NCNFreezePercent As GUI.cmpLabel
    Friend WithEvents NCNCreditRating As GUI.cmpLabel
    Friend WithEvents NCNNormalStatus As GUI.cmpLabel
    Friend WithEvents NCNOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCNSpotStatus As GUI.cmpLabel
    Friend WithEvents NCNAuctionStatus As GUI.cmpLabel
    Friend WithEvents NCNIssueRate As GUI.cmpLabel
    Friend WithEvents NCNIssueStartDate As GUI.cmpLabel
    Friend WithEvents NSEInterestPayment As GUI.cmpLabel
    Friend WithEvents NCNIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCNBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCNTickSize As GUI.cmpLabel
    Friend WithEvents NCNName As GUI.cmpLabel
    Friend WithEvents NCNListingDate As GUI.cmpLabel
    Friend WithEvents NCNExpulsionDate As GUI.cmpLabel
    Friend WithEvents NCNReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCNRecordDate As GUI.cmpLabel
    Friend WithEvents NCNLowPriceRange As GUI.cmpLabel
    Friend WithEvents NCNHighPriceRange As GUI.cmpLabel
    Friend WithEvents NCNNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCNNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCNEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCNBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCNBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCNExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCNExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCNOldToken As GUI.cmpLabel
    Friend WithEvents NCNAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCNAssetName As GUI.cmpLabel
    Friend WithEvents NCNAssetToken As GUI.cmpLabel
    Friend WithEvents NCNIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCNPurpose As GUI.cmpLabel
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents txtNCNListingDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCNRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCNIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNCNExpiryDate As GUI.cmpTextbox
    Friend WithEvents TextBox2 As GUI.cmpTextbox
    Friend WithEvents TextBox3 As GUI.cmpTextbox
    Friend WithEvents TextBox4 As GUI.cmpTextbox
    Friend WithEvents TextBox5 As GUI.cmpTextbox
    Friend WithEvents TextBox6 As GUI.cmpTextbox
    Friend WithEvents TextBox7 As GUI.cmpTextbox
    Friend WithEvents TextBox8 As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel

    Private m_objRecordHelper As RecordSplitter.RecordHelper
    Private m_lngValue As Long
    Private m_objGetDataForStocks As DataForStocks.GetDataForStocks
    Private m_objUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private m_intValue As Integer

End Class
