''' <summary>
''' Holds a market watch name as the list item's display text, with its id stored as text; ToString
''' returns the name, so controls that display items through ToString show it.
''' </summary>
Public Class ComboBoxItem
    Inherits System.Windows.Forms.ListViewItem
    Dim mstrMarketWatchId As String = String.Empty

    Public Property MarketWatchName() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Property MarketWatchId() As Long
        Get
            ' Parsing happens on each read, so this throws when the id given to the constructor is
            ' not a whole number.
            Return Long.Parse(mstrMarketWatchId)
        End Get
        Set(ByVal value As Long)
            mstrMarketWatchId = CStr(value)
        End Set
    End Property

    Public Sub New(ByVal pstrMarketWatchId As String, ByVal pstrMarketWatchName As String)
        mstrMarketWatchId = pstrMarketWatchId
        MyBase.Text = pstrMarketWatchName
    End Sub

    Public Overrides Function ToString() As String
        Return MyBase.Text
    End Function
End Class
