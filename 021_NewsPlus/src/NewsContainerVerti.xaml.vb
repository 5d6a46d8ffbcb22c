' Displays a list of news items in a user control, built either from a syndication feed or from a
' DataTable, and switches between the normal layout and a widened multi-column layout. Each
' constructor initializes the XAML components, fills mobjNewsItems through one of the LoadItems
' overloads, and then stores the loaded count in ItemCount and announces it. Items get their
' background through NewsItem.SetBrush, so the shared brushes on NewsItem must already be set. The
' delete and add buttons raise shared events that carry this instance, so one class-level handler
' receives them from every container.
Imports System.Windows
Imports System.Windows.Controls
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports System.Data
Imports System.ServiceModel.Syndication
Imports System.ServiceModel

Partial Public Class NewsContainerVerti
    Inherits Controls.UserControl
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Shared events are subscribed to on the class, not on an instance, so the instance argument
    ''' is how a handler tells which container raised them.
    ''' </summary>
    Public Shared Event DeleteMe(ByVal newsContainerVerti As NewsContainerVerti)
    Public Shared Event AddToHome(ByVal newsContainar As NewsContainerVerti)

    Public Property ID As String

    Dim mobjHeaderItems As New ObservableCollection(Of HeaderItem)
    Dim mobjNewsItems As New ObservableCollection(Of NewsItem)
    ''' <summary>
    ''' Stays at 5 only until a constructor replaces it with the number of loaded items.
    ''' </summary>
    Dim litemCount As Integer = 5

    Sub New(ByVal feed As SyndicationFeed)
        ' This call is required by the designer.
        InitializeComponent()
        LoadItems(feed)
        ' Add any initialization after the InitializeComponent() call.
        Me.ItemCount = mobjNewsItems.Count
        OnPropertyChange("ItemCount")
    End Sub

    Private Sub LoadItems(ByVal feed As SyndicationFeed)
        ' Any exception ends loading silently and keeps only the items added so far.
        Try

            If Not feed Is Nothing Then

                ' The feed is walked from last to first, so the collection holds the items in
                ' reverse feed order.
                For lintRow = feed.Items.Count - 1 To 0 Step -1
                    If feed.Items(lintRow).Title Is Nothing OrElse feed.Items(lintRow).Links.Count = 0 Then Continue For
                    Dim lstrDescription As String
                    If feed.Items(lintRow).Summary IsNot Nothing Then
                        ' A summary that begins with a link has everything up to and including the
                        ' first "</a>" removed, and the +4 is the length of that tag. For example,
                        ' "<a href=x>pic</a>Story" becomes "Story". If no "</a>" is found, IndexOf
                        ' returns -1 and only the first three characters are dropped.
                        If feed.Items(lintRow).Summary.Text.StartsWith("<a") Then
                            lstrDescription = feed.Items(lintRow).Summary.Text.Substring(feed.Items(lintRow).Summary.Text.IndexOf("</a>") + 4)
                        Else
                            lstrDescription = feed.Items(lintRow).Summary.Text
                        End If
                   
                    Else
                        lstrDescription = ""
                    End If

                    ' The first link is the item URL; an item with no title or link is skipped
                    ' above.
                    Dim lobjItem As New NewsItem(feed.Items(lintRow).Title.Text, feed.Items(lintRow).Links(0).Uri.ToString().Trim(), lstrDescription, feed.Items(lintRow).PublishDate.DateTime)
                    ' Every feed item gets code 2, which selects NewBrush.
                    lobjItem.SetBrush(2)
                    mobjNewsItems.Add(lobjItem)
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub New(ByVal lTableItemMaster As DataTable)

        ' This call is required by the designer.
        InitializeComponent()
        LoadItems(lTableItemMaster)
        ' Add any initialization after the InitializeComponent() call.
        Me.ItemCount = mobjNewsItems.Count
        OnPropertyChange("ItemCount")
    End Sub

    Public Property HeaderItems As ObservableCollection(Of HeaderItem)
        Get
            Return mobjHeaderItems
        End Get
        Set(ByVal value As ObservableCollection(Of HeaderItem))
            ' Replacing the collection here raises no notification.
            mobjHeaderItems = value
        End Set
    End Property

    Public Property ItemCount As Integer
        Get
            Return litemCount
        End Get
        Set(ByVal value As Integer)
            ' The setter raises nothing itself; the callers raise "ItemCount" after setting it.
            litemCount = value
        End Set
    End Property

    Public Property NewsItems As ObservableCollection(Of NewsItem)
        Get
            ' Each read of NewsItems recounts the items and announces ItemCount, so bindings on
            ' the count update whenever the list is read.
            ItemCount = mobjNewsItems.Count
            OnPropertyChange("ItemCount")
            Return mobjNewsItems
        End Get
        Set(ByVal value As ObservableCollection(Of NewsItem))
            mobjNewsItems = value
            ItemCount = mobjNewsItems.Count
            OnPropertyChange("ItemCount")
        End Set
    End Property

    Protected Sub OnPropertyChange(ByVal PstrName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(PstrName))
    End Sub

    Private Sub LoadItems(ByVal lTableItemMaster As DataTable)

        ' A null or empty table leaves the list empty.
        If lTableItemMaster Is Nothing OrElse lTableItemMaster.Rows.Count = 0 Then Exit Sub
        For lintRow = 0 To lTableItemMaster.Rows.Count - 1
            ' The URL column fills both the URL and the summary arguments. The row values are
            ' Objects and are converted to the parameter types when the constructor is called.
            Dim lobjItem As New NewsItem(lTableItemMaster.Rows(lintRow).Item("TITLE"), lTableItemMaster.Rows(lintRow).Item("URL"), lTableItemMaster.Rows(lintRow).Item("URL"), lTableItemMaster.Rows(lintRow).Item("LastUpdateTime"))

            If lTableItemMaster.Rows.Count > 0 AndAlso lTableItemMaster.Rows(lintRow).Item("IsRead") = 1 Then
                lobjItem.SetBrush(1)
            Else
                ' DateDiff gives LastUpdateTime minus now, in minutes. An update 10 minutes ago
                ' gives -10, which is below 30, so the item gets code 3 (OLDBrush). An update 45
                ' minutes in the future gives 45, so it gets code 2 (NewBrush).
                If DateDiff(DateInterval.Minute, Date.Now, CDate(lTableItemMaster.Rows(lintRow).Item("LastUpdateTime"))) < 30 Then
                lobjItem.SetBrush(3)
                Else
                    lobjItem.SetBrush(2)
                End If
            End If

            mobjNewsItems.Add(lobjItem)
        Next
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As RoutedEventArgs) Handles btnDelete.Click
        RaiseEvent DeleteMe(Me)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As RoutedEventArgs) Handles btnAdd.Click
        RaiseEvent AddToHome(Me)
    End Sub

    Private Sub ScrollViewer1_ScrollChanged(sender As Object, e As ScrollChangedEventArgs) Handles ScrollViewer1.ScrollChanged
        ' Forces a redraw each time the list scrolls.
        Me.InvalidateVisual()
    End Sub

    Private Sub lblCount_MouseLeftButtonDown(sender As Object, e As Input.MouseButtonEventArgs) Handles lblCount.MouseLeftButtonDown
        CollapseExpand()
    End Sub

    ''' <summary>
    ''' Tracks which layout is shown; the control starts in the normal layout.
    ''' </summary>
    Dim IsFull As Boolean = False

    Public Sub CollapseExpand()
        If Not IsFull Then
            lblCount.HorizontalAlignment = HorizontalAlignment.Left
            ' The number of items that fit in one column is the scroll row's height divided by the
            ' item height, rounded when it is stored as an Integer. Before layout the height is 0,
            ' so the code falls back to 6 items per column.
            Dim lngItemsinRow As Integer = rowscrol.ActualHeight / mdblNewsitemHeight
            If lngItemsinRow <= 0 Then lngItemsinRow = 6

            ' For example, with 13 items and 6 per column, Truncate(2.17) gives 2, so the width is
            ' set to 3 item widths and the height to 6 item heights.
            Dim lngColumn As Integer = Math.Truncate(Me.mobjNewsItems.Count / lngItemsinRow)
            Me.ScrollViewer1.Width = mdblNewsitemWidth * (lngColumn + 1)
            ScrollViewer1.Height = mdblNewsitemHeight * lngItemsinRow

        Else
            ' Returns the scroll viewer to the size of the control itself.
            lblCount.HorizontalAlignment = HorizontalAlignment.Center
            ScrollViewer1.Width = Me.Width
            ScrollViewer1.Height = Me.Height

        End If

        ' The flag flips on every call, so each click on the count label toggles between the two
        ' layouts.
        IsFull = Not IsFull
    End Sub
End Class
