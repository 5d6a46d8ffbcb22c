' Declares the controls of a Windows form built on GUI.cmpForm. The controls are a find panel with
' symbol, instrument, expiry date, option type and token inputs, a contract list view beside a
' splitter, and a tab page of text boxes, labels and a checkbox for one contract's sizes, dates,
' remarks and audit values. Every control is a Friend WithEvents field, so handlers in the class
' can attach to its events with Handles clauses, and other code in the same assembly can reach it.
' Five further private fields hold two helper objects, a data object, a Long and an Integer.
Imports GUI
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ExpiryDateControl
Imports RecordSplitter
Imports DataForStocks
Imports MagicLibrary
Imports Utilities

Partial Public Class frmContractZALVITROComm
    Inherits GUI.cmpForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Search inputs: the symbol box is the GUI library's auto-complete text box, and the expiry
    ''' date uses the imported ExpiryDateControl type rather than a plain text box.
    ''' </summary>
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
    ''' <summary>
    ''' Unlike most controls here, the list and the splitter are plain Windows Forms types rather
    ''' than GUI library wrappers.
    ''' </summary>
    Friend WithEvents lstContract As System.Windows.Forms.ListView
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblInstrument As GUI.cmpLabel
    Friend WithEvents txtOptionType As GUI.cmpTextbox
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents txtToken As GUI.cmpTextbox
    Friend WithEvents tapBSECOMMContract As GUI.cmpTabPage
    ''' <summary>
    ''' On this tab, labels mostly use the MC prefix and text boxes the BCC prefix, so a label and
    ''' its box pair by the rest of the name, as lblMCTickSize does with txtBCCTickSize; some names,
    ''' such as lblMCMaxOrderSize and txtBCCMaxOrderQuantity, do not match this way.
    ''' </summary>
    Friend WithEvents lblMCContractSize As GUI.cmpLabel
    Friend WithEvents txtBCCContractSize As GUI.cmpTextbox
    Friend WithEvents txtBCCLotDenominator As GUI.cmpTextbox
    Friend WithEvents lblMCLotDenominator As GUI.cmpLabel
    Friend WithEvents txtBCCTickSize As GUI.cmpTextbox
    Friend WithEvents lblMCTickSize As GUI.cmpLabel
    Friend WithEvents txtBCCLotNumerator As GUI.cmpTextbox
    Friend WithEvents lblMCLotNumerator As GUI.cmpLabel
    Friend WithEvents txtBCCRowState As GUI.cmpTextbox
    Friend WithEvents txtBCCDailyPriceRange As GUI.cmpTextbox

    Friend WithEvents txtBCCField3 As GUI.cmpTextbox

    Friend WithEvents txtBCCField2 As GUI.cmpTextbox
    Friend WithEvents txtBCCField1 As GUI.cmpTextbox
    Friend WithEvents txtBCCID As GUI.cmpTextbox
    Friend WithEvents txtBCCSequenceId As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCCreatedAt As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedBy As GUI.cmpTextbox
    Friend WithEvents txtBCCLastUpdatedAt As GUI.cmpTextbox
    Friend WithEvents lblMandatory As GUI.cmpLabel
    Friend WithEvents txtBCCRemarks As GUI.cmpTextbox
    Friend WithEvents lblMCRemarks As GUI.cmpLabel
    Friend WithEvents chkBCCDeleted As GUI.cmpCheckbox
    Friend WithEvents lblBCCDecimalLocator As GUI.cmpLabel
    Friend WithEvents lblMCMaxOrderSize As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryEndDate As GUI.cmpLabel
    Friend WithEvents lblMCDeliveryStartDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderEndDate As GUI.cmpLabel
    Friend WithEvents lblMCTenderStartDate As GUI.cmpLabel
    Friend WithEvents lblMCEndDate As GUI.cmpLabel
    Friend WithEvents LBLMCStartDate As GUI.cmpLabel
    Friend WithEvents txtBCCDecimalLocator As GUI.cmpTextbox
    Friend WithEvents txtBCCMaxOrderQuantity As GUI.cmpTextbox
    Friend WithEvents txtBCCStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCEndDate As GUI.cmpTextbox
    Friend WithEvents txtBCCTenderStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCTenderEndDate As GUI.cmpTextbox
    Friend WithEvents txtBCCDeliveryStartDate As GUI.cmpTextbox
    Friend WithEvents txtBCCDeliveryEndDate As GUI.cmpTextbox
    Friend WithEvents lblMCFarMonthContract As GUI.cmpLabel
    Friend WithEvents txtBCCFarMonthContract As GUI.cmpTextbox

    ''' <summary>
    ''' At class level, Dim makes these fields Private and without WithEvents. Until they are
    ''' assigned, the object fields are Nothing and movieNum and flag are zero.
    ''' </summary>
    Dim utilFun As RecordHelper
    Dim movieNum As Long
    Dim flag As Integer
    Dim GetData As GetDataForStocks
    Dim util As UtilitiesHelper.UtilityScript
End Class
