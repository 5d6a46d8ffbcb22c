Partial Class frmListTrades
    Inherits GUI.cmpForm
    Implements IBaseForm

    Private components As System.ComponentModel.IContainer
    Friend WithEvents pnlSearch As GUI.cmpPanel
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboBookType As GUI.cmpCombobox
    Friend WithEvents lblBookType As GUI.cmpLabel
    Friend WithEvents pnlBookType As System.Windows.Forms.Panel
    Friend WithEvents pnlSearchResult As GUI.cmpPanel
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents btnModify As GUI.cmpButton
    Friend WithEvents btnResetFilters As GUI.cmpButton
    Friend WithEvents btnMarkForIntraday As GUI.cmpButton
    Friend WithEvents btnMarkForDelivery As GUI.cmpButton
    Friend WithEvents btnPrint As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedVirtualListfast
    Friend WithEvents lblfrmname As System.Windows.Forms.Label
    Friend WithEvents lblOrderNumber As GUI.cmpLabel
    Friend WithEvents txtOrderNumber As GUI.cmpTextbox
    Private WithEvents sbpValue As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpVWAP As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuy As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalBuyValue As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpBuyAvgPrc As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSell As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarTotalSellValue As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbarNetQty As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpSellAvgPrc As New System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtpTradeTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTrdTime As GUI.cmpLabel
    Friend WithEvents CmpLabel1 As GUI.cmpLabel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chkReloadFull As GUI.cmpCheckbox
    Friend WithEvents btnCancel As GUI.cmpButton
    Friend WithEvents lblNote As GUI.cmpLabel
    Friend WithEvents dtpToTradeTime As DateTimePicker

    Private mStrColumnHeaders(27) As String
    Private mStrColumnKeys(27) As String
    Private mObjScreenSql As LocalDb.ScreenSQL
    Private mBlnIsLoaded As Boolean
    Public mStrBookType(,) As String = {{"", ""}, {"", ""}, {"", ""}}
    Private mBlnIsFiltered As Boolean = False
    Private mHtTrades As System.Collections.Hashtable
    Private mBlnIsSearching As Boolean
    Private mStrSelectedKey As String
    Private mStrFilterValues(9) As String
    Private mBlnIsRefreshing As Boolean
    Private mStrFormTitle As String = ""
    Private mBlnIsActive As Boolean
    Private Const MAX_LIMIT As Short = 5
    Private mBlnIsModified As Boolean = False
    Private mLngTradeCount As Long = 0L
    Private mBlnIsClosing As Boolean = False
    Private mDblTotalValue As Double
    Private mObjUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS = Utilities.UtilitiesHelper.UtilityEMS.GetInstance
    Private intColTradeNumber As Short
    Private intColOrderNumber As Short
    Private intColSymbol As Short
    Private intColSeries As Short
    Private intColExpiry As Short
    Private intColStrike As Short
    Private intColOptionType As Short
    Private intColBuySell As Short
    Private intColQty As Short
    Private intColPrice As Short
    Private intColTradeTime As Short
    Private intColClient As Short
    Private intColBookType As Short
    Private intColExchange As Short
    Private intColValue As Short
    Private intColSegment As Short
    Private intColInstrument As Short
    Private intColUser As Short
    Private intColBranch As Short
    Private intColParticipant As Short
    Private intColProduct As Short
    Private intColRemarks As Short
    Private intColOrderTime As Short
    Private intColAccount As Short
    Private intColSettlement As Short
    Private intSelectedIndex As Short = -999
    Private mLngBuyQty As Long = 0L
    Private mLngSellQty As Long = 0L
    Private mBlnIsPrinting As Boolean = False
    Private mFrmModifyTrade As frmModifyTrade
    Private mBlnIsMarking As Boolean = False
    Private mObjTemporaryMW As TemporaryMW
    Private mObjSearchArgs As Search.SearchEventArgs
    Private mObjScriptCollection As Utilities.ScriptCollection
    Private mBlnIsSaving As Boolean = False
    Private mBlnIsReloading As Boolean = False

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessageW")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeFormSettings()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
