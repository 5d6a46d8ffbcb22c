''' <summary>
''' A list view row that keeps a group's numeric id and name, shows the name as its text, and
''' exposes both read-only after construction.
''' </summary>
Public Class Groups
    Inherits System.Windows.Forms.ListViewItem
    Dim _lngGroupId As Long
    Dim _strGroupName As String

    Public Sub New(ByVal pintGroupId As Long, ByVal pstrGroupName As String)
        _lngGroupId = pintGroupId
        _strGroupName = pstrGroupName

        ' Only the name is displayed; the id stays hidden and is read back through Id.
        Me.Text = _strGroupName

    End Sub

    Public ReadOnly Property Id() As Long
        Get
            Return _lngGroupId
        End Get
    End Property

    Public ReadOnly Property GName() As String
        Get
            Return _strGroupName
        End Get
    End Property

End Class
