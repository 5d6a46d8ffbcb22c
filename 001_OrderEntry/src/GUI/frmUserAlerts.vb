' Holds the fields and controls for an alert entry form built on cmpForm. The controls cover
' choosing security or index, exchange and segment, a validity date, interval and count, and
' checkbox-and-value pairs for LTP, best buy and sell, trade volume, circuit limits and index
' level. Construction builds the designer controls and then calls InitializeForm. Disposal
' releases the designer's component container before handing off to the base form.
Imports GUI
Imports GUI.clsCustomDataTypes
Imports NSE.Constants
Imports Utilities
Imports NSE.Utilities
Imports NSE.Constants.BcastTransCode
Imports System.ComponentModel
Imports System.Resources

Partial Public Class frmUserAlerts
    Inherits cmpForm

#Region "Members"
    Private mMode As String
#End Region

#Region "Declarations"
    Private mRecordHelper As RecordSplitter.RecordHelper
    Private mHashTable1 As Hashtable
    Private mHashTable2 As Hashtable
    Private mHashTable3 As Hashtable
    Private mListUserAlertsForm As frmListUserAlerts
    Private mRecordId As Long
    Private mOtherRecordHelper As RecordSplitter.RecordHelper
    Private mToken As String
    Private mLTPValue As String
    Private mAlertText As String
    Private mSymbolText As String
    Private mSeriesText As String
#End Region

#Region "Constants"
    Private Const DEFAULT_ZERO As Integer = 0
#End Region

#Region "Controls"
    ''' <summary>
    ''' These are declared WithEvents, so any handler elsewhere in the class that names one of them
    ''' in a Handles clause stays wired to whatever control instance is assigned to the field.
    ''' </summary>
    Friend WithEvents pnlIndices As cmpPanel
    Friend WithEvents txtUAToken As System.Windows.Forms.TextBox
    Friend WithEvents txtUANSEToken As System.Windows.Forms.TextBox
    Friend WithEvents lblUAExchange As cmpLabel
    Friend WithEvents lblUAMarket As cmpLabel
    Friend WithEvents pnlSymbolSeries As cmpPanel
    Friend WithEvents cboLTP As cmpCombobox
    Friend WithEvents cboMBPBuy As cmpCombobox
    Friend WithEvents cboMBPSell As cmpCombobox
    Friend WithEvents cboTradeVolume As cmpCombobox
    Friend WithEvents txtMBPBuy As cmpTextbox
    Friend WithEvents txtMBPSell As cmpTextbox
    Friend WithEvents txtLTP As cmpTextbox
    Friend WithEvents txtTradeVolume As cmpTextbox
    Friend WithEvents txtLowerCircuit As cmpTextbox
    Friend WithEvents txtUpperCircuit As cmpTextbox
    Friend WithEvents pnlSecurityAlert As cmpPanel
    Friend WithEvents lblCount As cmpLabel
    Friend WithEvents lblInterval As cmpLabel
    Friend WithEvents btnCancel As cmpButton
    Friend WithEvents lblValidUpTo As cmpLabel
    Friend WithEvents cboUAEXID As cmpCombobox
    Friend WithEvents cboUASegmentId As cmpCombobox
    Friend WithEvents dtpUAValidUpto As DateTimePicker
    Friend WithEvents cboUAInterval As cmpCombobox
    Friend WithEvents txtUACount As cmpTextbox
    Friend WithEvents lblIndices As cmpLabel
    Friend WithEvents rbnUASecurity As cmpRadioButton
    Friend WithEvents rbnUAIndex As cmpRadioButton
    Friend WithEvents pnlIndexAlert As cmpPanel
    Friend WithEvents chkLTP As cmpCheckbox
    Friend WithEvents chkMBPBuy As cmpCheckbox
    Friend WithEvents chkMBPSell As cmpCheckbox
    Friend WithEvents chkTradeVolume As cmpCheckbox
    Friend WithEvents chkLowerCircuit As cmpCheckbox
    Friend WithEvents chkIndex As cmpCheckbox
    Friend WithEvents chkUpperCircuit As cmpCheckbox
    Friend WithEvents cboIndex As cmpCombobox
    Friend WithEvents txtIndex As cmpTextbox
    Friend WithEvents gbxLevels As cmpGroupBox
    Friend WithEvents CmpLabel1 As cmpLabel
    Friend WithEvents CmpLabel2 As cmpLabel
    Friend WithEvents CmpLabel3 As cmpLabel
    Friend WithEvents CmpLabel4 As cmpLabel
    Friend WithEvents CmpLabel5 As cmpLabel
    Friend WithEvents CmpLabel6 As cmpLabel
    Friend WithEvents CmpLabel7 As cmpLabel
    Friend WithEvents CmpLabel8 As cmpLabel
    Friend WithEvents rbnArbitragePercent As cmpRadioButton
    Friend WithEvents rbnArbitrageAmount As cmpRadioButton
    Friend WithEvents chkUALTPChange As cmpCheckbox
#End Region

    Public Sub New()
        InitializeComponent()
        ' This runs after InitializeComponent, so the designer-created control fields are already
        ' assigned when InitializeForm executes.
        InitializeForm()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose, not from the
        ' finalizer, because managed objects may already have been finalized on that path. A
        ' Nothing container is skipped.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' This is always reached, whatever the value of disposing, so the base form releases its
        ' own resources on both the explicit and the finalizer path.
        MyBase.Dispose(disposing)
    End Sub

End Class
