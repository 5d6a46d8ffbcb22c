Imports Constants
Imports Constants.General

Namespace OrderEntry

    ''' <summary>
    ''' One cash order being entered: the CashOrderInfo fields, their checks, and the send to the
    ''' order servlet. SaveOrder checks the order and sends it, or, for an enquiry, first waits in
    ''' SendForConfirmation until it is called again.
    ''' </summary>
    Public Class CashOrderEntry
        Inherits CashOrderInfo

        Public Enum MODES
            Add = 1
            Edit = 2
        End Enum

        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
        End Enum

        ''' <summary>
        ''' The good-till-date codes of an order record: no date (end of session), good till
        ''' cancelled, and the day.
        ''' </summary>
        Public Const DATENULL As String = ""
        Public Const DATEGTC As String = "GTC"
        Public Const DATEDAY As String = "DAY"

        ''' <summary>Whether the Control key in the order window returns to the market watch.</summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        Public Property BusinessLogic As Utilities.BusinessLogic
        Public Property OrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired
        Public Property IsConfirmed As Boolean

        Public Sub New()
        End Sub

        ''' <summary>Starts from the fields of the order given.</summary>
        Public Sub New(ByVal pobjOrderInfo As CashOrderInfo)
            CopyFields(pobjOrderInfo, Me)
        End Sub

        ''' <summary>Copies the fields of the info classes (OrderInfo and CashOrderInfo).</summary>
        Friend Shared Sub CopyFields(ByVal pobjFrom As OrderInfo, ByVal pobjTo As OrderInfo)
            If pobjFrom Is Nothing Then Return
            Dim lobjType As Type = pobjFrom.GetType()
            While lobjType IsNot Nothing AndAlso GetType(OrderInfo).IsAssignableFrom(lobjType)
                If lobjType.IsInstanceOfType(pobjTo) Then
                    For Each lobjField As Reflection.FieldInfo In lobjType.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                        lobjField.SetValue(pobjTo, lobjField.GetValue(pobjFrom))
                    Next
                End If
                lobjType = lobjType.BaseType
            End While
        End Sub

        ''' <summary>
        ''' Checks the order; error numbers name the field: 3 exchange, 7 quantity, 8 price,
        ''' 9 trigger price, 11 back-office id.
        ''' </summary>
        Public Function ValidateOrder(ByRef pstrMessage As String, ByRef pintErrorNo As Integer, ByVal pblnSkipBackOffice As Boolean) As Boolean
            pstrMessage = String.Empty
            pintErrorNo = 0
            If Exchange.Length = 0 Then
                pstrMessage = MSG_INVALID_ECHANGE : pintErrorNo = 3
            ElseIf Not IsNumeric(Volume) OrElse CDec(Volume) <= 0 Then
                pstrMessage = QUANTITY_ZERO_MSG : pintErrorNo = 7
            ElseIf IsNumeric(DisclosedVolume) AndAlso CDec(DisclosedVolume) > CDec(Volume) Then
                pstrMessage = QUANTITY_GREATER_MSG : pintErrorNo = 7
            ElseIf Price.Length > 0 AndAlso Price <> qAt_Market AndAlso (Not IsNumeric(Price) OrElse CDec(Price) < 0) Then
                pstrMessage = PRICE_ZERO_MSG : pintErrorNo = 8
            ElseIf TriggerPrice.Length > 0 AndAlso (Not IsNumeric(TriggerPrice) OrElse CDec(TriggerPrice) < 0) Then
                pstrMessage = TRIGGERPRICE : pintErrorNo = 9
            ElseIf Not pblnSkipBackOffice AndAlso BackOfficeId.Length = 0 AndAlso Not ProClientIndicator Then
                pstrMessage = MSG_INVALID_BACKOFFICEID : pintErrorNo = 11
            End If
            Return pintErrorNo = 0
        End Function

        ''' <summary>
        ''' Checks the order and sends it. With pblnEnquiry the first call only checks it and leaves
        ''' it waiting for confirmation; the next call sends it. Returns False when a check fails
        ''' or the server refuses the order, with the reason in pstrMessage.
        ''' </summary>
        Public Function SaveOrder(ByVal pobjOwner As Object, ByRef pstrMessage As String, ByRef pintErrorCode As Integer,
                                  ByVal pblnWithoutPrompt As Boolean, ByVal pblnAutomated As Boolean, ByVal pblnEnquiry As Boolean) As Boolean
            If OrderEntryState <> ORDER_ENTRY_STATE.SendForConfirmation Then
                If Not ValidateOrder(pstrMessage, pintErrorCode, pblnWithoutPrompt OrElse pblnAutomated) Then
                    OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                    Return False
                End If
                If pblnEnquiry AndAlso Not IsConfirmed Then
                    OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
                    Return True
                End If
            End If
            Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
            AddFields(lobjKeys, lobjValues)
            If Not OrderEntryServer.SendOrder(Me, lobjKeys, lobjValues, pstrMessage, pintErrorCode) Then
                OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired
                Return False
            End If
            IsConfirmed = True
            OrderEntryState = ORDER_ENTRY_STATE.OrderEntered
            RaiseEvent OrderSent(pstrMessage, BuySellIndicator)
            Return True
        End Function

        Private Sub AddFields(ByVal pobjKeys As List(Of String), ByVal pobjValues As List(Of String))
            OrderEntryServer.AddCommonFields(Me, pobjKeys, pobjValues)
            pobjKeys.AddRange({OrderBean.f_Symbol, OrderBean.f_Series, OrderBean.f_Segment, OrderBean.f_ProClientIndicator,
                               OrderBean.f_IntuitionalClient, OrderBean.f_Delivery, OrderBean.f_ActualApproverId, OrderBean.f_Reason})
            pobjValues.AddRange({Symbol, Series, SegmentValue, If(ProClientIndicator, PRO, CLIENT),
                                 InstitutionalClient, CStr(Delivery), ActualApproverId, If(Reason, String.Empty)})
        End Sub

        ''' <summary>The values the order would be sent with, in the order of its fields.</summary>
        Public Function GetValues() As String()
            Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
            AddFields(lobjKeys, lobjValues)
            Return lobjValues.ToArray()
        End Function

        ''' <summary>True once the user has confirmed the order.</summary>
        Public Function GetBVersionStatus() As Boolean
            Return IsConfirmed
        End Function

        ''' <summary>Brokerage needs a quantity and a price to work on.</summary>
        Public Function ValidateOrderForBrokerage(ByRef pstrMessage As String) As Boolean
            Dim lintErrorNo As Integer
            Return ValidateOrder(pstrMessage, lintErrorNo, True) AndAlso IsNumeric(Price)
        End Function

        ''' <summary>The value of the order, quantity times price.</summary>
        Public Function GetBrokerageDetails() As String
            Return QUANTITY_MSG & " " & Volume & " x " & Price & " = " & (CDec(Volume) * CDec(Price)).ToString("0.00")
        End Function

        ''' <summary>The book type name of a book type code of an order record.</summary>
        Public Shared Function GetBookTypeString(ByVal pstrBookType As String) As String
            Select Case pstrBookType
                Case ORDER_TYPE_RL_VALUE, ORDER_TYPE_LIMIT_VALUE : Return ORDER_TYPE_LIMIT
                Case ORDER_TYPE_SL_VALUE : Return ORDER_TYPE_SL
                Case ORDER_TYPE_MKT_VALUE : Return ORDER_TYPE_MKT
                Case ORDER_TYPE_OCO_VALUE : Return ORDER_TYPE_OCO
                Case ORDER_TYPE_BlockDeal_VALUE : Return ORDER_TYPE_BLOCKDEAL
                Case Else : Return pstrBookType
            End Select
        End Function

        ''' <summary>The retention of a good-till-date of an order record.</summary>
        Public Shared Function GetRetentionTypeString(ByVal pstrGoodTillDate As String) As String
            Select Case If(pstrGoodTillDate, DATENULL).Trim()
                Case DATENULL : Return RETEN_EOSSES
                Case DATEDAY : Return GOOD_FOR_DAY
                Case DATEGTC : Return GOOD_TILL_CANCEL
                Case Else : Return pstrGoodTillDate.Trim()
            End Select
        End Function

        ''' <summary>"True" when the disclosed quantity is no more than the quantity.</summary>
        Public Shared Function ValidateDQ(ByVal plngQuantity As Long, ByVal plngDisclosedQuantity As Long) As String
            Return CStr(plngDisclosedQuantity <= plngQuantity)
        End Function

    End Class

End Namespace
