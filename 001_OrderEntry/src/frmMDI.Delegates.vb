' Declares the delegate types frmMDI uses to hand work across threads, each fixing the exact
' parameter list that a target method must have. It also declares a private status enum and two
' structures, one of them laid out for marshaling to native code. MessageProperties is a separate
' plain class that bundles a form name, column name, text value, colour and font into one object,
' so a value can travel together with its display styling.
Option Explicit On
Imports System.Runtime.InteropServices

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


#Region "Delegates"
    'Controls created on another thread cannot be updated directly
    Public Delegate Sub MessageArrivedDelegate(ByVal pstrMessage As String)
    ''' <summary>
    ''' SetDelegatedMessage and ActivityLogSetDelegatedMessage have identical signatures but are
    ''' distinct types, so a variable of one cannot hold an instance of the other, and each call
    ''' site must construct the type it expects.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub ActivityLogSetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)


    Public Delegate Sub NetPositionSetDelegatedMessage(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pstrData As String)
    Public Delegate Sub OrdersSetDelegatedMessage(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub TradesSetDelegatedMessage(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrTrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdOrdNum As String, ByRef pobjRecordHelper As RecordSplitter.RecordHelper)
    Public Delegate Sub SetTextToToolStripStatusLabelDelegate(ByRef sender As ToolStripStatusLabel, ByVal pstrText As String)

    Public Delegate Sub SetBorderStyleToToolStripStatusLabelDelegate(ByRef sender As ToolStripStatusLabel, pstrValue As System.Windows.Forms.BorderStyle)
    ''' <summary>
    ''' sender is typed Object here, so a target method must cast it to the concrete control before
    ''' it reads or sets text.
    ''' </summary>
    Public Delegate Sub SetTextToUIControlDelegate(ByRef sender As Object, ByVal pstrText As String)

#Region "Delegates for Queue - lockless singleton - 'FullAccess' to full access to currently signed in user - 'IndicesDeligate' to Update all Index Forms  "
    ''' <summary>
    ''' These are private, so only code inside frmMDI can create or invoke them.
    ''' </summary>
    Private Delegate Sub FullAccess(pstrResult As String)
    Private Delegate Sub IndicesDeligate(pobjInstantViews As Utilities.UtilitiesHelper.Indices)
#End Region

    Private Delegate Sub SetButtonProperties(pintButtonType As Integer, _
                                             pstrButtonText As String, pblnEnable As Boolean)

    Public Delegate Sub del_ClientMapRefreshForm(pstrResult As String)


    Public Delegate Sub del_RefreshForm(pstrResult As String)

    Public Delegate Sub del_SpHoldingsRefreshForm(pstrResult As String)


    Public Delegate Sub del_PrintExcelOrder(pstrMessage As String)

    Public Delegate Sub del_UpdateIndexForms(pstrBroadCastMsg As String)
    Private Delegate Sub SetDelegatedMessageWithOptionalParameters(ByVal pstrResult As String, ByVal pstrAdditionalParam() As String)

    ''' <summary>
    ''' These take no parameters, so any event declared with one of them passes its handlers no
    ''' sender and no data.
    ''' </summary>
    Public Delegate Sub ZALROROSummaryEventEventHandler()
    Public Delegate Sub RefreshActivityLogAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshNetPositionBookAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshOrderBookAfterPartialDownloadEventHandler()
    Public Delegate Sub RefreshTradeBookAfterPartialDownloadEventHandler()

    Private Delegate Sub RefreshDelegate()
    Private Delegate Sub UpdateUIDelegate()
    Private Delegate Sub LoadFormsDelegate()
    Private Delegate Sub CloseFormsDelegate()
    Private Delegate Sub ClearStatusDelegate()
    Private Delegate Sub StringMessageDelegate(pstrMessage As String)
    Private Delegate Sub BroadcastMessageDelegate(pstrBroadCastMsg As String)
    Private Delegate Sub RecordHelperDelegate(pobjRecordHelper As RecordSplitter.RecordHelper)
    Private Delegate Sub SetEnabledDelegate(pblnEnable As Boolean)
    ''' <summary>
    ''' These repeat the signatures of the public ToolStripStatusLabel and UI-control delegates
    ''' above but are private to frmMDI, and as separate types their instances are not
    ''' interchangeable with the public ones.
    ''' </summary>
    Private Delegate Sub SetLabelTextDelegate(ByRef sender As ToolStripStatusLabel, pstrText As String)
    Private Delegate Sub SetLabelBorderStyleDelegate(ByRef sender As ToolStripStatusLabel, pstrValue As System.Windows.Forms.BorderStyle)
    Private Delegate Sub SetControlTextDelegate(ByRef sender As Object, pstrText As String)

#End Region

#Region "Decleration"
    ''' <summary>
    ''' The values are explicit and not contiguous, so an integer matches a named member only when
    ''' it equals one of them exactly; for example, 5 still converts to StatusCode but matches no
    ''' member.
    ''' </summary>
    Private Enum StatusCode As Integer
        Connected = 1
        Disconnected = 2
        Reconnecting = 3
        LoggedIn = 4
        LoggedOut = 8
        Closed = 13
    End Enum

    ''' <summary>
    ''' Sequential layout keeps the fields in declaration order, and the Unicode char set marshals
    ''' szText as a UTF-16 string whenever the structure is passed to native code.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure MessageInfo
        Public cbSize As UInteger
        Public szText As String
        Public hWnd As IntPtr
        Public lParam As IntPtr
    End Structure

    ''' <summary>
    ''' This structure has no layout attribute, so it gets the default sequential layout for
    ''' structures; it has no string fields, so the char set makes no difference.
    ''' </summary>
    Private Structure NativeInfo
        Public cbSize As UInteger
        Public hWnd As IntPtr
        Public hInstance As IntPtr
        Public dwFlags As UInteger
        Public dwStyle As UInteger
        Public dwId As UInteger
        Public hData As IntPtr
        Public dwCount As UInteger
        Public hIcon As IntPtr
        Public hMenu As IntPtr
        Public dwTimeout As UInteger
        Public dwReserved As UInteger
    End Structure
#End Region

End Class

#Region "Excel Integration"

''' <summary>
''' Holds only what callers set: strings that were never assigned read as Nothing, the colour reads
''' as Color.Empty and the font reads as Nothing.
''' </summary>
Public Class MessageProperties
    Private pstrFormName As String
    Private pstrColumnName As String
    Private pstrValue As String
    Private pclrForeColor As System.Drawing.Color
    Private pfntBuySellFont As System.Drawing.Font

    Public Property Value() As String
        Get
            Return pstrValue
        End Get
        Set(ByVal value As String)
            pstrValue = value
        End Set
    End Property

    Public Property ColumnName() As String
        Get
            Return Me.pstrColumnName
        End Get
        Set(ByVal value As String)
            pstrColumnName = value
        End Set
    End Property

    Public Property FormName() As String
        Get
            Return Me.pstrFormName
        End Get
        Set(ByVal value As String)
            pstrFormName = value
        End Set
    End Property

    Public Property BuySellColor() As System.Drawing.Color
        Get
            Return Me.pclrForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            pclrForeColor = value
        End Set
    End Property


    ''' <summary>
    ''' Stores the Font reference it is given rather than a copy, so disposing that font elsewhere
    ''' leaves this property pointing at a disposed object.
    ''' </summary>
    Public Property BuySellFont() As System.Drawing.Font
        Get
            Return Me.pfntBuySellFont
        End Get
        Set(ByVal value As System.Drawing.Font)
            pfntBuySellFont = value
        End Set
    End Property


End Class

#End Region
