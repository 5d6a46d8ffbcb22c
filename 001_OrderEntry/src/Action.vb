''' <summary>
''' A list-view row that shows an action's name and keeps its id privately. The name is also added
''' as a second subitem, so it fills two columns, and ToString returns it.
''' </summary>
Public Class Action
    Inherits ListViewItem
    Private m_ActionId As String

    Public Sub New(ByVal pActionId As String, ByVal pActionName As String)
        Me.Text = pActionName
        m_ActionId = pActionId
        Me.SubItems.Add(New ListViewItem.ListViewSubItem(Me, pActionName))

    End Sub

    Public ReadOnly Property ActionId() As String
        Get
            Return m_ActionId
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Text
    End Function

End Class
