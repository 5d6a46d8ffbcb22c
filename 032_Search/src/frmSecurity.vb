' Declares the fields of a form class derived from GUI.cmpForm and holds no executable logic. It
' keeps helper objects for records, stock data and utilities, counters, a selected tab index,
' permission and status flags, and a typed link to a frmSearchContracts form. It also declares the
' form's controls, which fall into a find panel, a tab control with three tab pages, and groups of
' text boxes, labels, check boxes and date pickers whose names share the SC, NSC and BSC prefixes.
' Every control field is WithEvents, so Handles clauses can bind methods to its events. A private
' Win32 SendMessageW import lets the class send window messages directly to a handle.
Imports System.Runtime.InteropServices
Imports Infrastructure.Interfaces
Imports Infrastructure.UI
Imports Infrastructure.Crypto
Imports Infrastructure.Delegates
Imports Constants.ProcessConstants
Imports Constants.SearchConstants

Partial Public Class frmSecurity
    Inherits GUI.cmpForm

#Region "Member Variables"
    ''' <summary>
    ''' Two fields share the RecordSplitter.RecordHelper type, and nothing ties them together. Each
    ''' is Nothing until assigned, so code that reads one before setting it will fail with a
    ''' NullReferenceException.
    ''' </summary>
    Private m_myCurrentScript As RecordSplitter.RecordHelper
    Private m_myScript As RecordSplitter.RecordHelper
    ''' <summary>
    ''' The Long type is 64-bit, so this count can go past the 32-bit Integer limit that applies to
    ''' m_iCount on the next line. Both fields start at 0.
    ''' </summary>
    Private m_lngReps As Long
    Private m_iCount As Integer
    ''' <summary>
    ''' The field holds an Integer and starts at 0. Nothing here sets it, so 0 is the value until
    ''' something stores a tab index.
    ''' </summary>
    Private m_intSelectedTabIndex As Integer
    ''' <summary>
    ''' Like the other object-typed member fields, this reference is Nothing until created. Any
    ''' caller must first check that it has been set.
    ''' </summary>
    Private m_objGetDataForStocks As DataForStocks.GetDataForStocks
    Private m_myUtilities As Utilities.UtilitiesHelper.UtilityScript
    Private m_myEMSUtilities As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Visual Basic Boolean fields start as False. This flag and the one after it therefore read
    ''' False until code sets them, so any check on them denies the action or status by default.
    ''' </summary>
    Private m_bCanModify As Boolean
    Private m_bMarketDataClientIsRunning As Boolean
    ''' <summary>
    ''' This strongly typed reference to a frmSearchContracts form starts as Nothing. It has to be
    ''' assigned before any member of that form is used through it.
    ''' </summary>
    Private myParent As frmSearchContracts
#End Region

    ''' <summary>
    ''' With WithEvents, assigning a new control to the field detaches the Handles-bound event
    ''' handlers from the old instance and attaches them to the new one. Setting the field to
    ''' Nothing therefore silences those handlers.
    ''' </summary>
    Friend WithEvents txtNSCStage As GUI.cmpTextbox
    Friend WithEvents lblNSCStage As GUI.cmpLabel
    Friend WithEvents txtSCStage As GUI.cmpTextbox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents txtNSCSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents lblVarELM As GUI.cmpLabel
    ''' <summary>
    ''' Because this field is declared As Object, member calls through it are late-bound under
    ''' Option Strict Off. They are checked only at run time, and they need a cast under Option
    ''' Strict On.
    ''' </summary>
    Private m_objData As Object
    ''' <summary>
    ''' This IContainer can group non-visual components that belong to the form. It is Nothing until
    ''' something creates it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlFindSecurity As GUI.cmpPanel
    ''' <summary>
    ''' This tab control hosts the three tab pages declared below. A tab index stored in
    ''' m_intSelectedTabIndex only has meaning against its page order.
    ''' </summary>
    Friend WithEvents tabSecurity As GUI.cmpTabControl
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents txtCompanyName As GUI.cmpTextbox
    ''' <summary>
    ''' This field uses GUI.AutoCompleteTextBox, unlike the plain cmpTextbox used by txtCompanyName
    ''' and txtSeries. Code that needs its auto-complete members must use this exact type and not
    ''' the base text box.
    ''' </summary>
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents btnFind As GUI.cmpButton
    Friend WithEvents tapSecurity As GUI.cmpTabPage
    Friend WithEvents tapNSESecurity As GUI.cmpTabPage
    Friend WithEvents tapZALVITROSecurity As GUI.cmpTabPage
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    ''' <summary>
    ''' This field and the two CA date pickers further down are System.Windows.Forms.DateTimePicker
    ''' instances, not GUI wrappers. Their Value is always a DateTime and cannot be empty unless
    ''' ShowCheckBox is used.
    ''' </summary>
    Friend WithEvents dtpSCField2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSCField1 As GUI.cmpTextbox
    Friend WithEvents txtSCField4 As GUI.cmpTextbox
    Friend WithEvents txtSCField3 As GUI.cmpTextbox
    Friend WithEvents txtSCSeries As GUI.cmpTextbox
    Friend WithEvents txtSCBuyBack As GUI.cmpTextbox
    Friend WithEvents txtSCCompanyName As GUI.cmpTextbox
    Friend WithEvents txtSCCorporateAction As GUI.cmpTextbox
    Friend WithEvents txtSCSymbol As GUI.cmpTextbox
    Friend WithEvents lblSCField4 As GUI.cmpLabel
    Friend WithEvents lblSCField3 As GUI.cmpLabel
    Friend WithEvents lblSCField2 As GUI.cmpLabel
    Friend WithEvents lblSCField1 As GUI.cmpLabel
    Friend WithEvents lblEndDate As GUI.cmpLabel
    Friend WithEvents lblStartDate As GUI.cmpLabel
    ''' <summary>
    ''' This group box and the five check boxes after it form one permission set. Each Checked value
    ''' is a separate Boolean, so any combination of them is possible.
    ''' </summary>
    Friend WithEvents grpSCPermissions As GUI.cmpGroupBox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox
    Friend WithEvents lblBuyBack As GUI.cmpLabel
    Friend WithEvents lblCorporateAction As GUI.cmpLabel
    Friend WithEvents lblSCSeries As GUI.cmpLabel
    Friend WithEvents lblSCSymbol As GUI.cmpLabel
    Friend WithEvents dtpSCCAEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpSCCAStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSecCompanyName As GUI.cmpLabel
    Friend WithEvents btnEditSecurity As GUI.cmpButton
    Friend WithEvents btnAddSecurity As GUI.cmpButton
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedSecurity As GUI.cmpButton
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnSaveSecurity As GUI.cmpButton
    Friend WithEvents btnCancelSecurity As GUI.cmpButton
    Friend WithEvents txtNSCFIELD2 As GUI.cmpTextbox
    ''' <summary>
    ''' The NSC check boxes declared from here down are independent flags. Each one can be read or
    ''' set on its own without affecting the others.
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
    Friend WithEvents txtNSCFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNSCSCID As GUI.cmpTextbox
    Friend WithEvents txtNSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNSCRemarks As GUI.cmpTextbox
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
    Friend WithEvents txtNSCToken As GUI.cmpTextbox
    Friend WithEvents chkNSCMinimumFill As GUI.cmpCheckbox
    Friend WithEvents chkNSCAON As GUI.cmpCheckbox
    ''' <summary>
    ''' The field is declared as GUI.cmpButton, so only button members can be used through it. It
    ''' cannot be treated as a list control.
    ''' </summary>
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
    Friend WithEvents lblNSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblNSCExpiryDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCEligibilityIndicators As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblNSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblNSCRemarks As GUI.cmpLabel
    Friend WithEvents lblNSCSCID As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD1 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblNSCFIELD4 As GUI.cmpLabel
    Friend WithEvents lblBSCSpotEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCSpotStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCNonDisclosureStartDate As GUI.cmpLabel
    ''' <summary>
    ''' The BSC text boxes and labels form a separate field group from the NSC group. Controls with
    ''' the same name suffix in the two groups are distinct objects.
    ''' </summary>
    Friend WithEvents txtBSCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtBSCFIELD2 As GUI.cmpTextbox
    Friend WithEvents lblBSCFIELD4 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD3 As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD2 As GUI.cmpLabel
    Friend WithEvents lblBSCFaceValue As GUI.cmpLabel
    Friend WithEvents lblBSCRating As GUI.cmpLabel
    Friend WithEvents lblBSCRecordDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents lblBSCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents lblBSCDividendFinancialYear As GUI.cmpLabel
    Friend WithEvents lblBSCISIN As GUI.cmpLabel
    Friend WithEvents lblBSCExDateD As GUI.cmpLabel
    Friend WithEvents lblBSCExDateB As GUI.cmpLabel
    Friend WithEvents lblBSCExDateR As GUI.cmpLabel
    Friend WithEvents lblBSCBitWiseInfo As GUI.cmpLabel
    Friend WithEvents lblBSCSellSpecificationMargin As GUI.cmpLabel
    Friend WithEvents lblBSCBuySpecificationMargin As GUI.cmpLabel
    Friend WithEvents lblBSCGroupName As GUI.cmpLabel
    Friend WithEvents lblBSCScriptName As GUI.cmpLabel
    Friend WithEvents lblBSCSciptId As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilitySellMargin As GUI.cmpLabel
    Friend WithEvents lblBSCAdditionalVolatilityBuyMargin As GUI.cmpLabel
    Friend WithEvents lblBSCBoardLot As GUI.cmpLabel
    Friend WithEvents lblBSCScripCode As GUI.cmpLabel
    Friend WithEvents lblBSCFIELD1 As GUI.cmpLabel
    Friend WithEvents txtBSCFaceValue As GUI.cmpTextbox
    Friend WithEvents txtBSCRating As GUI.cmpTextbox
    Friend WithEvents txtBSCDividendFinancialYear As GUI.cmpTextbox
    Friend WithEvents txtBSCISIN As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateD As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateB As GUI.cmpTextbox
    Friend WithEvents txtBSCExDateR As GUI.cmpTextbox
    Friend WithEvents txtBSCBitWiseInfo As GUI.cmpTextbox
    Friend WithEvents txtBSCDividend As GUI.cmpTextbox
    Friend WithEvents txtBSCSellSpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCBuySpecificationMargin As GUI.cmpTextbox
    Friend WithEvents txtBSCGroupName As GUI.cmpTextbox
    Friend WithEvents txtBSCScriptName As GUI.cmpTextbox
    Friend WithEvents txtBSCAdditionalVolatilitySellMargin As GUI.cmpTextbox
    ''' <summary>
    ''' This flag and the one below it start as False. Code that guards on them sees a not-busy and
    ''' not-initialized state until something sets them.
    ''' </summary>
    Private m_bIsBusy As Boolean
    Private m_bIsInitialized As Boolean

    ''' <summary>
    ''' EntryPoint selects the Unicode SendMessageW export of user32.dll. Win32 SendMessage does not
    ''' return until the window procedure of hWnd has processed the message. The declaration must be
    ''' Shared, and it is Private, so only this class calls it. The meaning of the Integer result
    ''' depends on which message is sent.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

End Class
