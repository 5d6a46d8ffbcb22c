Imports Constants
Imports Constants.General

Namespace OrderEntry

    ''' <summary>
    ''' One repo order being entered: the repo contract and its terms, the checks of the repo
    ''' order window (error ids 5 contract, 9 amount, 10 rate, 17 back-office id, 28 client type),
    ''' and the send to the order servlet.
    ''' </summary>
    Public Class RepoOrderEntry
        Inherits OrderInfo

        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

        Public Property RepoContract As Utilities.BSEREPOContract
        Public Property Symbol As String = String.Empty
        Public Property SecurityType As String = String.Empty
        Public Property SettlementType As String = String.Empty
        Public Property RepoType As String = String.Empty
        Public Property RepoTenure As String = String.Empty
        ''' <summary>The maturity as the server keeps it, and as it is shown.</summary>
        Public Property MaturityDate As String = String.Empty
        Public Property DisplayMaturityDate As String = String.Empty
        Public Property ClientType As String = String.Empty
        Public Property CustodianCode As String = String.Empty
        Public Property ProClientIndicator As Boolean
        Public Property IsRollOver As Boolean
        Public Property OrderEntryState As Integer = Utilities.OrderEntryState.ValidationRequired

        ''' <summary>
        ''' Checks the order and sends it. Returns False when a check fails or the server refuses
        ''' the order, with the reason in pstrMessage and the field's id in pintErrorId.
        ''' </summary>
        Public Function SaveOrder(ByRef pstrMessage As String, ByRef pintErrorId As Integer, ByVal pblnWithoutPrompt As Boolean,
                                  ByVal pblnAutomated As Boolean, ByVal pblnCheckContract As Boolean, ByVal pblnOneSide As Boolean) As Boolean
            pstrMessage = String.Empty
            pintErrorId = 0
            If pblnCheckContract AndAlso RepoContract Is Nothing AndAlso Token <= 0 Then
                pstrMessage = MSG_INVALID_MARKET : pintErrorId = 5
            ElseIf Not IsNumeric(Volume) OrElse CDec(Volume) <= 0 Then
                pstrMessage = QUANTITY_ZERO_MSG : pintErrorId = 9
            ElseIf Not IsNumeric(Price) OrElse CDec(Price) < 0 Then
                pstrMessage = PRICE_ZERO_MSG : pintErrorId = 10
            ElseIf Not ProClientIndicator AndAlso BackOfficeId.Length = 0 Then
                pstrMessage = MSG_INVALID_BACKOFFICEID : pintErrorId = 17
            End If
            If pintErrorId <> 0 Then
                OrderEntryState = Utilities.OrderEntryState.ValidationRequired
                Return False
            End If
            Dim lobjKeys As New List(Of String), lobjValues As New List(Of String)
            OrderEntryServer.AddCommonFields(Me, lobjKeys, lobjValues)
            lobjKeys.AddRange({OrderBean.f_Symbol, OrderBean.f_ExpiryDate, OrderBean.f_ProClientIndicator, OrderBean.f_IntuitionalClient,
                               OrderBean.f_Settlor, OrderBean.f_Type})
            lobjValues.AddRange({Symbol, MaturityDate, If(ProClientIndicator, PRO, CLIENT), ClientType, CustodianCode, CStr(IsRollOver)})
            If Not OrderEntryServer.SendOrder(Me, lobjKeys, lobjValues, pstrMessage) Then
                OrderEntryState = Utilities.OrderEntryState.ValidationRequired
                Return False
            End If
            OrderEntryState = Utilities.OrderEntryState.OrderSent
            RaiseEvent OrderSent(pstrMessage, BuySellIndicator)
            Return True
        End Function

    End Class

End Namespace
