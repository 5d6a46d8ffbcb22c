' Holds an exchange ID, a market ID, a common name and an actual name, which the constructor fills
' all at once; the class is marked serializable.
Imports SQLite.NET

<Serializable()> Public Class ContractField
    ''' <summary>
    ''' Values are stored as given, without checks, and the public setters let any of them be
    ''' changed afterwards.
    ''' </summary>
    Public Sub New(ByVal pintExchangeId As Integer, ByVal pintMarketID As Integer, ByVal pstrCommonName As String, ByVal pstrActualName As String)
        ExchangeID = pintExchangeId
        MarketID = pintMarketID
        CommonName = pstrCommonName
        ActualName = pstrActualName
    End Sub
    Public Property ExchangeID As Integer
    Public Property MarketID As Integer
    Public Property CommonName As String
    Public Property ActualName As String

End Class
