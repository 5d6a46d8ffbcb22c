' Declares the fields of a partial user control, derived from GUI.cmpUserControl, whose parts are
' checkboxes, combo boxes, text boxes, labels, buttons, a date picker, an order-type list box and
' a contract selector. The constructor runs base construction and then InitializeComponent, and
' Dispose releases the components container before passing to the base class. The member variables
' hold search forms, helper objects, selected ids and arrays of earlier string values, and one
' script helper is Shared across every instance. Option Strict Off lets assignments convert
' between types implicitly at run time.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class TradingRights
    Inherits GUI.cmpUserControl

#Region "----------Member variables----------"
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Typed Long despite the str prefix, as are the two selected-id fields below. Under Option
    ''' Strict Off a String assigned here is converted at run time, so "42" becomes 42, while
    ''' non-numeric text throws InvalidCastException.
    ''' </summary>
    Dim mstrUserId As Long
    Dim mfrmFindUser As Search.frmUserSearch
    Dim mstrSelectedUserId As Long
    Dim mstrSelectedUSID As Long
    Dim mlngSelectedBackOfficeId As Long
    Dim mlngSelectedProfileId As Long
    Dim mobjfrmSearchProfile As Search.frmProfileSearch
    ''' <summary>
    ''' Starts filled with empty strings instead of Nothing, so reading any element within its fixed
    ''' length needs no null check. An index past its upper bound throws IndexOutOfRangeException.
    ''' </summary>
    Dim arStrMyPreviousValues() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
    Dim mblnDefaultValue As Boolean
    Dim menumIsEditMode As Boolean

    Dim mblnInSelectionMode As Boolean

    Dim mblnSelection As Boolean

    Private mfrmBOParent As System.Windows.Forms.Form

    Private mSYNEVELDataForStocks As DataForStocks.GetDataForStocks
    Private mfrmParent As System.Windows.Forms.Form
    Private mUtilityConnParameters As Utilities.UtilitiesHelper.UtilityConnParameters
    ''' <summary>
    ''' Public Shared, so a single helper is seen by every TradingRights control and by outside
    ''' code. Assigning it from one control replaces it for all of them.
    ''' </summary>
    Public Shared mobjUtilityScript As Utilities.UtilitiesHelper.UtilityScript
    Private mUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
    Private mobjListTradingRights As UserConfiguration.ListTradingRights

    Private mstrTraderLoginId As String
    Private mstrTraderBackOfficeId As String

    Private mblnNeedToCheckValue As Boolean
    ''' <summary>
    ''' Starts at -1, which lies outside the 0 to 2 range of CheckState values, so it cannot equal
    ''' any checkbox state until it is assigned.
    ''' </summary>
    Private mintStateOfchk As Integer = -1
    Private Selectall As Boolean = True
    Private mblnIsFirstTime As Boolean = True

    ''' <summary>
    ''' For WithEvents fields, assigning a new control detaches the Handles-clause handlers from the
    ''' old control and attaches them to the new one. While a field is Nothing, its handlers receive
    ''' no events.
    ''' </summary>
    Friend WithEvents lblRemarks As GUI.cmpLabel
    Friend WithEvents txtTRGFIELD4 As GUI.cmpTextbox
    Friend WithEvents cboProduct As GUI.cmpCombobox
    Friend WithEvents lblProduct As GUI.cmpLabel

    Private mfrmSearchContracts As Search.frmSearchContracts
    ''' <summary>
    ''' Holds five elements, at indexes 0 through 4, and each starts as an empty string.
    ''' </summary>
    Private arStrContractValues() As String = {"", "", "", "", ""}
#End Region

#Region "----------Properties----------"
#End Region

#Region "----------Form Event Procedures----------"
    Public Sub New()
        ' MyBase.New has to be the first statement here, so anything InitializeComponent builds
        ' sits on an already constructed base control.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only when disposing is True, meaning an explicit
        ' Dispose call. During finalization other managed objects may already be finalized, so
        ' only the base call runs.
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs last on both paths, after this class has released its own container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents txtTRGUSID As GUI.cmpTextbox
    Friend WithEvents cmbExchange As GUI.cmpCombobox
    Friend WithEvents cmbSegment As GUI.cmpCombobox
    Friend WithEvents grpTRGPermissions As GUI.cmpGroupBox
    Friend WithEvents chkCancelForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffForOtherAllowed As GUI.cmpCheckbox
    Friend WithEvents chkModificationAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSquareOffAllowed As GUI.cmpCheckbox
    Friend WithEvents chkSellAllowed As GUI.cmpCheckbox
    Friend WithEvents chkBuyAllowed As GUI.cmpCheckbox
    Friend WithEvents chkCancellationAllowed As GUI.cmpCheckbox

    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents lblSegment As GUI.cmpLabel
#End Region

#Region "----------Form Element Events----------"
    Friend WithEvents txtTRGFIELD41 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD1 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD3 As GUI.cmpTextbox
    Friend WithEvents txtTRGFIELD2 As GUI.cmpTextbox
    Friend WithEvents txtOptType As GUI.cmpTextbox
    Friend WithEvents txtStrikePrice As GUI.cmpTextbox
    Friend WithEvents txtInstrumentName As GUI.cmpTextbox
    Friend WithEvents txtOrderType As GUI.cmpTextbox
    Friend WithEvents txtBrokerId As GUI.cmpTextbox
    Friend WithEvents txtUserLevel As GUI.cmpTextbox
    Friend WithEvents txtSecurityGroup As GUI.cmpTextbox

    Friend WithEvents lblTRGFIELD2 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD1 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD3 As GUI.cmpLabel
    Friend WithEvents lblTRGFIELD4 As GUI.cmpLabel
    Friend WithEvents lblOptionType As GUI.cmpLabel
    Friend WithEvents lblInstName As GUI.cmpLabel
    Friend WithEvents lblExpiryDate As GUI.cmpLabel
    Friend WithEvents lblStrikePrice As GUI.cmpLabel
    Friend WithEvents lblTRGType As GUI.cmpLabel
    Friend WithEvents lblTRGBRID As GUI.cmpLabel
    Friend WithEvents lblUSERLEVEL As GUI.cmpLabel
    Friend WithEvents lblSecurityGroup As GUI.cmpLabel

    Friend WithEvents btnFindUser As GUI.cmpButton
    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtExpiryDate As GUI.cmpTextbox
    Friend WithEvents lblOtherUsers As GUI.cmpLabel
    Friend WithEvents lblSelf As GUI.cmpLabel
    Friend WithEvents txtUSLOGINID As GUI.cmpTextbox
    Friend WithEvents pnlSymbolSeries As GUI.cmpPanel
    Friend WithEvents txtSymbol As GUI.cmpTextbox
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents btnFindSymbol As GUI.cmpButton
    Friend WithEvents btnFindContract As GUI.cmpButton
    Friend WithEvents lblTRGSeries As GUI.cmpLabel
    ''' <summary>
    ''' This is an AutoCompleteTextBox, while the other text fields declared here are cmpTextbox, so
    ''' code that handles all text fields alike has to allow for its type.
    ''' </summary>
    Friend WithEvents txtTRGSeries As GUI.AutoCompleteTextBox
    Friend WithEvents cmdClose As GUI.cmpButton
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents txtUSBackOfficeId As GUI.cmpTextbox
    Friend WithEvents btnClearContract As GUI.cmpButton
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents cmbMarket As GUI.cmpCombobox

    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    ''' <summary>
    ''' These two are plain Windows Forms controls rather than GUI wrappers, so they lack whatever
    ''' behaviour the cmp classes add.
    ''' </summary>
    Friend WithEvents dtpTRGValidTill As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbxTRGOrderType As System.Windows.Forms.ListBox
    Friend WithEvents txtTRGPFID As GUI.cmpTextbox
    Friend WithEvents cboUserLevel As GUI.cmpCombobox
    Friend WithEvents lblPFName As GUI.cmpLabel
    Friend WithEvents txtUSProfileId As GUI.cmpTextbox
    Friend WithEvents btnProfileSearch As GUI.cmpButton
    Friend WithEvents pnlProfile As GUI.cmpPanel
    Friend WithEvents lblOtherPermissions As GUI.cmpLabel
    Friend WithEvents chkBroadcastAllowed As GUI.cmpCheckbox
    Friend WithEvents chkProOrdersAllowed As GUI.cmpCheckbox
    Friend WithEvents ChkTradRightsAll As GUI.cmpCheckbox
    'category
    Friend WithEvents cboTRGCategory As GUI.cmpCombobox
    Friend WithEvents lblCategory As GUI.cmpLabel
    Friend WithEvents lblLevel As GUI.cmpLabel

#End Region

#Region "----------Methods----------"
#End Region

End Class
