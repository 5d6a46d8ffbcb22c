' Holds one bindable news entry: a title, URL, summary, time and background brush. Each setter
' stores its value and raises PropertyChanged with the property's name. The background comes from
' one of three shared brushes chosen by SetBrush. Those brushes must be assigned before SetBrush
' is called, otherwise the item's background becomes Nothing.
Imports System.Windows.Media
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.ServiceModel.Syndication

Public Class NewsItem
    Implements INotifyPropertyChanged
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' These brushes are shared by every instance. SetBrush copies the current reference into the
    ''' item, so assigning a new brush here later does not change items that were already set.
    ''' </summary>
    Public Shared Property ReadBrush As Brush
    Public Shared Property NewBrush As Brush
    Public Shared Property OLDBrush As Brush

    Dim mstrItemTitle As String
    Dim mstrItemURL As String
    Dim mintItemBackGround As Integer
    Dim mbrushItemBackGround As Brush
    Dim mstrItemSummary As String
    Dim mTime As Date

    ''' <summary>
    ''' Code 1 selects ReadBrush and code 2 selects NewBrush. Any other value, such as 3, 0 or a
    ''' negative number, selects OLDBrush. The assignment goes through ItemBackGround, so bindings
    ''' see the change.
    ''' </summary>
    Public Sub SetBrush(ByVal pintBrushNo As Integer)
        If pintBrushNo = 1 Then
            Me.ItemBackGround = ReadBrush
        ElseIf pintBrushNo = 2 Then
            Me.ItemBackGround = NewBrush
        Else
            Me.ItemBackGround = OLDBrush
        End If
    End Sub

    ''' <summary>
    ''' Only the backing fields are set and no notifications are raised. The background stays
    ''' Nothing until SetBrush is called.
    ''' </summary>
    Public Sub New(ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pstrItemSummary As String, ByVal pTime As DateTime)
        mstrItemTitle = pstrTitle
        mstrItemURL = pstrURL
        mstrItemSummary = pstrItemSummary
        mTime = pTime
    End Sub

    ''' <summary>
    ''' The name passed here must equal the property name for bindings to refresh.
    ''' </summary>
    Protected Sub OnPropertyChange(ByVal PstrName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PstrName))
    End Sub

    Public Property ItemBackGround As Brush
        Get
            Return mbrushItemBackGround
        End Get
        Set(ByVal value As Brush)
            mbrushItemBackGround = value
            OnPropertyChange("ItemBackGround")
        End Set
    End Property

    Public Property ItemTitle As String
        Get
            Return mstrItemTitle
        End Get
        Set(ByVal value As String)
            mstrItemTitle = value
            OnPropertyChange("ItemTitle")
        End Set
    End Property

    Public Property ItemURL As String
        Get
            Return mstrItemURL
        End Get
        Set(ByVal value As String)
            mstrItemURL = value
            OnPropertyChange("ItemURL")
        End Set
    End Property

    Public Property ItemSummary As String
        Get
            Return mstrItemSummary
        End Get
        Set(ByVal value As String)
            mstrItemSummary = value
            OnPropertyChange("ItemSummary")
        End Set
    End Property
    Public Property Time As Date
        Get
            Return mTime
        End Get
        Set(ByVal value As Date)
            mTime = value
            OnPropertyChange("Time")
        End Set
    End Property
End Class
