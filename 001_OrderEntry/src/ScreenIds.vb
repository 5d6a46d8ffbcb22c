''' <summary>
''' A list view item that carries a screen's numeric id and name, and shows the name as its text.
''' </summary>
Public Class ScreenIds
    Inherits ListViewItem

    Private mScreenId As Int64
    Private mScreenName As String
    Public Property ScreenId() As Int64
        Get
            Return Me.mScreenId
        End Get
        Set(ByVal Value As Int64)
            Me.mScreenId = Value
        End Set
    End Property
    Public Property ScreenName() As String
        Get
            Return Me.mScreenName
        End Get
        Set(ByVal Value As String)
            Me.mScreenName = Value
        End Set
    End Property

    Public Sub New(ByVal pScreenId As Int64, ByVal pScreenName As String)
        Me.mScreenId = pScreenId
        Me.mScreenName = pScreenName
        ' Text is copied from the name only here, so a later ScreenName assignment leaves the
        ' displayed text unchanged.
        Me.Text = Me.mScreenName
    End Sub
End Class
