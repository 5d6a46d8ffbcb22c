''' <summary>
''' Event data that carries the warehouses found by a search as a Collection, given at construction
''' and replaceable through WareHouse.
''' </summary>
Public Class WarehouseSearchEventargs
    Inherits EventArgs

    Private m_objWareHouse As Collection

    Public Sub New(ByVal pobjWarehouse As Collection)
        m_objWareHouse = pobjWarehouse
    End Sub

    ''' <summary>
    ''' データ情報
    ''' </summary>
    Public Property WareHouse() As Collection
        Get
            Return m_objWareHouse
        End Get
        Set(ByVal value As Collection)
            m_objWareHouse = value
        End Set
    End Property
End Class
