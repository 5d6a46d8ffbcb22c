''' <summary>
''' Members that the files of frmOrderSlicing use and no file declares.
''' </summary>
Partial Class frmOrderSlicing

    Friend Const ALL_ACCOUNTS As String = "ALL_ACCOUNTS"

    Friend ApplicationStartup As Object

    Friend WithEvents btnClear As New GUI.cmpButton

    Friend WithEvents btnPauseSlicing As New GUI.cmpButton

    Friend WithEvents btnSendSlicing As New GUI.cmpButton

    Friend Const BulkQtyAllowed As String = "BulkQtyAllowed"

    Friend WithEvents CashOrderSliceControl As New GUI.cmpTextbox

    Friend WithEvents chkAllAccount As New GUI.cmpCheckbox

    Friend WithEvents chkProClientCheck As New GUI.cmpCheckbox

    Friend clcProduct As Object

    Friend clEntryContol As Object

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

    ''' <summary>The data points of the scrips, by token, exchange and market.</summary>
    Friend dicDataPoints As New Dictionary(Of String, dp)

    ''' <summary>A scrip's quote as the slices price from it: last trade, best buy and sell.</summary>
    Friend Class dp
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

    Friend Sub FillFundInformation(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub FillOnExchangeChange(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub FillOnMarketSelect(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend FOOrderSliceControl As Object

    Friend Const FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED As String = "FORCE_FULL_ORDER_CONTINUOUS_SLICING_THREAD_ENDED"

    Friend Const FORCE_FULL_ORDER_DELTA As String = "FORCE_FULL_ORDER_DELTA"

    Friend Const FORCE_FULL_ORDER_MESSAGE_CAPTION As String = "FORCE_FULL_ORDER_MESSAGE_CAPTION"

    Friend Const FORCE_FULL_ORDER_REASON As String = "FORCE_FULL_ORDER_REASON"

    Friend Const FORCE_FULL_ORDER_SEND As String = "FORCE_FULL_ORDER_SEND"

    Friend Const FORCE_FULL_ORDER_SENDDELTA As String = "FORCE_FULL_ORDER_SENDDELTA"

    Friend Const FORCE_FULL_ORDER_SLICING_TYPE_NOSLICE As String = "FORCE_FULL_ORDER_SLICING_TYPE_NOSLICE"

    Friend Const FreezeQtyAllowed As String = "FreezeQtyAllowed"

    Friend gbOrderDetail As Object

    Friend gbSpecifyPrice As Object

    Friend gbTimeInterval As Object

    Friend gbTradeCalendarPanel As Object

    Friend gbTypeOfQuantity As Object

    Friend Function GetNextSliceQuantity() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The price of a slice: GetQuantity, which returns the slice's price, under the name the
    ''' slicing loops call it by.
    ''' </summary>
    Friend Function GetPrice(ByVal plngTotalCount As Long, ByVal pstrPrice As String) As Double
        Return GetQuantity(plngTotalCount, pstrPrice)
    End Function

    Friend WithEvents hostProduct As New GUI.cmpTextbox

    Friend hsdTable As Object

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

    Friend numHours As Object

    Friend numMinutes As Object

    Friend numSeconds As Object

    Friend Sub OnCashOrderEntrySent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    End Sub

    Friend Sub OnDerOrderEntrySent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    End Sub

    Friend Sub OnScriptCodeSelected(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend Sub OpenControl(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const OUT_RIGHT_SLICING_SUCCESS_MESSAGE As String = "OUT_RIGHT_SLICING_SUCCESS_MESSAGE"

    Friend WithEvents panelTradeCalendarLegend As New GUI.cmpTextbox

    ''' <summary>The scrips whose order details the screen holds, by code, exchange and market.</summary>
    Friend pbOrderDetailInfo As New Dictionary(Of String, ScreenDetailInfo)

    ''' <summary>The order details of one scrip of the screen: the reply that filled them.</summary>
    Friend Class ScreenDetailInfo
        Public Property Response As String = String.Empty
    End Class

    Friend Sub PlaceSliceOrders()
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

    Friend WithEvents ucOrderZalroroControl As New LoginBackOfficeIdControl.BackOffice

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
