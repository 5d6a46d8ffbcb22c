' Declares the fields of a form class derived from GUI.cmpForm: a components container, a long
' list of WithEvents controls, and six private members that hold helper objects, a record ID and a
' user ID. The controls fall into two groups by prefix. The SC group has text boxes with labels,
' date pickers, permission check boxes and add, edit, save, cancel, find and close buttons. The
' NSC group is mostly text boxes and check boxes with their labels. Because the class is partial,
' every other part of frmContractBSEEGR shares these declarations. Nothing is assigned here, so
' each field starts at Nothing or zero until other code sets it.
Imports RecordSplitter
Imports DataForStocks
Imports Utilities.UtilitiesHelper

Partial Public Class frmContractBSEEGR
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Holds components to be disposed with the form; it is Nothing until some code creates it, so
    ''' disposing code has to allow for Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any part of the partial class attach handlers to these controls with Handles
    ''' clauses; assigning a new instance to one of these fields unhooks the handlers from the old
    ''' control and hooks them to the new one.
    ''' </summary>
    Friend WithEvents tabSecurity As GUI.cmpTabControl
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtSCROWSTATE As GUI.cmpTextbox
    Friend WithEvents txtSCID As GUI.cmpTextbox
    Friend WithEvents txtSCField1 As GUI.cmpTextbox
    Friend WithEvents txtSCField4 As GUI.cmpTextbox
    Friend WithEvents txtSCField3 As GUI.cmpTextbox
    Friend WithEvents txtSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCBuyBack As GUI.cmpTextbox
    Friend WithEvents txtSCCompanyName As GUI.cmpTextbox
    Friend WithEvents txtSCCorporateAction As GUI.cmpTextbox
    Friend WithEvents txtSCSymbol As GUI.cmpTextbox
    Friend WithEvents btnClose As GUI.cmpButton
    Friend WithEvents btnAddSecurity As GUI.cmpButton
    Friend WithEvents btnEditSecurity As GUI.cmpButton
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    ''' <summary>
    ''' This is the standard WinForms DateTimePicker rather than a GUI wrapper, so its Value is
    ''' always a DateTime, and reading it yields a date even if the user never touched the control.
    ''' </summary>
    Friend WithEvents dtpSCField2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSCField4 As GUI.cmpLabel
    Friend WithEvents lblSCField3 As GUI.cmpLabel
    Friend WithEvents lblSCField2 As GUI.cmpLabel
    Friend WithEvents lblSCField1 As GUI.cmpLabel
    Friend WithEvents btnCancelSecurity As GUI.cmpButton
    Friend WithEvents btnSaveSecurity As GUI.cmpButton
    Friend WithEvents lblEndDate As GUI.cmpLabel
    Friend WithEvents lblStartDate As GUI.cmpLabel
    ''' <summary>
    ''' The five permission check boxes sit together in this group box; each is a separate
    ''' WithEvents field, so each needs its own handler or Handles entry.
    ''' </summary>
    Friend WithEvents grpSCPermissions As GUI.cmpGroupBox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblBuyBack As GUI.cmpLabel
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents lblSecCompanyName As GUI.cmpLabel
    Friend WithEvents lblSCSeries As GUI.cmpLabel
    Friend WithEvents lblSCSymbol As GUI.cmpLabel
    ''' <summary>
    ''' Nothing in the declarations keeps the end picker's value at or after the start picker's
    ''' value, so any ordering rule has to be applied where the two values are read.
    ''' </summary>
    Friend WithEvents dtpSCCAEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSCCAStartDate As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' The NSC fields whose names end in Date are text boxes rather than pickers, so their contents
    ''' are plain strings and any date logic means parsing them, including handling empty or
    ''' malformed text.
    ''' </summary>
    Friend WithEvents txtNSCSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtNSCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCInstrumentType As GUI.cmpTextbox
    Friend WithEvents txtNSCFaceValue As GUI.cmpTextbox
    Friend WithEvents txtNSCExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNSCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNSCExpiryDate As GUI.cmpTextbox
    Friend WithEvents txtNSCListingDate As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueMaturityDate As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNSCSCID As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNSCRemarks As GUI.cmpTextbox
    Friend WithEvents txtNSCStage As GUI.cmpTextbox
    Friend WithEvents txtNSCEligibilityIndicators As GUI.cmpTextbox
    Friend WithEvents txtNSCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNSCInterestPayment As GUI.cmpTextbox
    Friend WithEvents txtNSCBoardLotQuantity As GUI.cmpTextbox
    Friend WithEvents txtNSCName As GUI.cmpTextbox
    Friend WithEvents txtNSCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNSCFreezePercent As GUI.cmpTextbox
    Friend WithEvents txtNSCAuctionStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNSCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNSCNormalStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNSCOddlotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCSpotStatus As GUI.cmpTextbox
    Friend WithEvents txtNSCPurpose As GUI.cmpTextbox
    Friend WithEvents txtNSCWarningPercent As GUI.cmpTextbox
    Friend WithEvents txtNSCSeries As GUI.cmpTextbox
    Friend WithEvents txtNSCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNSCToken As GUI.cmpTextbox
    Friend WithEvents lblVarELM As GUI.cmpLabel
    Friend WithEvents lblNSCFaceValue As GUI.cmpLabel
    ''' <summary>
    ''' The NSC check boxes expose only Checked state; any mapping to stored flags happens wherever
    ''' the form reads or fills them.
    ''' </summary>
    Friend WithEvents chkNSCFaceValue As GUI.cmpCheckbox
    Friend WithEvents chkNSCEGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCAGM As GUI.cmpCheckbox
    Friend WithEvents chkNSCInterest As GUI.cmpCheckbox
    Friend WithEvents chkNSCBonus As GUI.cmpCheckbox
    Friend WithEvents chkNSCRights As GUI.cmpCheckbox
    Friend WithEvents chkNSCDividend As GUI.cmpCheckbox
    Friend WithEvents chkNSCParticipateInIndex As GUI.cmpCheckbox
    Friend WithEvents chkNSCAuctionEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCSpotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCOddlotEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCNormalEligibility As GUI.cmpCheckbox
    Friend WithEvents chkNSCDeleteFlag As GUI.cmpCheckbox
    Friend WithEvents lblNSCStage As GUI.cmpLabel
    Friend WithEvents chkNSCMinimumFill As GUI.cmpCheckbox
    Friend WithEvents chkNSCAON As GUI.cmpCheckbox
    Friend WithEvents cboNSCInstrumentType As GUI.cmpButton
    Friend WithEvents lblNSCPurpose As GUI.cmpLabel
    Friend WithEvents lblNSCToken As GUI.cmpLabel
    Friend WithEvents lblNSCSymbol As GUI.cmpLabel
    Friend WithEvents lblNSCSeries As GUI.cmpLabel
    Friend WithEvents lblNSCInstrumentType As GUI.cmpLabel
    Friend WithEvents lblNSCPermittedToTrade As GUI.cmpLabel
    Friend WithEvents lblNSCIssuedCapital As GUI.cmpLabel
    Friend WithEvents lblNSCWarningPercent As GUI.cmpLabel
    Friend WithEvents lblNSCFreezePercent As GUI.cmpLabel
    Friend WithEvents lblNSCCreditRating As GUI.cmpLabel
    Friend WithEvents lblNSCNormalStatus As GUI.cmpLabel
    Friend WithEvents lblNSCOddlotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCSpotStatus As GUI.cmpLabel
    Friend WithEvents lblNSCAuctionStatus As GUI.cmpLabel
    Friend WithEvents lblNSCIssueRate As GUI.cmpLabel
    Friend WithEvents lblNSCIssueStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCInterestPayment As GUI.cmpLabel
    Friend WithEvents lblNSCIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents lblNSCBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents lblNSCTickSize As GUI.cmpLabel
    Friend WithEvents lblNSCName As GUI.cmpLabel
    Friend WithEvents lblNSCListingDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpulsionDate As GUI.cmpLabel
    Friend WithEvents lblNSCReAdmissionDate As GUI.cmpLabel

#Region "Member Variables"
    ''' <summary>
    ''' A class-level Dim in a class is Private, so these members are visible only inside the parts
    ''' of frmContractBSEEGR.
    ''' </summary>
    Dim objSecurity As RecordHelper
    ''' <summary>
    ''' Starts at 0 until assigned, so code that tells a new record from an existing one by this
    ''' value sees 0 by default.
    ''' </summary>
    Dim lngSCID As Long
    ''' <summary>
    ''' Defaults to 0 until some code stores the user's ID in it.
    ''' </summary>
    Dim intUserID As Integer
    ''' <summary>
    ''' This and the other object members stay Nothing until created, and calling into one before
    ''' that throws a NullReferenceException.
    ''' </summary>
    Dim objStocks As GetDataForStocks
    Dim objScripts As UtilityScript
    Dim objEMS As UtilityEMS
#End Region

End Class
