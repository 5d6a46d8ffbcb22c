' Holds one order's fields as normalised text and flags, and provides a typed list of such orders.
' Most string setters turn Nothing into an empty string and trim the value. Several setters also
' map incoming codes to stored values from Constants.General, or pass numeric exchange and market
' values to the shared data handler's string lookups. ExchangeID, MarketID and Key work the other
' way: they turn the stored exchange and market text back into ids through the same handler.
' BookType reads MarketID while it is being set, so Market should be assigned before BookType.
' OrderInfoCollection stores orders in a CollectionBase list and checks the index on removal and
' access.
Imports Constants, Constants.General
Imports Utilities

Namespace OrderEntry
    Public Class OrderInfo
        ''' <summary>
        ''' Backing fields for the properties below. The numeric and Boolean fields keep their
        ''' language defaults of zero and False until they are set.
        ''' </summary>
        Private mintMode As Integer
        Private mlngToken As Long
        Private mstrBookType As String
        Private mstrScripCode As String
        Private mstrBuySellIndicator As String
        Private mstrDestination As String
        Private mstrMarket As String
        Private mstrVolume As String
        Private mstrISIN As String
        Private mstrVolumeRemaining As String
        Private mstrDisclosedVolume As String
        Private mstrPrice As String
        Private mstrLTP As String
        Private mstrTriggerPrice As String
        Private mstrProtectionPercentage As String
        Private mstrBackOfficeId As String
        Private mstrOrderRetentionStatus As String
        Private mblnImmediateOrCancel As Boolean
        Private mstrOrderId As String
        Private mstrOrderNumber As String
        Private mstrRowState As String
        Private mstrTransactionCode As String
        Private mstrUserId As String
        Private mstrAdminUsId As String
        Private mstrLoginId As String
        Private mstrSource As String
        Private mstrOrderType As String
        Private mstrOrderTypeString As String
        Private mstrOrderRemarks As String
        Private mintDecimalLocator As Integer
        Private mblnReverseOrder As Boolean
        Private mblnIsBestPrice As Boolean
        Private mblnDPOrder As Boolean
        Private mstrMWLegID As String
        ''' <summary>
        ''' Cache for Key; it is rewritten on every read of Key, so its own value only lasts until
        ''' the next read.
        ''' </summary>
        Private mstrKey As String
        Private mstrExcelFlag As String
        Private mUsedForBulkOrders As Boolean
        Private mstrVolumeFilledToday As String

        ''' <summary>
        ''' Sets every string field to an empty string except mstrOrderRemarks, mstrMWLegID and
        ''' mstrExcelFlag, which stay Nothing until set. Token starts at 0, so Key reads empty until
        ''' a positive token is assigned.
        ''' </summary>
        Public Sub New()
            mstrScripCode = String.Empty
            mstrBuySellIndicator = String.Empty
            mstrDestination = String.Empty
            mstrMarket = String.Empty
            mstrVolume = String.Empty
            mstrISIN = String.Empty
            mstrVolumeRemaining = String.Empty
            mstrDisclosedVolume = String.Empty
            mstrPrice = String.Empty
            mstrLTP = String.Empty
            mstrTriggerPrice = String.Empty
            mstrProtectionPercentage = String.Empty
            mstrBackOfficeId = String.Empty
            mstrUserId = String.Empty
            mstrAdminUsId = String.Empty
            mstrLoginId = String.Empty
            mstrOrderType = String.Empty
            mstrOrderTypeString = String.Empty
            mstrBookType = String.Empty
            mstrKey = String.Empty
            mstrOrderRetentionStatus = String.Empty
            mstrOrderId = String.Empty
            mstrOrderNumber = String.Empty
            mstrRowState = String.Empty
            mstrTransactionCode = String.Empty
            mstrSource = String.Empty
            mUsedForBulkOrders = False
            mstrVolumeFilledToday = String.Empty
        End Sub

#Region "Public Properties"

        Public Property IsBestPrice() As Boolean
            Get
                Return mblnIsBestPrice
            End Get
            Set(ByVal Value As Boolean)
                mblnIsBestPrice = Value
            End Set
        End Property

        Public Property ReverseOrder() As Boolean
            Get
                Return mblnReverseOrder
            End Get
            Set(ByVal Value As Boolean)
                mblnReverseOrder = Value
            End Set
        End Property

        Public Property DPOrder() As Boolean
            Get
                Return mblnDPOrder
            End Get
            Set(ByVal Value As Boolean)
                mblnDPOrder = Value
            End Set
        End Property

        Public Property Mode() As Integer
            Get
                Return mintMode
            End Get
            Set(ByVal Value As Integer)
                mintMode = Value
            End Set
        End Property

        Public Property ScripCode() As String
            Get
                Return mstrScripCode
            End Get
            Set(ByVal Value As String)
                mstrScripCode = Value
            End Set
        End Property

        Public Property DecimalLocator() As Integer
            Get
                Return mintDecimalLocator
            End Get
            Set(ByVal Value As Integer)
                mintDecimalLocator = Value
            End Set
        End Property

        ''' <summary>
        ''' A value of zero or less makes Key return an empty string; only a positive token produces
        ''' a composite key.
        ''' </summary>
        Public Property Token() As Long
            Get
                Return mlngToken
            End Get
            Set(ByVal Value As Long)
                mlngToken = Value
            End Set
        End Property

        Public Property UsedForBulkOrders() As Boolean
            Get
                Return mUsedForBulkOrders
            End Get
            Set(ByVal Value As Boolean)
                mUsedForBulkOrders = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing becomes empty. The trimmed value is compared with BUY_VALUE and SELL_VALUE and
        ''' replaced by BUY or SELL; any other value, including one already equal to BUY or SELL, is
        ''' stored trimmed as given.
        ''' </summary>
        Public Property BuySellIndicator() As String
            Get
                Return mstrBuySellIndicator
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                If Value.Trim() = BUY_VALUE Then
                    mstrBuySellIndicator = BUY
                ElseIf Value.Trim() = SELL_VALUE Then
                    mstrBuySellIndicator = SELL
                Else
                    mstrBuySellIndicator = Value.Trim()
                End If
            End Set
        End Property

        ''' <summary>
        ''' A numeric value is passed to the data handler's GetExchangeString and the returned text
        ''' is stored. Non-numeric text is stored as given, untrimmed, with Nothing turned into an
        ''' empty string.
        ''' </summary>
        Public Property Destination() As String
            Get
                Return mstrDestination
            End Get
            Set(ByVal Value As String)
                ' IsNumeric accepts padded or decimal forms such as " 12 " or "1.5", so those also
                ' take the lookup branch.
                If (Not Value Is Nothing) AndAlso IsNumeric(Value) Then
                    mstrDestination = ZALRORO.DataHandler.objDataHandler.GetExchangeString(Value)
                Else
                    If Value Is Nothing Then
                        Value = String.Empty
                    End If
                    mstrDestination = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Shares mstrDestination and the same conversion as Destination, so setting either
        ''' property changes what both return.
        ''' </summary>
        Public Property Exchange() As String
            Get
                Return mstrDestination
            End Get
            Set(ByVal Value As String)
                If (Not Value Is Nothing) AndAlso IsNumeric(Value) Then
                    mstrDestination = ZALRORO.DataHandler.objDataHandler.GetExchangeString(Value)
                Else
                    If Value Is Nothing Then
                        Value = String.Empty
                    End If
                    mstrDestination = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as Destination, but numeric values go through GetMarketString. MarketID and
        ''' BookType depend on what is stored here.
        ''' </summary>
        Public Property Market() As String
            Get
                Return mstrMarket
            End Get
            Set(ByVal Value As String)
                If (Not Value Is Nothing) AndAlso IsNumeric(Value) Then
                    mstrMarket = ZALRORO.DataHandler.objDataHandler.GetMarketString(Value)
                Else
                    If Value Is Nothing Then
                        Value = String.Empty
                    End If
                    mstrMarket = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Stored text that is numeric is converted directly with CInt. Otherwise the handler's
        ''' GetExchangeId maps the text back to an id, and that result also goes through CInt, which
        ''' throws if it cannot be converted to an integer.
        ''' </summary>
        Public ReadOnly Property ExchangeID() As Integer
            Get
                If (Not mstrDestination Is Nothing) AndAlso IsNumeric(mstrDestination) Then
                    Return CInt(mstrDestination)
                Else
                    Return CInt(ZALRORO.DataHandler.objDataHandler.GetExchangeId(mstrDestination))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Mirrors ExchangeID for the market. BookType's setter calls this, so the market lookup
        ''' runs on every BookType assignment.
        ''' </summary>
        Public ReadOnly Property MarketID() As Integer
            Get
                If (Not mstrMarket Is Nothing) AndAlso IsNumeric(mstrMarket) Then
                    Return CInt(mstrMarket)
                Else
                    Return CInt(ZALRORO.DataHandler.objDataHandler.GetMarketId(mstrMarket))
                End If
            End Get
        End Property

        ''' <summary>
        ''' Nothing becomes empty and the value is trimmed. No numeric check is made, so volumes,
        ''' prices and ids in this class all stay text and callers must parse them.
        ''' </summary>
        Public Property Volume() As String
            Get
                Return mstrVolume
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrVolume = Value.Trim()
            End Set
        End Property

        Public Property ISIN() As String
            Get
                Return mstrISIN
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrISIN = Value.Trim()
            End Set
        End Property

        Public Property VolumeRemaining() As String
            Get
                Return mstrVolumeRemaining
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrVolumeRemaining = Value.Trim()
            End Set
        End Property

        Public Property DisclosedVolume() As String
            Get
                Return mstrDisclosedVolume
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrDisclosedVolume = Value.Trim()
            End Set
        End Property

        ''' <summary>
        ''' Besides trimming, a value that equals qRANGE once trimmed is replaced by qAt_Market
        ''' before it is stored. LTP below applies the same rule.
        ''' </summary>
        Public Property Price() As String
            Get
                Return mstrPrice
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                ' The comparison is on the trimmed value, so a padded qRANGE also matches.
                If Value.Trim() = Constants.General.qRANGE Then
                    Value = Constants.General.qAt_Market
                End If
                mstrPrice = Value.Trim()
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as Price: a trimmed qRANGE is stored as qAt_Market, and anything else is
        ''' stored trimmed.
        ''' </summary>
        Public Property LTP() As String
            Get
                Return mstrLTP
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                If Value.Trim() = Constants.General.qRANGE Then
                    Value = Constants.General.qAt_Market
                End If
                mstrLTP = Value.Trim()
            End Set
        End Property

        Public Property TriggerPrice() As String
            Get
                Return mstrTriggerPrice
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrTriggerPrice = Value.Trim()
            End Set
        End Property

        Public Property ProtectionPercentage() As String
            Get
                Return mstrProtectionPercentage
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrProtectionPercentage = Value.Trim()
            End Set
        End Property

        Public Property BackOfficeId() As String
            Get
                Return mstrBackOfficeId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrBackOfficeId = Value.Trim()
            End Set
        End Property

        ''' <summary>
        ''' The three code comparisons use the untrimmed value. A code with surrounding spaces is
        ''' therefore not mapped; it falls through to the last branch and is stored trimmed instead.
        ''' </summary>
        Public Property OrderRetentionStatus() As String
            Get
                Return mstrOrderRetentionStatus
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                If (Value = EOSESS_VALUE) Then
                    mstrOrderRetentionStatus = RETEN_EOSSES
                ElseIf (Value = EOTODY_VALUE) Then
                    mstrOrderRetentionStatus = GOOD_FOR_DAY
                ElseIf (Value = RETEN_IOC_VALUE) Then
                    mstrOrderRetentionStatus = RETEN_IOC
                Else
                    mstrOrderRetentionStatus = Value.Trim()
                End If
            End Set
        End Property

        Public Property OrderId() As String
            Get
                Return mstrOrderId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrOrderId = Value.Trim()
            End Set
        End Property

        Public Property OrderNumber() As String
            Get
                Return mstrOrderNumber
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrOrderNumber = Value.Trim()
            End Set
        End Property

        Public Property OrderRemarks() As String
            Get
                Return mstrOrderRemarks
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrOrderRemarks = Value.Trim()
            End Set
        End Property

        Public Property RowState() As String
            Get
                Return mstrRowState
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrRowState = Value.Trim()
            End Set
        End Property

        Public Property TransactionCode() As String
            Get
                Return mstrTransactionCode
            End Get

            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrTransactionCode = Value.Trim()
            End Set
        End Property

        Public Property Source() As String
            Get
                Return mstrSource
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrSource = Value.Trim()
            End Set
        End Property

        ''' <summary>
        ''' Kept separately from OrderRetentionStatus; storing RETEN_IOC there does not change this
        ''' flag, so callers must keep the two consistent themselves.
        ''' </summary>
        Public Property ImmediateOrCancel() As Boolean
            Get
                Return mblnImmediateOrCancel
            End Get
            Set(ByVal Value As Boolean)
                mblnImmediateOrCancel = Value
            End Set
        End Property

        Public Property UserId() As String
            Get
                Return mstrUserId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrUserId = Value.Trim()
            End Set
        End Property

        Public Property AdminUsId() As String
            Get
                Return mstrAdminUsId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrAdminUsId = Value.Trim()
            End Set
        End Property

        Public Property LoginId() As String
            Get
                Return mstrLoginId
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrLoginId = Value.Trim()
            End Set
        End Property

        Public Property OrderType() As String
            Get
                Return mstrOrderType
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrOrderType = Value.Trim()
            End Set
        End Property

        Public Property OrderTypeString() As String
            Get
                Return mstrOrderTypeString
            End Get
            Set(ByVal Value As String)
                If Value Is Nothing Then
                    Value = String.Empty
                End If
                mstrOrderTypeString = Value.Trim()
            End Set
        End Property

        ''' <summary>
        ''' Unlike most setters it neither trims nor replaces Nothing.
        ''' </summary>
        Public Property BookType() As String
            Get
                Return mstrBookType
            End Get
            Set(ByVal Value As String)
                ' MarketID is evaluated at set time, so Market must already hold its final value.
                ' When the id equals MKT_OFS_VALUE the value is stored unchanged; otherwise the
                ' RL, SL and OCO codes are mapped to their order-type constants.
                If MarketID = MKT_OFS_VALUE Then
                    mstrBookType = Value
                Else
                    If (Value = ORDER_TYPE_RL_VALUE) Then
                        mstrBookType = ORDER_TYPE_LIMIT
                    ElseIf (Value = ORDER_TYPE_SL_VALUE) Then
                        mstrBookType = ORDER_TYPE_SL
                    ElseIf (Value = ORDER_TYPE_OCO_VALUE) Then
                        mstrBookType = ORDER_TYPE_OCO
                    Else
                        mstrBookType = Value
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' When Token is positive, every read rebuilds the key from the token, the exchange id and
        ''' the market id, joined by INDICATOR. The ids are looked up from the stored exchange and
        ''' market text. For example, token 500 with lookups giving 1 and 2 yields 500, INDICATOR,
        ''' 1, INDICATOR, 2 run together. With Token zero or less the read clears the cache and
        ''' returns an empty key.
        ''' </summary>
        Public Property Key() As String
            Get
                If mlngToken > 0 Then
                    mstrKey = mlngToken & INDICATOR & ZALRORO.DataHandler.objDataHandler.GetExchangeId(mstrDestination) & INDICATOR & ZALRORO.DataHandler.objDataHandler.GetMarketId(mstrMarket)
                Else
                    mstrKey = String.Empty
                End If
                Return mstrKey
            End Get
            Set(ByVal Value As String)
                ' A value assigned here is replaced by the getter's result the next time Key is
                ' read.
                mstrKey = Value
            End Set
        End Property

        Public Property MWLegID() As String
            Get
                Return mstrMWLegID
            End Get
            Set(ByVal Value As String)
                mstrMWLegID = Value
            End Set
        End Property

        Public Property ExcelFlag() As String 'This is used to see whether the order has come through Excel sheet or through front end.
            Get
                Return mstrExcelFlag
            End Get
            Set(value As String)
                mstrExcelFlag = value
            End Set
        End Property

        ''' <summary>
        ''' The scrip's order-entry preferences, one value a slot as the user settings keep them;
        ''' every slot starts empty.
        ''' </summary>
        Public Property OrderPrefSettings As String() = Enumerable.Repeat(String.Empty, 41).ToArray()
        ''' <summary>
        ''' Returns True when the data handler holds a non-blank transaction password. If the
        ''' password is blank, it first shows frmLockTerminal modally in transaction-password mode,
        ''' then checks the same password again after the dialog closes. The result is True only if
        ''' the password is non-blank at that point.
        ''' </summary>
        Public Function ValidateTransactionPwd() As Boolean
            If String.IsNullOrWhiteSpace(objDataHandler.TransactionPassword) Then
                Dim lobjfrmLockTerminal As New frmLockTerminal
                lobjfrmLockTerminal.TransactionPwdValidation = True
                lobjfrmLockTerminal.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here explicitly.
                lobjfrmLockTerminal.Dispose()
                lobjfrmLockTerminal = Nothing
            End If
            If String.IsNullOrWhiteSpace(objDataHandler.TransactionPassword) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Follows the same rule as the other text fields: Nothing becomes empty and the value is
        ''' trimmed.
        ''' </summary>
        Public Property VolumeFilledToday As String
            Get
                Return mstrVolumeFilledToday
            End Get
            Set(value As String)
                If value Is Nothing Then
                    value = String.Empty
                End If
                mstrVolumeFilledToday = value.Trim
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Wraps the untyped CollectionBase list with typed Add and Item members. Add checks neither
    ''' for Nothing nor for duplicates, so the same order object can be stored more than once.
    ''' </summary>
    Public Class OrderInfoCollection
        Inherits CollectionBase

        Public Sub Add(ByRef pobjOrderInfo As OrderInfo)
            MyBase.List.Add(pobjOrderInfo)
        End Sub

        ''' <summary>
        ''' The index must be between 0 and Count - 1. Outside that range a plain Exception carrying
        ''' EXP_OUT_OF_RANGE is thrown before the list is touched. Removing an order shifts every
        ''' later order down by one index.
        ''' </summary>
        Public Sub Remove(ByVal pintIndex As Integer)
            If pintIndex < 0 OrElse pintIndex > Count - 1 Then
                Throw New Exception(EXP_OUT_OF_RANGE)
            End If
            MyBase.List.RemoveAt(pintIndex)
        End Sub

        ''' <summary>
        ''' Uses the same bounds check as Remove. The CType cast succeeds because Add accepts only
        ''' OrderInfo objects.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As OrderInfo
            Get
                If pintIndex < 0 OrElse pintIndex > Me.Count - 1 Then
                    Throw New Exception(EXP_OUT_OF_RANGE)
                End If
                Return CType(Me.List(pintIndex), OrderInfo)
            End Get
        End Property
    End Class

End Namespace
