' Designer half of a partial form class that inherits GUI.cmpForm: it declares the form's controls
' as WithEvents fields, per-instance and shared state, an event, constants, a timer and a native
' focus call. Dispose first releases the designer's component container and then always hands off
' to the base form. The fields shown here are only declared; their values are set wherever the
' rest of the class assigns them.
Imports GUI.Utilities
Imports System.Windows.Forms
Imports Utilities.UtilitiesHelper
Imports System.Collections.Generic
Imports Constants.TransactionConstants
Imports System.ComponentModel
Imports InheritedList
Imports UserConfiguration.UserConfig
Imports GUI.LegControlHelper
Imports System.Data.OleDb
Imports HTTPRequestHelper
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Both checks are needed: components exists only once designer code creates it, and
            ' disposing is False when called from a finalizer, where managed objects must not be
            ' touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form's cleanup still runs if disposing the component
            ' container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class bind to these controls' events through Handles
    ''' clauses, and assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents CmpPanel2 As GUI.cmpPanel
    Friend WithEvents btnAddLeg As GUI.cmpButton
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents CmpPanel3 As GUI.cmpPanel
    Friend WithEvents CmpLabel3 As GUI.cmpLabel
    Friend WithEvents cboClientType As GUI.cmpCombobox
    Friend WithEvents lblLegType As GUI.cmpLabel
    Friend WithEvents cboLegType As GUI.cmpCombobox
    Friend WithEvents CmpLabel2 As GUI.cmpLabel
    Friend WithEvents ctlbackofficeid As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents btnSubmit As GUI.cmpButton
    Friend WithEvents pnlLable As GUI.cmpPanel
    Friend WithEvents CmpLabel8 As GUI.cmpLabel
    Friend WithEvents CmpLabel11 As GUI.cmpLabel
    Friend WithEvents CmpLabel10 As GUI.cmpLabel
    Friend WithEvents CmpLabel7 As GUI.cmpLabel
    Friend WithEvents CmpLabel6 As GUI.cmpLabel
    Friend WithEvents CmpLabel5 As GUI.cmpLabel
    Friend WithEvents CmpLabel4 As GUI.cmpLabel
    Friend WithEvents CmpLabel9 As GUI.cmpLabel
    Friend WithEvents CmpLabel12 As GUI.cmpLabel
    Friend WithEvents CmpLabel13 As GUI.cmpLabel
    Friend WithEvents CmpLabel14 As GUI.cmpLabel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents btnClear As GUI.cmpButton
    Friend WithEvents chkRetainControl As GUI.cmpCheckbox
    Friend WithEvents chkAON As GUI.cmpCheckbox
    Friend WithEvents ChkIntraDel As GUI.cmpCheckbox
    Friend WithEvents CmpLabel16 As GUI.cmpLabel
    Friend WithEvents cboProClient As GUI.cmpCombobox
    Friend WithEvents lblProCli As GUI.cmpLabel
    Friend WithEvents cboProductType As GUI.cmpCombobox
    Friend WithEvents lblProdType As GUI.cmpLabel
    Friend WithEvents lblCPCODE As GUI.cmpLabel
    Friend WithEvents cboCPCode As GUI.cmpCombobox
    Friend WithEvents btnBrokerage As GUI.cmpButton

#Region "Variables Declaration"

    Private strBackOfficeId As String
    Public PRO_CLIENT_INDICATOR As Boolean
    Public RETAIN_CLIENT As Boolean
    Private _chkRetainClient As Boolean
    Public mstrTempBackOfficeId As String
    Public BACKOFFICE_ID_OF_PREVIOUS_ORDER As String
    Public CLIENT_TYPE_OF_PREVIOUS_ORDER As String
    Public CapacityGroup As String
    Public MarketID As Integer
    Private m_MultiLegOrderEntryControl As MultiLegOrderEntryControl
    Private mobjDerOrderInfo As OrderEntry.DerivativesOrderInfo
    ''' <summary>
    ''' A Public thread field; controls created on the UI thread must be reached through Invoke from
    ''' any other thread.
    ''' </summary>
    Public gobjResetControlThread As System.Threading.Thread
    Private mdecBrokapercntg As Decimal
    Private mdecBrokerage As Decimal
    Private mdecMargin As Decimal
    Private mdecFinalRate As Decimal
    Private mintLotSize As Integer
    Private mintQuantity As Integer
    Private mintContractNum As Integer
    Private mintProductCode As Integer
    Private mstrSymbol As String
    Private mstrInstrument As String
    Private mstrContractDesc As String
    Private mstrStrikePrice As String
    Private SearchControl As Search.frmSearchContracts
    ''' <summary>
    ''' Created per form instance, unlike mobjcontractList, which is Shared.
    ''' </summary>
    Public mobjTokenList As New ArrayList
#End Region

#Region "Events"
    ''' <summary>
    ''' Shared, so it is set once when the class is first used, and every form instance shares the
    ''' object GetInstance returns.
    ''' </summary>
    Public Shared mobjUtilityScip As Utilities.UtilitiesHelper.UtilityScript = Utilities.UtilitiesHelper.UtilityScript.GetInstance
    ''' <summary>
    ''' The handler signature comes from the OrderSentEventHandler delegate; subscribers attach with
    ''' AddHandler or WithEvents.
    ''' </summary>
    Public Event OrderSent As OrderSentEventHandler
#End Region

#Region "Declarations"
    Private Const INT_SEGMENT2NUM = 5
    Private Const INT_SERIALNUM = 0

    Private ResponseReturned As HTTPRequestHelper.HTTPHelper.ResponseReturned

    ''' <summary>
    ''' Shared, so its contents outlive any single form and are seen by every instance.
    ''' </summary>
    Private Shared mobjcontractList As New ArrayList
    ''' <summary>
    ''' Public Const values are copied into any calling code as literals when it is compiled.
    ''' </summary>
    Public Const NO_OF_PARAMETERS As Integer = 42
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly.
    ''' </summary>
    Private timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Binds to the Win32 SetFocus function, which returns the handle of the window that had focus
    ''' before, or IntPtr.Zero on failure.
    ''' </summary>
    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
#End Region
End Class
