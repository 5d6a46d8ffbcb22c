' Wraps one product record as a list view row, keeping each value both as a named property and as
' a displayed cell.
Namespace CustomWindows
Class ProductItem
    Inherits ListViewItem

    Property Id As String
    Property GroupName As String
    Property ProductType As String
    Property Fields As String
    Property Defaults1 As String
    Property AfterDotAllowed As String
    Property Defaults2 As String

    Sub New(id As String, group As String, [type] As String, fields As String, defaults1 As String, afterdotallowed As String, defaults2 As String)
        Me.Id = id
        Me.GroupName = group
        Me.ProductType = [type]
        Me.Fields = fields
        Me.Defaults1 = defaults1
        Me.AfterDotAllowed = afterdotallowed
        Me.Defaults2 = defaults2
        ' The id fills the first column and the six values follow as subitems in this order, so
        ' reordering these calls changes which column shows which value.
        Text = id
        SubItems.Add(group)
        SubItems.Add([type])
        SubItems.Add(fields)
        SubItems.Add(defaults1)
        SubItems.Add(afterdotallowed)
        SubItems.Add(defaults2)
    End Sub

End Class

End Namespace
