' Holds one bindable header entry: a title, a URL and a background brush. Each property setter
' stores its value and then raises PropertyChanged with that property's name, so any WPF binding
' on the entry refreshes. The constructor fills the backing fields directly, so building an entry
' raises no change events.
Imports System.Windows.Media
Imports System.ComponentModel
Imports System.Data.SqlClient

Public Class HeaderItem
    Implements INotifyPropertyChanged
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Dim mstrHeaderTitle As String
    Dim mstrHeaderURL As String
    Dim mbrushItemBackGround As Brush
    Dim mintHeaderRowNo As Integer

    Public Sub New(ByVal pstrTitle As String, ByVal pstrURL As String, ByVal pBackGroundBrush As Brush)
        mstrHeaderTitle = pstrTitle
        mstrHeaderURL = pstrURL
        mbrushItemBackGround = pBackGroundBrush
    End Sub

    ''' <summary>
    ''' The name passed here must match the public property name exactly, or bindings on that
    ''' property will not refresh.
    ''' </summary>
    Protected Sub OnPropertyChange(ByVal PstrName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PstrName))
    End Sub

    Public Property HeaderBackGround As Brush
        Get
            Return mbrushItemBackGround
        End Get
        Set(ByVal value As Brush)
            mbrushItemBackGround = value
            OnPropertyChange("HeaderBackGround")
        End Set
    End Property

    Public Property HeaderTitle As String
        Get
            Return mstrHeaderTitle
        End Get
        Set(ByVal value As String)
            mstrHeaderTitle = value
            OnPropertyChange("HeaderTitle")
        End Set
    End Property

    Public Property HeaderURL As String
        Get
            Return mstrHeaderURL
        End Get
        Set(ByVal value As String)
            mstrHeaderURL = value
            OnPropertyChange("HeaderURL")
        End Set
    End Property
End Class
