''' <summary>
''' Holds one warehouse search result: warehouse id, location name, symbol and series, all strings.
''' The properties read and write their own fields with no checks, so a new instance has every value
''' Nothing until it is set.
''' </summary>
Public Class SearchedWarehouse

    Private m_strWareHouseId As String
    Public Property WareHouseId() As String
        Get
            Return m_strWareHouseId
        End Get
        Set(ByVal value As String)
            m_strWareHouseId = value
        End Set
    End Property

    Private m_strWareHouseLocationName As String
    Public Property WareHouseLocationName() As String
        Get
            Return m_strWareHouseLocationName
        End Get
        Set(ByVal value As String)
            m_strWareHouseLocationName = value
        End Set
    End Property

    Private m_strSymbol As String
    Public Property Symbol() As String
        Get
            Return m_strSymbol
        End Get
        Set(ByVal value As String)
            m_strSymbol = value
        End Set
    End Property

    Private m_strSeries As String
    Public Property Series() As String
        Get
            Return m_strSeries
        End Get
        Set(ByVal value As String)
            m_strSeries = value
        End Set
    End Property

End Class
