' Declares the controls and private fields of a Windows Forms search form for contract records: a
' find panel with find and clear buttons and search text boxes, a list view for results, and a tab
' page of labelled text boxes showing one record's fields. The class inherits GUI.cmpForm and
' holds only declarations, with no methods or handlers of its own. Some Imports name types rather
' than namespaces, such as RecordSplitter.RecordHelper and DataForStocks.GetDataForStocks, which
' are also used as field types below. Importing a type lets its shared members be called without
' qualification anywhere in the file.
Imports GUI
Imports GUI.KeyboardHandler
Imports GUI.clsControlCollection
Imports Constants.ApplicationConfiguration
Imports Utilities.System.Configuration
Imports Utilities.StringManipulation
Imports InputVerifier
Imports Utilities.TimeService
Imports ContractSelector.clsContractSelector
Imports System.ComponentModel
Imports System.DirectoryServices
Imports Utilities.Controls
Imports Constants
Imports DataForStocks.GetDataForStocks
Imports Utilities
Imports RecordSplitter.RecordHelper
Imports System.Data.OleDb


Partial Public Class frmContractNseCurrency
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control here is declared WithEvents, so handlers elsewhere in the class can attach
    ''' through Handles clauses. Assigning a new instance to one of these fields moves those
    ''' handlers onto the new instance and detaches them from the old one, so replacing a control at
    ''' run time changes which object raises the handled events.
    ''' </summary>
    Friend WithEvents pnlFind As GUI.cmpPanel
    Friend WithEvents btnClearAll As GUI.cmpButton
    Friend WithEvents btnFind As GUI.cmpButton
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in the docking order, so its position
    ''' among its sibling controls, not its name, decides which panel it sizes.
    ''' </summary>
    Friend WithEvents splContract2 As System.Windows.Forms.Splitter
    Friend WithEvents btnGetSelectedContract As GUI.cmpButton
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    ''' <summary>
    ''' Of the tab pages, only tapNSEContract is declared as a field, so it is the one page that
    ''' code can reach by name.
    ''' </summary>
    Friend WithEvents tabContract As GUI.cmpTabControl
    Friend WithEvents pnlFindContract As GUI.cmpPanel
    Friend WithEvents tapNSEContract As GUI.cmpTabPage
    ''' <summary>
    ''' The NCC text boxes and labels match by name only loosely. Labels such as NCCWarningPercent,
    ''' NCCFreezePercent and NCCNormalStatus have no text box of the same name, while text boxes
    ''' such as txtNCCID, txtNCCTimestamp1, txtNCCLogTime and txtNCCCreatedBy have no label of the
    ''' same name. NSEInterestPayment also drops the NCC prefix, so searching by name will not find
    ''' every field of a record.
    ''' </summary>
    Friend WithEvents txtNCCID As GUI.cmpTextbox
    Friend WithEvents txtNCCTimestamp1 As GUI.cmpTextbox
    Friend WithEvents txtNCCLogTime As GUI.cmpTextbox
    Friend WithEvents txtNCCSymbol As GUI.cmpTextbox
    Friend WithEvents txtNCCSeries As GUI.cmpTextbox
    Friend WithEvents txtNCCStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtNCCOptionType As GUI.cmpTextbox
    Friend WithEvents txtNCCCALevel As GUI.cmpTextbox
    Friend WithEvents txtNCCPermittedToTrade As GUI.cmpTextbox
    Friend WithEvents txtNCCIssuedCapital As GUI.cmpTextbox
    Friend WithEvents txtNCCCreditRating As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueRate As GUI.cmpTextbox
    Friend WithEvents txtNCCTickSize As GUI.cmpTextbox
    Friend WithEvents txtNCCName As GUI.cmpTextbox
    Friend WithEvents txtNCCOldToken As GUI.cmpTextbox
    Friend WithEvents txtNCCAssetInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCCAssetToken As GUI.cmpTextbox
    Friend WithEvents txtNCCIntrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCCExtrinsicValue As GUI.cmpTextbox
    Friend WithEvents txtNCCPurpose As GUI.cmpTextbox
    Friend WithEvents txtNCCLocalUpdateTime As GUI.cmpTextbox
    Friend WithEvents txtNCCSCID As GUI.cmpTextbox
    Friend WithEvents txtNCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtNCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtNCCFIELD4 As GUI.cmpTextbox
    Friend WithEvents txtNCCROWSTATE As GUI.cmpTextbox
    Friend WithEvents NCCToken As GUI.cmpLabel
    Friend WithEvents NCCInstrumentName As GUI.cmpLabel
    Friend WithEvents NCCSymbol As GUI.cmpLabel
    Friend WithEvents NCCSeries As GUI.cmpLabel
    Friend WithEvents NCCExpiryDate As GUI.cmpLabel
    Friend WithEvents NCCStrikePrice As GUI.cmpLabel
    Friend WithEvents NCCOptionType As GUI.cmpLabel
    Friend WithEvents NCCCALevel As GUI.cmpLabel
    Friend WithEvents NCCPermittedToTrade As GUI.cmpLabel
    Friend WithEvents NCCIssuedCapital As GUI.cmpLabel
    Friend WithEvents NCCWarningPercent As GUI.cmpLabel
    Friend WithEvents NCCFreezePercent As GUI.cmpLabel
    Friend WithEvents NCCCreditRating As GUI.cmpLabel
    Friend WithEvents NCCNormalStatus As GUI.cmpLabel
    Friend WithEvents NCCOddlotStatus As GUI.cmpLabel
    Friend WithEvents NCCSpotStatus As GUI.cmpLabel
    Friend WithEvents NCCAuctionStatus As GUI.cmpLabel
    Friend WithEvents NCCIssueRate As GUI.cmpLabel
    Friend WithEvents NCCIssueStartDate As GUI.cmpLabel
    Friend WithEvents NSEInterestPayment As GUI.cmpLabel
    Friend WithEvents NCCIssueMaturityDate As GUI.cmpLabel
    Friend WithEvents NCCBoardLotQuantity As GUI.cmpLabel
    Friend WithEvents NCCTickSize As GUI.cmpLabel
    Friend WithEvents NCCName As GUI.cmpLabel
    Friend WithEvents NCCExpulsionDate As GUI.cmpLabel
    Friend WithEvents NCCReAdmissionDate As GUI.cmpLabel
    Friend WithEvents NCCRecordDate As GUI.cmpLabel
    Friend WithEvents NCCLowPriceRange As GUI.cmpLabel
    Friend WithEvents NCCHighPriceRange As GUI.cmpLabel
    Friend WithEvents NCCNoDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents NCCNoDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents NCCEligibilityIndicator As GUI.cmpLabel
    Friend WithEvents NCCBookClosureStartDate As GUI.cmpLabel
    Friend WithEvents NCCBookClosureEndDate As GUI.cmpLabel
    Friend WithEvents NCCExerciseStartDate As GUI.cmpLabel
    Friend WithEvents NCCExerciseEndDate As GUI.cmpLabel
    Friend WithEvents NCCOldToken As GUI.cmpLabel
    Friend WithEvents NCCAssetInstrument As GUI.cmpLabel
    Friend WithEvents NCCAssetName As GUI.cmpLabel
    Friend WithEvents NCCAssetToken As GUI.cmpLabel
    Friend WithEvents NCCIntrinsicValue As GUI.cmpLabel
    Friend WithEvents NCCExtrinsicValue As GUI.cmpLabel
    Friend WithEvents NCCPurpose As GUI.cmpLabel
    ''' <summary>
    ''' Unlike the other controls, this is the plain System.Windows.Forms.ListView rather than a GUI
    ''' wrapper, so its rows are ListViewItem objects and a chosen row is read through SelectedItems
    ''' or SelectedIndices.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents lblMandatory As GUI.cmpLabel
    ''' <summary>
    ''' The search inputs are txtInstrumentName, txtOptionType and txtToken, declared apart from the
    ''' txtNCC fields that show a found record.
    ''' </summary>
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    ''' <summary>
    ''' Record dates are held in text boxes, not date pickers, so their values are strings and must
    ''' be parsed before they can be compared or used as dates.
    ''' </summary>
    Friend WithEvents txtNCCExpulsionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCReAdmissionDate As GUI.cmpTextbox
    Friend WithEvents txtNCCRecordDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCNoDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCBookClosureEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExerciseEndDate As GUI.cmpTextbox
    Friend WithEvents txtNCCIssueStartDate As GUI.cmpTextbox
    Friend WithEvents txtNCCExpiryDate As GUI.cmpTextbox
    Friend WithEvents pnlAllControls As GUI.cmpPanel
    Friend WithEvents txtNCCContractToken As GUI.cmpTextbox
    Friend WithEvents txtNCCInstrument As GUI.cmpTextbox
    Friend WithEvents txtNCCContractMaturityDate As GUI.cmpTextbox

#Region "Declarations"
    ''' <summary>
    ''' A Dim at class level is Private by default, so these fields are reachable from every partial
    ''' file of this class but not from outside it.
    ''' </summary>
    Dim rechelp As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Long is a 64-bit integer in Visual Basic .NET and compKey is a 32-bit Integer. Both start at
    ''' zero because nothing here initialises them, so zero cannot be told apart from a value that
    ''' was never set.
    ''' </summary>
    Dim nEnterResult As Long
    Dim compKey As Integer
    ''' <summary>
    ''' These reference fields start as Nothing and are not assigned in this part of the class, so
    ''' any member that reads them before they are set will throw a NullReferenceException.
    ''' </summary>
    Private frmData As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' UtilityScript is a type nested inside Utilities.UtilitiesHelper, which is why it is named
    ''' through that enclosing type even though Utilities is imported.
    ''' </summary>
    Private ufr As Utilities.UtilitiesHelper.UtilityScript
#End Region

End Class
