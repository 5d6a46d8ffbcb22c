''' <summary>
''' Members that the files of frmOrderSlicing use and no file declares.
''' </summary>
Partial Class frmOrderSlicing

    ''' <summary>
    ''' Lays the window out as its designer says, adds the boxes of the slicing that no designer
    ''' places, in the groups their code names (order detail, price, type of quantity, time interval,
    ''' trade calendar), and joins the handlers that its code has for them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        txtQuantity = New GUI.cmpTextbox() : cboOrderType = New GUI.cmpCombobox() : txtTriggerPrice = New GUI.cmpTextbox()
        cboOrderType.Items.AddRange({Constants.General.ORDER_TYPE_LIMIT, Constants.General.ORDER_TYPE_SL})
        cmbStatus.Items.Add(Constants.General.EOSESS)
        cmbPriceType.Items.AddRange({Constants.General.DEPTHVIEW_BUY_SELL, Constants.General.BLANK_BUY_SELL, Constants.General.BUY_PRICE, Constants.General.SELL_PRICE, Constants.General.MIDPOINT})
        cmbSlicingType.Items.AddRange({CONTINUOUS_SLICCINGE_TYPE_NO_OF_MESSAGE, CONTINUOUS_SLICCINGE_TYPE_TIME_DURATION, CONTINUOUS_SLICCINGE_TYPE_NO_SLICE})
        cmbDuration.Items.AddRange({CommonFunctions.CONSTANT_SECONDS, CommonFunctions.CONSTANT_MINUTES, CommonFunctions.CONSTANT_HOURS})
        For Each lobjPicker As DateTimePicker In {dtpStartTimeTimeDate, dtpEndTimeTimeDate}
            lobjPicker.Format = DateTimePickerFormat.Time
        Next
        pnlStartTime.Controls.Add(dtpStartTimeTimeDate) : pnlEndTime.Controls.Add(dtpEndTimeTimeDate)
        gbTradeCalendarPanel.Controls.Add(panelTradeCalendarLegend)
        Dim lobjSlicing As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .AutoSize = True}
        lobjSlicing.Controls.AddRange({
            Group(gbOrderDetail, "Order", "Exchange", cmbExchange, "Symbol", cmbSymbol, "Buy/Sell", txtBuySel, "Quantity", txtQuantity, "Order type", cboOrderType, "Trigger price", txtTriggerPrice, "Retention", cmbStatus),
            Group(gbSpecifyPrice, "Price", "Price type", cmbPriceType, "Minimum price", txtMinimumPrice),
            Group(gbTypeOfQuantity, "Quantity", "Slicing", cmbSlicingType, "Messages", txtMessagesQty, "Minimum fill", txtMinimumFil),
            Group(gbTimeInterval, "Time interval", "Every", cmbDuration, "Hours", numHours, "Minutes", numMinutes, "Seconds", numSeconds, "Delay", txtDelay, "Start", pnlStartTime, "End", pnlEndTime),
            gbTradeCalendarPanel, btnSendSlicing, btnPauseSlicing, btnClear, lvwGridViewData})
        btnSendSlicing.Text = "Slice" : btnPauseSlicing.Text = "Stop" : btnClear.Text = "Clear"
        lvwGridViewData.View = View.List : lvwGridViewData.Size = New Size(600, 60)
        Controls.Add(lobjSlicing)
        Controls.SetChildIndex(lobjSlicing, 0)
        AddHandler Load, AddressOf OnCtrlLoad
        AddHandler cmbExchange.SelectedIndexChanged, AddressOf OnCmbExchangeChanged
        AddHandler cmbMarket.SelectedIndexChanged, AddressOf OnCmbMarktSelected
        AddHandler cboOrderType.SelectedIndexChanged, AddressOf OnCmbOrderTypeSelected
        AddHandler cmbDuration.SelectedIndexChanged, AddressOf OnCmbTimePeriodSelected
        AddHandler btnSendSlicing.Click, AddressOf OnBtnSendSlicingClick
        AddHandler btnPauseSlicing.Click, AddressOf OnBtnStopClick
        AddHandler btnClear.Click, AddressOf OnBtnClearClick
    End Sub

    ''' <summary>A group of the slicing's boxes, each after its label.</summary>
    Private Shared Function Group(ByVal pobjGroup As FlowLayoutPanel, ByVal pstrText As String, ByVal ParamArray pobjFields() As Object) As Control
        pobjGroup.AutoSize = True
        pobjGroup.Controls.Add(New Label() With {.Text = pstrText, .AutoSize = True, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)})
        For lintIndex As Integer = 0 To pobjFields.Length - 2 Step 2
            pobjGroup.Controls.Add(New Label() With {.Text = CStr(pobjFields(lintIndex)), .AutoSize = True})
            pobjGroup.Controls.Add(CType(pobjFields(lintIndex + 1), Control))
        Next
        Return pobjGroup
    End Function

    ''' <summary>
    ''' Slice: takes the order from the window (its side, scrip, quantity, price and account) and builds
    ''' its entry, then slices it on a thread of its own by the slicing type chosen. With a number of
    ''' messages, the quantity goes in that many equal orders, the interval apart, each priced by the
    ''' price type (the price typed for DEPTHVIEW_BUY_SELL).
    ''' </summary>
    Private Sub OnBtnSendSlicingClick(ByVal sender As Object, ByVal e As EventArgs)
        strBuySellIndicator = txtBuySel.Text.Trim.ToUpper
        Try
            FillControlsAccordingToExchangeAndMarket(True)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, Constants.General.APPLICATION_TITLE, Text, CommonDialog.CustomDialogIcons.Error_Renamed)
            Exit Sub
        End Try
        If m_arrOrderDetails Is Nothing Then
            CommonDialog.MyMessage.Show(Constants.General.ERROR_NO_SCRIP_SELECTED, Constants.General.APPLICATION_TITLE, Text, CommonDialog.CustomDialogIcons.Error_Renamed)
            Exit Sub
        End If
        ' The slicing reads the order under the names of its own files.
        mArlOrdInfo = m_arrOrderDetails
        plngTotalQuantity = m_lngMinimumQuality : lTotalQuantity = m_lngMinimumQuality
        plngRQTY = CLng(Val(txtMessagesQty.Text))
        pintMinimumTimeToUpdate = m_lngFrequency
        pdtmStartTime = m_dtmStartDateAndTime : pdtmEndTime = m_dtmEndDateAndTime
        strPriceType = cmbPriceType.Text : decLimitPrice = m_decLimitPrice
        lngToken = m_lngScriptCode : intExchangeId = m_lngExchangeId : intMarketId = m_lngMarketID : intLotSize = m_lngBoardLot
        btnSendSlicing.Enabled = False : btnClear.Enabled = False : btnPauseSlicing.Enabled = True
        mstrSlicingType = cmbSlicingType.Text
        m_threadOrderSlicing = New Threading.Thread(AddressOf Slicing) With {.IsBackground = True}
        m_threadOrderSlicing.Start()
    End Sub

    ''' <summary>The slicing type chosen, which the slicing thread runs.</summary>
    Private mstrSlicingType As String

    ''' <summary>The slicing thread: the slicing type chosen, then the window's buttons as before (unless the window closed meanwhile).</summary>
    Private Sub Slicing()
        ProcessContinuousSlicing(mstrSlicingType, True)
        Try
            BeginInvoke(New MethodInvoker(Sub()
                                              btnSendSlicing.Enabled = True : btnClear.Enabled = True : btnPauseSlicing.Enabled = False
                                          End Sub))
        Catch ex As InvalidOperationException
        End Try
    End Sub

    Friend Const ALL_ACCOUNTS As String = "ALL_ACCOUNTS"

    ''' <summary>What the window reads of the program: its exchange and market tables, the login, the masters, the order entries' business logic.</summary>
    Private NotInheritable Class ApplicationStartup
        Public Shared ReadOnly Property objUtilityEMS As Utilities.UtilitiesHelper.UtilityEMS
            Get
                Return gobjUtilityEMS
            End Get
        End Property
        Public Shared ReadOnly Property oLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        ''' <summary>The masters' scrips and contracts, which also hold those of currency and commodities.</summary>
        Public Shared ReadOnly Property CachedContractData As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public Shared ReadOnly Property cscve_Currency_commodity_controller As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return gobjUtilityScript
            End Get
        End Property
        Public Shared ReadOnly Property IsCurrencyMarketExists As Boolean
            Get
                Return gobjUtilityEMS.GetValidMarkets(False).Contains(Constants.General.MKT_CURRENCY)
            End Get
        End Property
        Public Shared ReadOnly Property IsCommodityMarketExists As Boolean
            Get
                Return gobjUtilityEMS.GetValidMarkets(False).Contains(Constants.General.MKT_COMMODITIES)
            End Get
        End Property
        ''' <summary>The equity symbols of ZALVITRO and of NSE in the masters.</summary>
        Public Shared ReadOnly Property ZALVITROScripOptions As String()
            Get
                Return gobjUtilityScript.GetScriptSymbols(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE))
            End Get
        End Property
        Public Shared ReadOnly Property NSESymbolOptions As String()
            Get
                Return gobjUtilityScript.GetScriptSymbols(CInt(Constants.General.EX_NSE_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE))
            End Get
        End Property
        Public Shared ReadOnly Property DetailStoryBal As Utilities.BusinessLogic
            Get
                Return gobjBusinessLogic
            End Get
        End Property
        ''' <summary>True when the user's login enables the pro/client (ZALRORO) choice.</summary>
        Public Shared ReadOnly Property IsZALROROVisible As Boolean
            Get
                Return 큕.Globals.gblnZALROROEnabled
            End Get
        End Property
        ''' <summary>The order details the screens hold for a scrip (code, exchange and market).</summary>
        Public Shared Function GetOrderDetailInfo(ByVal pstrKey As String) As ScreenDetailInfo
            Return pbOrderDetailInfo(pstrKey)
        End Function
    End Class

    Friend WithEvents btnClear As New GUI.cmpButton

    Friend WithEvents btnPauseSlicing As New GUI.cmpButton

    Friend WithEvents btnSendSlicing As New GUI.cmpButton

    Friend Const BulkQtyAllowed As String = "BulkQtyAllowed"

    Friend WithEvents CashOrderSliceControl As New GUI.cmpTextbox

    Friend WithEvents chkAllAccount As New GUI.cmpCheckbox

    Friend WithEvents chkProClientCheck As New GUI.cmpCheckbox

    ''' <summary>The contract chosen for a derivative order: the designer's contract selector.</summary>
    Friend ReadOnly Property clcProduct As ContractSelector.ContractSelector
        Get
            Return ContractSelector
        End Get
    End Property

    ''' <summary>The account of the order: the designer's back office box.</summary>
    Friend ReadOnly Property clEntryContol As LoginBackOfficeIdControl.BackOffice
        Get
            Return ueBroker
        End Get
    End Property

    Friend WithEvents cmbDuration As New GUI.cmpCombobox

    Friend WithEvents cmbExchange As New GUI.cmpCombobox

    Friend ReadOnly Property cmbOrderType As GUI.cmpCombobox
        Get
            Return cboOrderType
        End Get
    End Property

    Friend WithEvents cmbPriceType As New GUI.cmpCombobox

    Friend WithEvents cmbSlicing As New GUI.cmpCombobox

    Friend WithEvents cmbSlicingType As New GUI.cmpCombobox

    Friend WithEvents cmbStatus As New GUI.cmpCombobox

    Friend WithEvents cmbSymbol As New GUI.AutoCompleteTextBox

    Friend WithEvents cmbValidity As New GUI.cmpCombobox

    Friend WithEvents cmdSave As New GUI.cmpTextbox

    Friend WithEvents cmdStart As New GUI.cmpTextbox

    Friend WithEvents cmdStop As New GUI.cmpTextbox

    Friend Const CONTINUOUS_SLICCINGE_TYPE_NO_OF_MESSAGE As String = "CONTINUOUS_SLICCINGE_TYPE_NO_OF_MESSAGE"

    Friend Const CONTINUOUS_SLICCINGE_TYPE_NO_SLICE As String = "CONTINUOUS_SLICCINGE_TYPE_NO_SLICE"

    Friend Const CONTINUOUS_SLICCINGE_TYPE_TIME_DURATION As String = "CONTINUOUS_SLICCINGE_TYPE_TIME_DURATION"

    Friend Const CONTINUOUS_SLICING_INTERVAL As String = "CONTINUOUS_SLICING_INTERVAL"

    Friend Const CONTINUOUS_SLICING_MESSAGE_COUNT As String = "CONTINUOUS_SLICING_MESSAGE_COUNT"

    Friend Event ControlLoaded(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>The data points of the scrips, by token, exchange and market; a scrip without one reads Nothing.</summary>
    Friend dicDataPoints As New Hashtable

    ''' <summary>A scrip's quote as the slices price from it: last trade, best buy and sell.</summary>
    Friend Class DataPoint
        Public Exchange As Short
        Public Market As Short
        Public Token As Long
        Public LastTradedTime As Long
        Public LastTradedPrice As Decimal
        Public LastTradedQuantity As Long
        Public BuyPrice As Decimal
        Public SellPrice As Decimal
        Public QuantityBuy As Long
        Public QuantitySell As Long
    End Class

    Friend WithEvents dtgData As New GUI.cmpTextbox

    Friend WithEvents dtpEndTime As New DateTimePicker

    Friend WithEvents dtpEndTimeTimeDate As New DateTimePicker

    Friend WithEvents dtpStartTime As New DateTimePicker

    Friend WithEvents dtpStartTimeTimeDate As New DateTimePicker

    Friend Event EnableControls(ByVal pblnEnable As Boolean)

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property ExchangeMaster As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function ExecuteRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

    ''' <summary>Shows, when asked, what the screens hold of the scrip's order details in the window's status line.</summary>
    Friend Sub FillFundInformation(ByVal pblnShow As Boolean, ByVal pobjInfo As ScreenDetailInfo)
        If pblnShow AndAlso pobjInfo IsNot Nothing Then sbarTotal.Text = pobjInfo.Response
    End Sub

    ''' <summary>The exchange chosen: its name and id, which the order and the scrip's look-up take.</summary>
    Friend Sub FillOnExchangeChange(ByVal pobjExchange As ComboBox)
        m_strExchange = pobjExchange.Text
        m_lngExchangeId = CInt(ExchangeMaster.GetExchangeId(pobjExchange.Text))
    End Sub

    ''' <summary>The market chosen: the boxes of its kind of order (OnCmbMarktSelected).</summary>
    Friend Sub FillOnMarketSelect(ByVal pobjMarket As ComboBox)
        OnCmbMarktSelected(pobjMarket, EventArgs.Empty)
    End Sub

    ''' <summary>The derivative contract of the order: the designer's contract selector.</summary>
    Friend ReadOnly Property FOOrderSliceControl As ContractSelector.ContractSelector
        Get
            Return ContractSelector
        End Get
    End Property

    Friend Const FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED As String = "FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED"

    Friend Const FORCE_FULL_ORDER_DELTA As String = "FORCE_FULL_ORDER_DELTA"

    Friend Const FORCE_FULL_ORDER_MESSAGE_CAPTION As String = "FORCE_FULL_ORDER_MESSAGE_CAPTION"

    Friend Const FORCE_FULL_ORDER_REASON As String = "FORCE_FULL_ORDER_REASON"

    Friend Const FORCE_FULL_ORDER_SEND As String = "FORCE_FULL_ORDER_SEND"

    Friend Const FORCE_FULL_ORDER_SENDDELTA As String = "FORCE_FULL_ORDER_SENDDELTA"

    Friend Const FORCE_FULL_ORDER_SLICING_TYPE_NOSLICE As String = "FORCE_FULL_ORDER_SLICING_TYPE_NOSLICE"

    Friend Const FreezeQtyAllowed As String = "FreezeQtyAllowed"

    ''' <summary>The groups of the slicing's boxes: the order, its price, the type of quantity, the time interval, the trade calendar.</summary>
    Friend ReadOnly gbOrderDetail As New FlowLayoutPanel, gbSpecifyPrice As New FlowLayoutPanel, gbTypeOfQuantity As New FlowLayoutPanel, gbTimeInterval As New FlowLayoutPanel
    Friend ReadOnly gbTradeCalendarPanel As New GUI.cmpPanel With {.Visible = False}

    ''' <summary>The quantity of the next slice, taken from what remains: GetTotalCountbasedonPercentage.</summary>
    Friend Function GetNextSliceQuantity() As Long
        Return GetTotalCountbasedonPercentage()
    End Function

    ''' <summary>
    ''' The price of a slice: GetQuantity, which returns the slice's price, under the name the
    ''' slicing loops call it by.
    ''' </summary>
    Friend Function GetPrice(ByVal plngTotalCount As Long, ByVal pstrPrice As String) As Double
        Return GetQuantity(plngTotalCount, pstrPrice)
    End Function

    Friend WithEvents hostProduct As New GUI.cmpTextbox

    ''' <summary>The slicing's message table: the designer's slice list.</summary>
    Friend ReadOnly Property hsdTable As Object
        Get
            Return lstOrderSlice
        End Get
    End Property

    Friend WithEvents infProgress As New GUI.cmpTextbox

    Friend LocalScriptMaster As Object

    Friend WithEvents lstbxMessages As New GUI.cmpTextbox

    Friend WithEvents lvwGridViewData As New ListView

    Friend Const MESSAGE_CLOSE As String = "MESSAGE_CLOSE"

    Friend Const MESSAGE_DISC_QTY_CAN_BE_CAN_ONLY_BE_FOR_BLANK_PRICE As String = "MESSAGE_DISC_QTY_CAN_BE_CAN_ONLY_BE_FOR_BLANK_PRICE"

    Friend Const MESSAGE_EXPIRY_DATE_BLANK As String = ""

    Friend Const MESSAGE_INSTRUMENT_BLANK As String = ""

    Friend Const MESSAGE_INVALID_DISCLOSED_QTY As String = "MESSAGE_INVALID_DISCLOSED_QTY"

    Friend Const MESSAGE_INVALID_IOC_STEP_VALUE_OUTPUT As String = "MESSAGE_INVALID_IOC_STEP_VALUE_OUTPUT"

    Friend Const MESSAGE_INVALID_IOC_STEP_VALUE_QUANTITY As String = "MESSAGE_INVALID_IOC_STEP_VALUE_QUANTITY"

    Friend Const MESSAGE_INVALID_IOC_TIMEOUT_VALUE_MAX_QUANTITY As String = "MESSAGE_INVALID_IOC_TIMEOUT_VALUE_MAX_QUANTITY"

    Friend Const MESSAGE_INVALID_IOC_TIMEOUT_VALUE_OUTPUT As String = "MESSAGE_INVALID_IOC_TIMEOUT_VALUE_OUTPUT"

    Friend Const MESSAGE_INVALID_IOC_TIMEOUT_VALUE_QUANTITY As String = "MESSAGE_INVALID_IOC_TIMEOUT_VALUE_QUANTITY"

    Friend Const MESSAGE_INVALID_REMOVE_DATE As String = "MESSAGE_INVALID_REMOVE_DATE"

    Friend Const MESSAGE_INVALID_TIME_OUT_VALUE As String = "MESSAGE_INVALID_TIME_OUT_VALUE"

    Friend Const MESSAGE_INVALID_TIME_OUT_VALUE_MAX_LIMIT As String = "MESSAGE_INVALID_TIME_OUT_VALUE_MAX_LIMIT"

    Friend Const MESSAGE_INVALID_TIMESTAMP As String = "MESSAGE_INVALID_TIMESTAMP"

    Friend Const MESSAGE_INVALID_TRIGGER_PRICE As String = "MESSAGE_INVALID_TRIGGER_PRICE"

    Friend Const MESSAGE_ORDER_QTY_SAVE As String = "MESSAGE_ORDER_QTY_SAVE"

    Friend Const MESSAGE_QUANTITY_NOT_BLANK As String = ""

    Friend Const MESSAGE_QUANTITY_NOT_EMPTY As String = ""

    Friend Const MESSAGE_QUANTITY_NOT_ZERO As String = "0"

    Friend Const MESSAGE_SELECT_BACKOFFICE_ID As String = "MESSAGE_SELECT_BACKOFFICE_ID"

    Friend Const MESSAGE_SERIES_BLANK As String = ""

    Friend Const MESSAGE_STRIKE_PRICE_BLANK As String = ""

    Friend Const MESSAGE_SYMBOL_BLANK As String = ""

    Friend Const MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_GREATER_THAN_PRICE As String = "MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_GREATER_THAN_PRICE"

    Friend Const MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_LESS_THAN_PRICE As String = "MESSAGE_TRIGGER_PRICE_FOR_BUY_TRIGGER_PRICE_LESS_THAN_PRICE"

    Friend MESSAGE_VALID As String = String.Empty

    ''' <summary>The interval between slices: hours, minutes and seconds.</summary>
    Friend ReadOnly numHours As New NumericUpDown With {.Maximum = 23, .Width = 40}, numMinutes As New NumericUpDown With {.Maximum = 59, .Width = 40}, numSeconds As New NumericUpDown With {.Maximum = 59, .Width = 40}

    ''' <summary>A slice sent: the server's reply joins the list of the slices sent.</summary>
    Friend Sub OnCashOrderEntrySent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        lvwGridViewData.Items.Add(pstrMessage)
    End Sub

    Friend Sub OnDerOrderEntrySent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        lvwGridViewData.Items.Add(pstrMessage)
    End Sub

    ''' <summary>Another scrip chosen: its details are read again.</summary>
    Friend Sub OnScriptCodeSelected(ByVal sender As Object, ByVal e As EventArgs)
        RefreshScriptDetail()
    End Sub

    ''' <summary>Opens (True) or closes the window's entry boxes: the EnableControls event, which EnableCashPanel takes.</summary>
    Friend Sub OpenControl(ByVal pblnOpen As Boolean)
        RaiseEvent EnableControls(pblnOpen)
    End Sub

    Friend Const OUT_RIGHT_SLICING_SUCCESS_MESSAGE As String = "OUT_RIGHT_SLICING_SUCCESS_MESSAGE"

    Friend WithEvents panelTradeCalendarLegend As New GUI.cmpTextbox

    ''' <summary>The scrips whose order details the screen holds, by code, exchange and market.</summary>
    Friend Shared pbOrderDetailInfo As New Dictionary(Of String, ScreenDetailInfo)

    ''' <summary>The order details of one scrip of the screen: the reply that filled them.</summary>
    Friend Class ScreenDetailInfo
        Public Property Response As String = String.Empty
    End Class

    ''' <summary>Sends the slices as they stand, volume and price set for this round (SpreadOrders), on the window's thread.</summary>
    Friend Sub PlaceSliceOrders()
        arlOrderInfo = mArlOrdInfo
        Invoke(New MethodInvoker(AddressOf SpreadOrders))
    End Sub

    Friend WithEvents pnlEndTime As New GUI.cmpPanel

    Friend WithEvents pnlFOOrderSlice As New GUI.cmpPanel

    Friend WithEvents pnlStartTime As New GUI.cmpPanel

    ''' <summary>The last traded price of the chosen scrip (m_lngScriptCode) from the broadcast quotes.</summary>
    Friend Function RefreshQuoteInformation(ByVal plngExchangeId As Long, ByVal plngMarketId As Long) As Decimal
        Return CDec(MarketQuotes.Instance.GetLTPFromHash(m_lngScriptCode, CInt(plngExchangeId), CInt(plngMarketId)))
    End Function

    ''' <summary>
    ''' The slicing log's line for a slice: its number, or its number, quantity, time and price.
    ''' The line's text is not in the tree: a placeholder made from its name, followed by the
    ''' values it shows.
    ''' </summary>
    Friend Function RSplitterC13(ByVal ParamArray pobjValues() As Object) As String
        Return NameOf(RSplitterC13) & " " & String.Join(" ", pobjValues)
    End Function

    Friend Event ScriptCodeSelected(ByVal sender As Object, ByVal e As EventArgs)

    Friend ScriptMaster As Object

    Friend Const SECONDS_SUFFIX As String = "SECONDS_SUFFIX"

    ''' <summary>The scrips whose market picture the slicing window follows (TokenColl); no slicing in this run adds one.</summary>
    Friend Shared ReadOnly TokenDictionary As New Dictionary(Of String, String)

    Friend WithEvents txtDelay As New GUI.cmpTextbox

    Friend WithEvents txtDisclosedQty As New GUI.cmpTextbox

    Friend WithEvents txtMessagesQty As New GUI.cmpTextbox

    Friend WithEvents txtMinimumFil As New GUI.cmpTextbox

    Friend WithEvents txtMinimumPrice As New GUI.cmpTextbox

    Friend WithEvents txtNoOfSliceToView As New GUI.cmpTextbox

    Friend WithEvents txtSliceQuantity As New GUI.cmpTextbox

    Friend WithEvents txtTimeDuration As New GUI.cmpTextbox

    Friend WithEvents txtTimeOut As New GUI.cmpTextbox

    Friend WithEvents txtTrigPrice As New GUI.cmpTextbox

    Friend ReadOnly Property txtVolume As GUI.cmpTextbox
        Get
            Return txtQuantity
        End Get
    End Property

    ''' <summary>The account of the order: the designer's back office box.</summary>
    Friend ReadOnly Property ucOrderZalroroControl As LoginBackOfficeIdControl.BackOffice
        Get
            Return ueBroker
        End Get
    End Property

    Friend NotInheritable Class UserBackOfficeInfo
        Public Const UserBackOfficeId As String = "UserBackOfficeId"
    End Class

    ''' <summary>
    ''' The texts of the slicing schedule, and the two of Utilities.CommonFunctions that the form
    ''' reads under the same name (GUI and Utilities both hold a CommonFunctions). The schedule's
    ''' texts are not in the tree: each is a placeholder made from its own name.
    ''' </summary>
    Private NotInheritable Class CommonFunctions
        Public Const UtilityEmptyString As String = Utilities.CommonFunctions.UtilityEmptyString
        Public Const UtilityRecordSplitKeyMarketValue As String = Utilities.CommonFunctions.UtilityRecordSplitKeyMarketValue
        Public Const CONSTANT_SECONDS As String = "CONSTANT_SECONDS"
        Public Const CONSTANT_MINUTES As String = "CONSTANT_MINUTES"
        Public Const CONSTANT_HOURS As String = "CONSTANT_HOURS"
        Public Const SCHEDULE_COMPLETED As String = "SCHEDULE_COMPLETED"
        Public Const SCHEDULE_CANCELLED As String = "SCHEDULE_CANCELLED"
        Public Const SCHEDULE_PARTIALLY_CANCELLED As String = "SCHEDULE_PARTIALLY_CANCELLED"
        Public Const SCHEDULE_ID_COMPLETED As String = "SCHEDULE_ID_COMPLETED"
        Public Const SCHEDULE_ID_CANCELLED As String = "SCHEDULE_ID_CANCELLED"
        Public Const SCHEDULE_ID_PARTIALLY_CANCELLED As String = "SCHEDULE_ID_PARTIALLY_CANCELLED"
    End Class

End Class
