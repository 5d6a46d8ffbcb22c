''' <summary>
''' A list row that carries a numeric screen id and a name, and shows that name as its caption.
''' </summary>
Public Class ScreenIds
    Inherits ListViewItem

    Private mScreenId As Long
    Private mScreenName As String

    Public Property ScreenId() As Long
        Get
            Return mScreenId
        End Get
        Set(v As Long)
            mScreenId = v
        End Set
    End Property

    Public Property ScreenName() As String
        Get
            Return mScreenName
        End Get
        Set(v As String)
            ' The caption is not refreshed here, so the row keeps showing the name given to the
            ' constructor.
            mScreenName = v
        End Set
    End Property

    Public Sub New(pScreenId As Long, pScreenName As String)
        mScreenId = pScreenId
        mScreenName = pScreenName
        ' Text is the ListViewItem caption and is set only here.
        Me.Text = mScreenName
    End Sub
End Class
