''' <summary>
''' Event data that carries the users found by a search as a Collection, set at construction and
''' replaceable through Users.
''' </summary>
Public Class UserSearchEventArgs
    Inherits EventArgs

    Private m_objUsers As Collection

    Public Sub New(ByVal pobjUsers As Collection)
        m_objUsers = pobjUsers
    End Sub

    ''' <summary>
    ''' データ情報
    ''' </summary>
    Public Property Users() As Collection
        Get
            Return m_objUsers
        End Get
        Set(ByVal value As Collection)
            m_objUsers = value
        End Set
    End Property
End Class
