''' <summary>
''' Holds one user returned by a search: id, first and last name, login id and back-office id, all
''' strings. Each property only reads or writes its own field, and nothing is validated or derived.
''' Values, including Nothing, come back exactly as set, and a new instance starts with all five
''' unset.
''' </summary>
Public Class SearchedUser

    Private m_strId As String
    Public Property Id() As String
        Get
            Return m_strId
        End Get
        Set(ByVal value As String)
            m_strId = value
        End Set
    End Property

    Private m_strFirstName As String
    Public Property FirstName() As String
        Get
            Return m_strFirstName
        End Get
        Set(ByVal value As String)
            m_strFirstName = value
        End Set
    End Property

    Private m_strLastName As String
    Public Property LastName() As String
        Get
            Return m_strLastName
        End Get
        Set(ByVal value As String)
            m_strLastName = value
        End Set
    End Property

    Private m_strLoginId As String
    Public Property LoginId() As String
        Get
            Return m_strLoginId
        End Get
        Set(ByVal value As String)
            m_strLoginId = value
        End Set
    End Property

    Private m_strBackOfficeId As String
    Public Property BackOfficeId() As String
        Get
            Return m_strBackOfficeId
        End Get
        Set(ByVal value As String)
            m_strBackOfficeId = value
        End Set
    End Property

End Class
