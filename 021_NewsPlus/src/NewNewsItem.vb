' Holds one displayed news entry (title, link, summary, time and background brush) and raises
' PropertyChanged from every property setter so that bound views refresh. The constructor fills
' the backing fields directly, so no change events fire while an item is being built. The
' background comes from three shared brushes through SetBrush, and those brushes must be assigned
' before it is called.
Imports System.ComponentModel
Imports System.Windows.Media
Public Class NewNewsItem
    Implements INotifyPropertyChanged

    ''' <summary>
    ''' These brushes are shared by all items, so setting one once affects every later SetBrush
    ''' call; a brush left unset makes ItemBackGround Nothing.
    ''' </summary>
    Public Shared Property ReadBrush As Brush
    Public Shared Property NewBrush As Brush
    Public Shared Property OLDBrush As Brush

#Region "Property"
    Dim mstrItemTitle As String
    Dim mstrItemURL As String
    Dim mintItemBackGround As Integer
    Dim mbrushItemBackGround As Brush

    Dim mstrItemSummary As String

    Dim mTime As Date
#End Region
    ''' <summary>
    ''' 1 selects ReadBrush and 2 selects NewBrush; any other number, including 0 or a negative,
    ''' falls through to OLDBrush. The assignment goes through the property, so PropertyChanged
    ''' fires.
    ''' </summary>
    Public Sub SetBrush(ByVal pintBrushNo As Integer)
        If pintBrushNo = 1 Then
            ItemBackGround = ReadBrush
        ElseIf pintBrushNo = 2 Then
            ItemBackGround = NewBrush
        Else
            ItemBackGround = OLDBrush
        End If


    End Sub
#Region "Constructors"
    Public Sub New(ByVal pstrTitle As String, _
                   ByVal pstrURL As String, _
                    ByVal pstrItemSummary As String, _
                   ByVal ptime As Date)
        mstrItemTitle = pstrTitle
        mstrItemURL = pstrURL
        mstrItemSummary = pstrItemSummary
        mTime = ptime

    End Sub
#End Region

    Protected Sub OnPropertyChange(ByVal PstrName As String)

        ' The name passed must match the property name exactly, because bindings match on that
        ' string.
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PstrName))
    End Sub

    Public Property ItemBackGround() As Brush
        Get
            Return mbrushItemBackGround

        End Get
        Set(ByVal value As Brush)
            mbrushItemBackGround = value
            OnPropertyChange("ItemBackGround")

        End Set
    End Property

    Public Property ItemTitle() As String

        Get
            Return mstrItemTitle
        End Get
        Set(ByVal value As String)
            mstrItemTitle = value
            OnPropertyChange("ItemTitle")
        End Set
    End Property

    Public Property ItemURL() As String

        Get
            Return mstrItemURL
        End Get
        Set(ByVal value As String)
            mstrItemURL = value
            OnPropertyChange("ItemURL")
        End Set
    End Property


    Public Property ItemSummary() As String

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

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
End Class
