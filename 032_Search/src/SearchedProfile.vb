''' <summary>
''' Holds one profile returned by a search: its id, name and description. Each is a string kept in
''' its own field with no checks, so any value, including Nothing, is stored and returned unchanged.
''' </summary>
Public Class SearchedProfile

    Private m_strProfileId As String
    Public Property ProfileId() As String
        Get
            Return m_strProfileId
        End Get
        Set(ByVal value As String)
            m_strProfileId = value
        End Set
    End Property

    Private m_strProfileName As String
    Public Property ProfileName() As String
        Get
            Return m_strProfileName
        End Get
        Set(ByVal value As String)
            m_strProfileName = value
        End Set
    End Property

    Private m_strProfileDescription As String
    Public Property ProfileDescription() As String
        Get
            Return m_strProfileDescription
        End Get
        Set(ByVal value As String)
            m_strProfileDescription = value
        End Set
    End Property

End Class
