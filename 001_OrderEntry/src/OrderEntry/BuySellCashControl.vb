' Partial declaration of a cash-market buy/sell order entry control that extends a shared base
' control and implements IBuySellControl. It holds the designer-bound input controls, per-instance
' order state, and Shared defaults and previous-order values. The constructor runs
' InitializeComponent first, then JoinDesignerControls, so the second call runs after the designer
' controls exist. Many fields are Shared, so every instance of the control reads and writes the
' same value.
Imports GUI
Imports Utilities
Imports MultiLegMW
Imports KeyMaps
Imports System.Threading
Imports System.Timers
Imports System.Web

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboOrderRetentionStatus As GUI.cmpCombobox
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel
    Friend WithEvents lblTriggerPrice As GUI.cmpLabel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel
    Friend WithEvents lblUserReason As GUI.cmpLabel
    Friend WithEvents txtUserReason As GUI.cmpTextbox
    Friend WithEvents txtSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents btnSaveModifiedOrder As GUI.cmpButton
    Friend WithEvents cboDMABrokers As GUI.cmpCombobox
    Friend WithEvents lblDMABrokers As GUI.cmpLabel
    Friend WithEvents txtSymbolNse As GUI.AutoCompleteTextBox
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents txtScripCode As GUI.cmpTextbox

#Region "Variable Declarations"
    Private mstrSegmentOfPreviousOrder As String = strNULL
    Private mlngOrderNoOfPreviousOrder As Int64
    Private mobjBusinessLogic As BusinessLogic
    Private ObjCashOrder As CashOrderEntry = New CashOrderEntry()

    Private mChangedOrderDetails As ChangedOrderDetails

    ''' <summary>
    ''' VB array bounds are upper bounds, so 41 gives 42 slots, indexed 0 to 41.
    ''' </summary>
    Private mstrFieldValue(41) As Object 'The fields and their values are temporarily stored in this array, so that they can be restored, if the value entered via keypress is not valid. 
    ''' <summary>
    ''' Shared, so the group-order flag is one value for all open controls, not one per control.
    ''' </summary>
    Private Shared mblnIsGroupOrder As Boolean

    Public Shared DefaultProClient As Boolean
    Public Shared SpeculativeUser As Boolean
    Public Shared DefaultInstitutionalOrders As Boolean

    ''' <summary>
    ''' A Shared event attaches handlers to the class, so raising it reaches subscribers regardless
    ''' of which instance they registered through.
    ''' </summary>
    Public Shared Event PrintOrder As PrintOrderEventHandler
    Public Delegate Sub PrintOrderEventHandler()
    Public Event SaveArbitrageOrder As SaveArbitrageOrderEventHandler

    Public mlbnIsSameMkt As Boolean
#End Region

#Region "Variable Declaration"

    Public lbInitialiseControls As Boolean = True
#End Region

#Region "Constants"
    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String
    Public Shared SEGMENT_VALUES As String
#End Region

#Region "Properties"
    Public Event ReturnOrderValues As ReturnOrderValuesEventHandler
#End Region


#Region "Form Load / Unload / Key Events"

    Public Shared SymbolEquityNse() As String
    Public Shared SymbolEquityZalvitro() As String

    ''' <summary>
    ''' An upper bound of 15 - 1 = 14 gives 15 elements, indexed 0 to 14, in this array and in
    ''' mstrOptionType.
    ''' </summary>
    Dim mstrExpiryDate(15 - 1) As String
    Dim mstrOptionType(15 - 1) As String
#End Region

#Region "Constructor And Variable Declaration"
    Private objfrmOrd As frmOrderDetails
#End Region

#Region "Constructor And Dispose"

    Public Sub New()
        InitializeComponent()
        JoinDesignerControls()
    End Sub

    ''' <summary>
    ''' When disposing is False, the component container is left alone and only the base class is
    ''' called.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Variable Declarations "


    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SetFocusToOrderBook As SetFocusToOrderBookEventHandler

    ''' <summary>
    ''' This field is per instance, while the previous-order values below are Shared across
    ''' instances.
    ''' </summary>
    Dim mstrInvestorType As String
#End Region
    Private mDPVolume As Integer
    Private mblnIsOrdTypeSLM As Boolean
    Private mblnIsClosePosition As Boolean
    Public gblnIsSOROrder As Boolean

    ''' <summary>
    ''' Each control gets its own Stopwatch, so timings from different controls never mix.
    ''' </summary>
    Private mthreadStopWatch As New System.Diagnostics.Stopwatch
    ''' <summary>
    ''' A per-instance lock object, so a SyncLock on it serializes work only within one control, not
    ''' across controls.
    ''' </summary>
    Dim mobjLockOrdEntryCash As New Object

    ''' <summary>
    ''' Win32 SetFocus takes a window handle and returns the handle that previously had focus.
    ''' </summary>
    Private Declare Function SetFocus Lib "user32" Alias "SetFocus" (ByVal hwnd As IntPtr) As IntPtr
    Dim mstrPreviousExchangeSeg As String = ""


    Dim mdtDefaultColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("")
    Dim mdtYellowColor As System.Drawing.Color = System.Drawing.ColorTranslator.FromHtml("")

#Region "Multi-Currency Changes (349)"

#End Region


    Dim mblnIsloSliceOrderSent As Boolean


    Dim mstrTriggerPriceValue As String = ""
    Dim wasCapsLockOn As Boolean = False
    Dim _timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' This holds the previous order's segment at class level, unlike the per-instance
    ''' mstrSegmentOfPreviousOrder, and it is Private while the three fields below are Public.
    ''' </summary>
    Private Shared SEGMENT_OF_PREVIOUS_ORDER As String = ""
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Public Shared CLIENT_TYPE_OF_PREVIOUS_ORDER As String = ""
    Public Shared mstrTempBackOfficeId As String = ""
End Class
End Namespace
