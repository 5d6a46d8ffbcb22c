' Declares the designer-generated half of a fast order entry form: its child controls, its
' disposal and the private state fields used by the rest of the partial class. The controls cover
' trigger price, book type, back-office id, client type, pro-client and delivery options, plus
' send and brokerage-details buttons. The state fields hold cash and derivatives order info,
' market and instrument identifiers, client-type and back-office values, and a timer. Dispose
' frees the designer's component container before the base form cleans up.
Option Strict On
Option Explicit On

Imports ZALRORO.UserDataStorageDB.COLUMN_KEY_SECTION
Imports Constants
Imports Utilities.Utilities
Imports Utilities.NumericTextboxValidation
Imports OrderEntry.CommonFunctions
Imports GUI.UI
Imports Utils = Utilities.Utilities


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base form's Dispose run even if releasing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from a finalizer, so managed components are
            ' left alone; components is Nothing when the designer created none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always reached, so base-class cleanup happens on every path.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Friend WithEvents txtTriggerPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblTriggerPrice As System.Windows.Forms.Label
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents cboBookType As System.Windows.Forms.ComboBox
    Friend WithEvents lblBookType As System.Windows.Forms.Label
    Friend WithEvents CmpPanel5 As System.Windows.Forms.Panel
    Friend WithEvents pnlBackOfficeId As System.Windows.Forms.Panel
    Friend WithEvents ctlBackOfficeId As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents chkRetainClient As System.Windows.Forms.CheckBox
    Friend WithEvents pnlClientType As System.Windows.Forms.Panel
    Friend WithEvents cboClientType As System.Windows.Forms.ComboBox
    Friend WithEvents lblClientType As System.Windows.Forms.Label
    Friend WithEvents pnlPro As System.Windows.Forms.Panel
    Friend WithEvents chkProClient As System.Windows.Forms.CheckBox
    Friend WithEvents btnSend As GUI.cmpButton
    Friend WithEvents chkDelivery As System.Windows.Forms.CheckBox
    Friend WithEvents lblAccount As System.Windows.Forms.Label

    Friend WithEvents btnBrokerageDetails As GUI.cmpButton

    Public Const NO_OF_PARAMETERS As Integer = 35
    Private mobjCashOrderInfo As OrderEntry.CashOrderInfo
    Private mobjDerivativesOrderInfo As OrderEntry.DerivativesOrderInfo
    Private mintMarketSegmentId As Integer
    Private mintMarketId As Integer
    Private mstrCompanyCode As String
    Private mlngInstrumentID As Long
    Private dblMaxInitialDisclosed As Double
    Private strRetainClientId As String
    Private enumFastOrderMode As OrderEntry.BuySellCashControl.MODES
    Private mblnDataServerDowninMarketWatch As Boolean

    ''' <summary>
    ''' A public mutable field, so any code holding the form can change it without going through a
    ''' property.
    ''' </summary>
    Public PRO_CLIENT_INDICATOR As Boolean
    Private mblnSendDetails As Boolean
    Private mblnDataServerDownInOrderEntry As Boolean
    ''' <summary>
    ''' Handlers must match the OrderSentEventHandler delegate signature to subscribe.
    ''' </summary>
    Public Event OrderSent As OrderSentEventHandler

    Private mblnShowMessageUpfrontCheck As Boolean
    Private mblnIsPopupClosed As Boolean
    Public mobjContractBase As Utilities.ContractBase
    Private mstrUndvarAvailabilityFNO As String
    Private mstrUndvarAvailabilityCurr As String
    Private mstrUndvarAvailabilitySacm As String()
    ''' <summary>
    ''' Dim at class level has Private access by default, like the fields around it.
    ''' </summary>
    Dim objHttpResponse As HTTPRequestHelper.HTTPHelper.ResponseReturned
    Private mstrBackOfficeIdText As String
    Private mstrBackOfficeIdValue As String
    Private mstrClientTypeValue As String
    Private mstrClientTypeText As String
    Private mstrPrevBOID As String
    Private mstrPrevClientType As String
    Private mstrFromApp As String
    Private mstrFromAppFromClient As String
    Private mstrText1 As String
    Private mstrText2 As String
    Private mstrText3 As String
    Private mstrText4 As String
    Private mstrCashEQMarketStatus As String
    Private mobjTimerOnErrorGoBack As Timer


    ''' <summary>
    ''' With ExactSpelling, the runtime binds to the user32 export named exactly SetFocus, with no A
    ''' or W suffix. SetLastError lets callers read a failure code through
    ''' Marshal.GetLastWin32Error. The Win32 function returns the handle of the window that
    ''' previously had focus, or zero on failure.
    ''' </summary>
    <System.Runtime.InteropServices.DllImportAttribute("user32", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function SetFocus(ByVal p0 As IntPtr) As IntPtr
    End Function
End Class
