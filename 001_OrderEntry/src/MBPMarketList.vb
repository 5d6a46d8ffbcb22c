''' <summary>
''' Maps integer market ids to MBPFieldDataCollection values for one exchange, using a Hashtable.
''' The overloads narrow Add, Item, Contains and Remove to integer keys, and Item casts stored
''' values back to the collection type. ExchangeId is only stored and is never checked against the
''' entries.
''' </summary>
Public Class MBPMarketList
    Inherits Hashtable

#Region "Members"

    Private _intExchangeId As Integer

#End Region

#Region "Constructor"

    Public Sub New(ByVal pintExchangeId As Integer)
        _intExchangeId = pintExchangeId
    End Sub

#End Region

#Region "Properties"

    Public Property ExchangeId() As Integer
        Get
            Return _intExchangeId
        End Get
        Set(ByVal value As Integer)
            _intExchangeId = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Hashtable.Add throws ArgumentException for a market id already present. Use the Item setter
    ''' to replace an entry.
    ''' </summary>
    Public Overloads Sub Add(ByVal pintMarketId As Integer, ByVal pobjMBPFieldDataColl As MBPFieldDataCollection)
        MyBase.Add(pintMarketId, pobjMBPFieldDataColl)
    End Sub

    Default Public Overloads Property Item(ByVal pintMarkeId As Integer) As MBPFieldDataCollection
        Get
            ' An absent key makes the Hashtable return Nothing, so the result is Nothing and
            ' callers should test Contains first.
            Return CType(MyBase.Item(pintMarkeId), MBPFieldDataCollection)
        End Get
        Set(ByVal Value As MBPFieldDataCollection)
            MyBase.Item(pintMarkeId) = Value
        End Set
    End Property

    Public Overloads Function Contains(ByVal pintMarketId As Integer) As Boolean
        Return MyBase.Contains(pintMarketId)
    End Function

    Public Overloads ReadOnly Property Values() As ICollection
        Get
            Return MyBase.Values
        End Get
    End Property

    ''' <summary>
    ''' Removing an absent market id leaves the table unchanged.
    ''' </summary>
    Public Overloads Sub Remove(ByVal pintMarketId As Integer)
        MyBase.Remove(pintMarketId)
    End Sub

#End Region

End Class
