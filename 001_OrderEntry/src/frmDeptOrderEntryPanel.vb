' A department order entry form, split across partial class files, holds the designer controls for
' an order's fields, grouped one panel per field. It exposes two events, OrderSent and
' ForceFullOrderSent, whose handlers receive a message string and a buy/sell indicator. The
' constructor builds the controls first and then calls JoinDesignerControls. Private fields keep
' mouse-drag state, a dialog flag, and saved symbol and dialog positions between calls. Dispose
' releases the designer's component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Handlers receive two strings, a message and a buy/sell indicator, as fixed by
    ''' OrderSentEventHandler.
    ''' </summary>
    Public Event OrderSent As OrderSentEventHandler

    ''' <summary>
    ''' This event takes the same arguments as OrderSent but uses its own delegate type, so a
    ''' handler is attached by signature and not by a shared delegate.
    ''' </summary>
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler

    Public Delegate Sub OrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The container is released only on an explicit Dispose, not from a finalizer. The
            ' Nothing check covers a form whose designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Properties for Order Entry Control
    Friend WithEvents pnlTop As GUI.cmpPanel
    Friend WithEvents pnlBottom As GUI.cmpPanel

    Friend WithEvents pnlSymbol As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel

    Friend WithEvents pnlValue As GUI.cmpPanel
    Friend WithEvents txtValue As GUI.cmpTextbox
    Friend WithEvents lblValue As GUI.cmpLabel

    Friend WithEvents lblPrice As GUI.cmpLabel

    Friend WithEvents pnlQuantity As GUI.cmpPanel
    Friend WithEvents txtVolume As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel

    Friend WithEvents pnlBackOfficeId As GUI.cmpPanel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnlTextBox As GUI.cmpPanel
    Friend WithEvents lblBackOfficeId As GUI.cmpLabel

    Friend WithEvents pnlAON As GUI.cmpPanel
    Friend WithEvents chkAON As GUI.cmpCheckbox

    Friend WithEvents pnlDisclosedQty As GUI.cmpPanel
    ''' <summary>
    ''' Some fields use plain WinForms TextBox and others use GUI.cmpTextbox, so shared code that
    ''' handles both kinds must not assume the GUI type.
    ''' </summary>
    Friend WithEvents txtDisclosedVolume As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedQty As GUI.cmpLabel

    Friend WithEvents pnlGoogTill As GUI.cmpPanel
    Friend WithEvents dtpGoodTillDate As System.Windows.Forms.DateTimePicker

    Friend WithEvents pnlOrderRetention As GUI.cmpPanel
    Friend WithEvents cboGoodTillCancel As GUI.cmpCombobox
    Friend WithEvents lblOrderRetention As GUI.cmpLabel


    Friend WithEvents pnlSettlementType As GUI.cmpPanel
    Friend WithEvents cboSettlementType As GUI.cmpCombobox
    Friend WithEvents lblSettlementType As GUI.cmpLabel


    Friend WithEvents pnlISIN As GUI.cmpPanel
    Friend WithEvents txtISIN As GUI.AutoCompleteTextBox
    Friend WithEvents lblISIN As GUI.cmpLabel

    Friend WithEvents pnlEstAccuredInterest As GUI.cmpPanel
    Friend WithEvents txtAccruedInterest As System.Windows.Forms.TextBox
    Friend WithEvents lblAccruedInterest As GUI.cmpLabel

    Friend WithEvents pnlConsideration As GUI.cmpPanel
    Friend WithEvents txtConsideration As System.Windows.Forms.TextBox
    Friend WithEvents lblConsideration As GUI.cmpLabel

    Friend WithEvents pnlBuySellButton As GUI.cmpPanel
    Friend WithEvents btnBuySell As System.Windows.Forms.Button

    Friend WithEvents pnlClientType As GUI.cmpPanel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblClientType As GUI.cmpLabel

    Friend WithEvents pnlYield As GUI.cmpPanel
    Friend WithEvents txtYield As System.Windows.Forms.TextBox
    Friend WithEvents lblYield As GUI.cmpLabel


    Friend WithEvents pnlDisclosedValue As GUI.cmpPanel
    Friend WithEvents txtDisclosedValue As System.Windows.Forms.TextBox
    Friend WithEvents lblDisclosedValue As GUI.cmpLabel

    Friend WithEvents pnlSegment As GUI.cmpPanel
    Friend WithEvents lblSegment As GUI.cmpLabel
    Friend WithEvents txtSegment As System.Windows.Forms.TextBox

    Friend WithEvents pnlFaceValue As GUI.cmpPanel
    Friend WithEvents txtFaceValue As System.Windows.Forms.TextBox
    Friend WithEvents lblFaceValue As GUI.cmpLabel

    Friend WithEvents pnlNegotiate As GUI.cmpPanel
    Friend WithEvents chkNegotiate As GUI.cmpCheckbox


    Friend WithEvents pnlNegotiatingClients As GUI.cmpPanel
    Friend WithEvents txtNegotiateClients As System.Windows.Forms.TextBox

    Friend WithEvents pnlMarket As GUI.cmpPanel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel

#Region "Private Members"

    Private rhOrderReply As HTTPRequestHelper.HTTPHelper.ResponseReturned

    Private objDeptOrderEntry As OrderEntry.DeptOrderEntry

#End Region

#Region "Mouse Events For Moving Form"

    ''' <summary>
    ''' This drag state lasts across separate mouse events, so it is kept in fields rather than in
    ''' locals.
    ''' </summary>
    Private startPoint As Point
    Private dragging As Boolean

#End Region

    ''' <summary>
    ''' A class-level Dim is Private. The flag starts as False until some other code sets it.
    ''' </summary>
    Dim isDialog As Boolean = False

    Private symbolLocation As Point

    ''' <summary>
    ''' Both coordinates start at zero, so an unset symbol position reads as (0, 0).
    ''' </summary>
    Private m_intSymbolX As Integer = 0
    Private m_intSymbolY As Integer = 0

    ''' <summary>
    ''' Until assigned, these hold Point.Empty and Size.Empty, which are all zeros.
    ''' </summary>
    Private dlgLocation As Point
    Private dlgSize As Size

#Region "Order Entry Methods"

    Public Sub New()
        InitializeComponent()
        ' This call runs after InitializeComponent, so every designer-created control already
        ' exists when it runs.
        JoinDesignerControls()
    End Sub

#End Region

End Class
