''' <summary>
''' Holds one alert condition: price type, comparison type (default -1), value and value type, hit
''' count, last hit time and two arbitrage prices.
''' </summary>
Public Class UserAlertDetails
    Public Property AlertID As Integer
    Public Property PriceType As Integer
    Public Property Type As Integer = -1
    Public Property ValueType As Integer
    Public Property Value As Long
    Public Property NoOfTimesHit As Integer
    Public Property LastHitAt As Date
    Public Property ArbitragePrice1 As Long
    Public Property ArbitragePrice2 As Long

End Class
