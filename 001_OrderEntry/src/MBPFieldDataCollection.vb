''' <summary>
''' The market-by-price fields of one market, in display order.
''' </summary>
Public Class MBPFieldDataCollection
    Inherits CollectionBase

    Public Sub Add(ByVal pobjField As MBPFieldData)
        List.Add(pobjField)
    End Sub

    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As MBPFieldData
        Get
            Return CType(List(pintIndex), MBPFieldData)
        End Get
    End Property

End Class
