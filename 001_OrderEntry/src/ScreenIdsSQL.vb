''' <summary>
''' A list-view item that holds a screen id and a screen name. The constructor copies the name into
''' the item's Text, so the list shows the name and callers can read the id back.
''' </summary>
Public Class ScreenIdsSQL
    Inherits ListViewItem

    Private m_lngScreenId As Long
    Private m_strScreenName As String

    Public Property ScreenId() As Long
        Get
            Return m_lngScreenId
        End Get
        Set(ByVal Value As Long)
            m_lngScreenId = Value
        End Set
    End Property

    Public Property ScreenName() As String
        Get
            Return m_strScreenName
        End Get
        Set(ByVal Value As String)
            m_strScreenName = Value
        End Set
    End Property


    Public Sub New(ByVal pScreenId As Long, ByVal pScreenName As String)
        m_lngScreenId = pScreenId
        m_strScreenName = pScreenName
        ' Text is set only here, so changing ScreenName later does not change what the list shows.
        MyBase.Text = m_strScreenName
    End Sub

End Class
