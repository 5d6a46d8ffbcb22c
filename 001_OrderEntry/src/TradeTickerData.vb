''' <summary>
''' Plain holder for one trade-ticker entry, keeping symbol, series, quantity, price, side, client,
''' exchange, message and color, all as strings.
''' </summary>
Public Class TradeTickerData
    Public Property Symbol As String
    Public Property Series As String
    Public Property Quantity As String
    Public Property Price As String
    Public Property MsgColor As String
    Public Property TradeTickerMsg As String
    Public Property BuySell As String
    Public Property ClientCode As String
    Public Property Exchange As String
End Class
