Imports Constants
Imports Constants.General

Namespace OrderEntry

    ''' <summary>
    ''' One futures, options, currency or commodity order being entered: the DerivativesOrderInfo
    ''' fields, their checks, and the send to the order servlet.
    ''' </summary>
    Public Class DerivativesOrderEntry
        Inherits DerivativesOrderInfo

        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        Public Property BusinessLogic As Utilities.BusinessLogic
        Public Property OrderEntryState As Integer = CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired
        Public Property IsConfirmed As Boolean
        ''' <summary>The early recall or repay choice of an SLB order, sent as its remarks.</summary>
        Public Property ErlyRecallRepay As String = String.Empty

        Public Sub New()
        End Sub

        ''' <summary>Starts from the fields of the order given.</summary>
        Public Sub New(ByVal pobjOrderInfo As DerivativesOrderInfo)
            CashOrderEntry.CopyFields(pobjOrderInfo, Me)
        End Sub

        ''' <summary>
        ''' Checks the order; error numbers name the field: 2 exchange, 5 price, 9 quantity,
        ''' 11 disclosed quantity.
        ''' </summary>
        Public Function ValidateOrder(ByRef pstrMessage As String, ByRef pintErrorNo As Integer, ByVal pblnWithoutPrompt As Boolean,
                                      ByVal pblnAutomated As Boolean, ByVal pblnCheckContract As Boolean) As Boolean
            pstrMessage = String.Empty
            pintErrorNo = 0
            If Exchange.Length = 0 Then
                pstrMessage = MSG_INVALID_ECHANGE : pintErrorNo = 2
            ElseIf pblnCheckContract AndAlso Token <= 0 AndAlso Symbol.Length = 0 Then
                pstrMessage = MSG_INVALID_MARKET : pintErrorNo = 2
            ElseIf Not IsNumeric(Volume) OrElse CDec(Volume) <= 0 Then
                pstrMessage = QUANTITY_ZERO_MSG : pintErrorNo = 9
            ElseIf IsNumeric(DisclosedVolume) AndAlso CDec(DisclosedVolume) > CDec(Volume) Then
                pstrMessage = QUANTITY_GREATER_MSG : pintErrorNo = 11
            ElseIf Price.Length > 0 AndAlso Price <> qAt_Market AndAlso (Not IsNumeric(Price) OrElse CDec(Price) < 0) Then
                pstrMessage = PRICE_ZERO_MSG : pintErrorNo = 5
            End If
            Return pintErrorNo = 0
        End Function

        ''' <summary>
        ''' Checks the order and sends it. Returns False when a check fails or the server refuses
        ''' the order, with the reason in pstrMessage.
        ''' </summary>
        Public Function SaveOrder(ByVal pobjOwner As Object, ByRef pstrMessage As String, ByRef pintErrorCode As Integer,
                                  ByVal pblnWithoutPrompt As Boolean, ByVal pblnAutomated As Boolean,
                                  ByVal pblnCheckContract As Boolean, ByVal pblnOneSide As Boolean) As Boolean
            If Not ValidateOrder(pstrMessage, pintErrorCode, pblnWithoutPrompt, pblnAutomated, pblnCheckContract) Then
                OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired
                Return False
            End If
            Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
            AddFields(lobjKeys, lobjValues)
            If Not OrderEntryServer.SendOrder(Me, lobjKeys, lobjValues, pstrMessage) Then
                OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.ValidationRequired
                Return False
            End If
            IsConfirmed = True
            OrderEntryState = CashOrderEntry.ORDER_ENTRY_STATE.OrderEntered
            RaiseEvent OrderSent(pstrMessage, BuySellIndicator)
            Return True
        End Function

        Private Sub AddFields(ByVal pobjKeys As List(Of String), ByVal pobjValues As List(Of String))
            OrderEntryServer.AddCommonFields(Me, pobjKeys, pobjValues)
            pobjKeys.AddRange({OrderBean.f_Symbol, OrderBean.f_InstrumentType, OrderBean.f_ExpiryDate, OrderBean.f_StrikePrice,
                               OrderBean.f_OptionType, OrderBean.f_Segment, OrderBean.f_ProClientIndicator, OrderBean.f_Settlor,
                               OrderBean.f_IntuitionalClient, OrderBean.f_Reason})
            pobjValues.AddRange({Symbol, InstrumentName, ExpiryDate, StrikePrice, OptionType, Segment, If(ProClientIndicator, PRO, CLIENT),
                                 ParticipantCode, ClientType, If(ErlyRecallRepay.Length > 0, ErlyRecallRepay, UserRemarks)})
        End Sub

        ''' <summary>The values the order would be sent with, in the order of its fields.</summary>
        Public Function GetValues() As String()
            Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
            AddFields(lobjKeys, lobjValues)
            Return lobjValues.ToArray()
        End Function

        ''' <summary>Brokerage needs a quantity and a price to work on.</summary>
        Public Function ValidateOrderForBrokerage(ByRef pstrMessage As String) As Boolean
            Dim lintErrorNo As Integer
            Return ValidateOrder(pstrMessage, lintErrorNo, True, True, False) AndAlso IsNumeric(Price)
        End Function

        ''' <summary>The value of the order, quantity times price.</summary>
        Public Function GetBrokerageDetails() As String
            Return QUANTITY_MSG & " " & Volume & " x " & Price & " = " & (CDec(Volume) * CDec(Price)).ToString("0.00")
        End Function

    End Class

End Namespace
