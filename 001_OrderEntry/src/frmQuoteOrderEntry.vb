' Declares the order-entry form's controls, its per-instance selection and strategy state,
' settings shared by every instance, and the events it can raise. The constructor builds the
' designer controls first and only then calls JoinDesignerControls, so anything that method
' touches already exists. Dispose releases the designer component container before handing off to
' the base cmpForm. The string fields start as empty strings rather than Nothing, so reading one
' before a selection is made gives "" instead of a null reference.
Imports Utilities

Partial Public Class frmQuoteOrderEntry
    Inherits GUI.cmpForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose. When the finalizer path passes
        ' False they are left alone, because those objects may already have been finalized.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so cmpForm always gets its own
        ' cleanup.
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses. Assigning a
    ''' new control to one of these fields moves the handlers to that control.
    ''' </summary>
    Friend WithEvents lblStrategyName As GUI.cmpLabel
    Friend WithEvents txtStrategyName As GUI.cmpTextbox
    Friend WithEvents lblUser As GUI.cmpLabel
    Friend WithEvents cboExchange As GUI.cmpCombobox
    Friend WithEvents lblExchange As GUI.cmpLabel
    Friend WithEvents cboMarket As GUI.cmpCombobox
    Friend WithEvents lblMarket As GUI.cmpLabel
    Friend WithEvents pnlStaticControls As GUI.cmpPanel
    Friend WithEvents pnlScripSelector As GUI.cmpPanel
    Friend WithEvents lblSymbol As GUI.cmpLabel
    Friend WithEvents ctlSymbol As GUI.AutoCompleteTextBox
    Friend WithEvents lblSeries As GUI.cmpLabel
    Friend WithEvents txtSeries As GUI.cmpTextbox
    Friend WithEvents ctlContractSelector As ContractSelector.ContractSelector
    Friend WithEvents pnlSecuritySearch As GUI.cmpPanel
    Friend WithEvents pnlContractSearch As GUI.cmpPanel
    Friend WithEvents pnlScheme As GUI.cmpPanel
    Friend WithEvents lblSellPrice As GUI.cmpLabel
    Friend WithEvents txtBuyPrice As GUI.cmpTextbox
    Friend WithEvents txtQuantity As GUI.cmpTextbox
    Friend WithEvents txtSellPriceDiff As GUI.cmpTextbox
    Friend WithEvents txtSellPrice As GUI.cmpTextbox
    Friend WithEvents lblQuantity As GUI.cmpLabel
    Friend WithEvents lblBuyLimitPrice As GUI.cmpLabel
    Friend WithEvents lblSellPriceDifference As GUI.cmpLabel
    Friend WithEvents lblFrequency As GUI.cmpLabel
    Friend WithEvents cboFrequency As GUI.cmpCombobox
    Friend WithEvents lblNoOfRounds As GUI.cmpLabel
    Friend WithEvents txtRounds As GUI.cmpTextbox
    Friend WithEvents lblDuration As GUI.cmpLabel
    Friend WithEvents btnStart As GUI.cmpButton
    Friend WithEvents btnPause As GUI.cmpButton
    Friend WithEvents btnStop As GUI.cmpButton
    Friend WithEvents bntCancel As GUI.cmpButton
    Friend WithEvents btnSave As GUI.cmpButton
    Friend WithEvents txtDuration As GUI.cmpTextbox
    Friend WithEvents pnlButtons As GUI.cmpPanel
    Friend WithEvents pnlSummary As GUI.cmpPanel
    Friend WithEvents lblCurrentSummary As System.Windows.Forms.Label
    Friend WithEvents lblStartTime As System.Windows.Forms.Label
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblBuy As System.Windows.Forms.Label
    Friend WithEvents lblSell As System.Windows.Forms.Label
    Friend WithEvents lblExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblQuantityExecuted As System.Windows.Forms.Label
    Friend WithEvents lblQuantityPending As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblBuyExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblBuyPendingLots As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingRounds As System.Windows.Forms.Label
    Friend WithEvents lblSellExecutedLots As System.Windows.Forms.Label
    Friend WithEvents lblSellPendingLots As System.Windows.Forms.Label
    Friend WithEvents btnTrade As GUI.cmpButton
    Friend WithEvents btnOrderDetails As GUI.cmpButton
    Friend WithEvents chkRetainClient As GUI.cmpCheckbox
    Friend WithEvents pnlName As GUI.cmpPanel
    Friend WithEvents pnlExMktLogin As GUI.cmpPanel
    Friend WithEvents lblConfirm As System.Windows.Forms.Label
    Friend WithEvents ctlUserControl As LoginBackOfficeIdControl.BackOffice
    Friend WithEvents pnQuotelDetails As GUI.cmpPanel
    Friend WithEvents pnlScripSearch As GUI.cmpPanel
    Friend WithEvents chkProClient As GUI.cmpCheckbox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents chkAutoUpgradeQuote As GUI.cmpCheckbox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Exchange, market and the scrip fields below hold this form instance's current instrument
    ''' selection. Because they are instance fields, each open form keeps its own selection.
    ''' </summary>
    Dim intExchange As Integer
    Dim intMarket As Integer
    Dim strSymbol As String = ""
    Dim strSeries As String = ""
    Dim strExpiryDate As String = ""
    Dim strStrikePrice As String = ""
    Dim strOptionType As String = ""
    Dim strInstrument As String = ""
    Dim strBackOfficeId As String = ""
    Dim lngToken As Long
    Private objScript As IScript
    Dim arrOrders As ArrayList
    ''' <summary>
    ''' Initialised True, so a freshly constructed form reports itself as being on its first load.
    ''' </summary>
    Dim blnFirstLoad As Boolean = True
    Dim shtRetryCount As Short
    ''' <summary>
    ''' Shared, so there is one value for the whole application. A change made through any form
    ''' instance is seen by every other instance and by forms opened later; it starts as True.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean = True
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True
    ''' <summary>
    ''' Also shared, so the string outlives the form that set it and is visible to the next
    ''' order-entry form.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""
    Dim objStrategyDetails As ZALRORO.StrategyDetails
    Public Shared DefaultProClient As Boolean
    Dim intQuoteId As Integer
    Dim blnIsModify As Boolean
    ''' <summary>
    ''' Round counting starts at 1, not 0.
    ''' </summary>
    Dim intRound As Integer = 1
    ''' <summary>
    ''' Gives the focus to the program's window of the handle, as user32's SetFocus does (which
    ''' Mono lacks).
    ''' </summary>
    Private Sub SetFocus(ByVal hWnd As IntPtr)
        ' Control.FromHandle returns Nothing when the handle does not belong to a Windows Forms
        ' control in this process, such as a foreign window or a zero handle. In that case the
        ' call quietly does nothing.
        Dim lobjControl As Control = Control.FromHandle(hWnd)
        If lobjControl IsNot Nothing Then lobjControl.Focus()
    End Sub
    ''' <summary>
    ''' Order matters: InitializeComponent creates the controls, so JoinDesignerControls must come
    ''' after it or it would see fields that are still Nothing.
    ''' </summary>
    Sub New()
        InitializeComponent()
        JoinDesignerControls()
    End Sub
    ''' <summary>
    ''' Each event uses a named delegate type, so subscribers must match that delegate's signature.
    ''' Raising an event that has no subscribers does nothing.
    ''' </summary>
    Public Event ForceFullOrderSent As ForceFullOrderSentEventHandler
    Public Event SaveStrategyDetails As SaveStrategyDetailsEventHandler
    Public Event RefreshBook As RefreshBookEventHandler
    Public Event StrategyStatusChanged As StrategyStatusChangedEventHandler
End Class
