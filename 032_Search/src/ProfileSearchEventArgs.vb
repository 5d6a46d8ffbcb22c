''' <summary>
''' Event data that carries the profiles found by a search as a Collection, given at construction
''' and replaceable through Profiles.
''' </summary>
Public Class ProfileSearchEventArgs
    Inherits EventArgs

    Private m_objProfiles As Collection

    Public Sub New(ByVal pobjProfiles As Collection)
        m_objProfiles = pobjProfiles
    End Sub

    ''' <summary>
    ''' データ情報
    ''' </summary>
    Public Property Profiles() As Collection
        Get
            Return m_objProfiles
        End Get
        Set(ByVal value As Collection)
            m_objProfiles = value
        End Set
    End Property
End Class
