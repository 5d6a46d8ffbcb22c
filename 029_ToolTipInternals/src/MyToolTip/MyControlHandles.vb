' Maps Integer keys to ToolTipData objects on top of a Hashtable. Each typed member forwards to
' the base table, and reads cast the stored Object back to ToolTipData.
Namespace MyToolTip
    Public Class MyControlHandles
        Inherits Hashtable

        Public Sub Add(pstrControlHandleAsKey As Integer, pobjControlDataAsValue As MyToolTip.ToolTipData)
            ' Hashtable.Add throws ArgumentException when the key is already present; the Item
            ' setter replaces an existing entry instead.
            MyBase.Add(pstrControlHandleAsKey, pobjControlDataAsValue)
        End Sub
        Public Overloads Sub Remove(pstrControlHandleAsKey As Integer)
            MyBase.Remove(pstrControlHandleAsKey)
        End Sub
        Public Overloads Function Contains(pstrControlHandleAsKey As Integer) As Boolean
            Return MyBase.Contains(pstrControlHandleAsKey)
        End Function
        Public Overloads Function ContainsKey(pstrControlHandleAsKey As Integer) As Boolean
            Return MyBase.ContainsKey(pstrControlHandleAsKey)
        End Function
        Default Public Overloads Property Item(pstrControlHandleAsKey As Integer) As MyToolTip.ToolTipData
            Get
                ' The base indexer yields Nothing for a missing key, so this returns Nothing
                ' rather than throwing.
                Return CType(MyBase.Item(pstrControlHandleAsKey), MyToolTip.ToolTipData)
            End Get
            Set(Value As MyToolTip.ToolTipData)
                MyBase.Item(pstrControlHandleAsKey) = Value
            End Set
        End Property
    End Class
End Namespace
