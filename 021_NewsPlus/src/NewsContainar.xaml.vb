' A WPF control that shows one news source as a strip of NewsItem entries, built either from a
' SyndicationFeed or from a DataTable of stored rows. Each constructor fills the private item
' collection through the matching LoadItems overload, then copies the count into ItemCount and
' raises PropertyChanged so bound views update. Shared events let one host handler hear from every
' instance, and the delete and add buttons raise them with the control itself. Clicking the count
' label toggles the layout between a single row and an expanded grid.
Imports System.ServiceModel.Syndication
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Media

Public Class NewsContainar
    Implements INotifyPropertyChanged
    ''' <summary>
    ''' Shared, so a handler attached once receives the event from every NewsContainar, with the
    ''' raising control passed as the argument.
    ''' </summary>
    Public Shared Event DeleteMe(ByRef lobjNewsContainar As NewsContainar)
    Public Shared Event AddToHome(newsContainar As NewsContainar)
    Public Sub New(ByVal feed As SyndicationFeed)
        ' This call is required by the designer.
        InitializeComponent()
        LoadItems(feed)
        ItemCount = mobjNewsItems.Count
        OnPropertyChange("ItemCount")
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Shared Event DisplayAllNews(newsContainar As NewsContainar)
    Public Sub New(ByVal lTableItemMaster As DataTable)

        ' This call is required by the designer.
        InitializeComponent()
        LoadItems(lTableItemMaster)
        ItemCount = mobjNewsItems.Count
        OnPropertyChange("ItemCount")
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Forces a redraw on each scroll change of the item viewer.
    ''' </summary>
    Private Sub ScrollViewer1_ScrollChanged(sender As System.Object, e As System.Windows.Controls.ScrollChangedEventArgs) Handles ScrollViewer1.ScrollChanged
        Me.InvalidateVisual()
    End Sub
    Private mobjHeaderItems As New ObservableCollection(Of HeaderItem)
    Private mobjNewsItems As New ObservableCollection(Of NewsItem)

    Public Property HeaderItems() As ObservableCollection(Of HeaderItem)
        Get
            Return mobjHeaderItems
        End Get
        Set(ByVal value As ObservableCollection(Of HeaderItem))
            mobjHeaderItems = value
        End Set
    End Property
    Public Property ID As String
    ''' <summary>
    ''' The initial 5 is replaced by the real item count in both constructors. The setter raises no
    ''' notification, so each caller raises "ItemCount" itself after setting it.
    ''' </summary>
    Private litemCount As Integer = 5

    Public Property ItemCount As Integer
        Get
            Return litemCount
        End Get
        Set(ByVal value As Integer)
            litemCount = value
        End Set
    End Property
    ''' <summary>
    ''' Reading this property also re-syncs ItemCount and raises PropertyChanged, so the count
    ''' tracks items added or removed since construction.
    ''' </summary>
    Public Property NewsItems() As ObservableCollection(Of NewsItem)
        Get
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
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub OnPropertyChange(PstrName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(PstrName))
    End Sub
    ''' <summary>
    ''' Rows must carry TITLE, URL, Details, LastUpdateTime and IsRead columns. A null or empty
    ''' table adds nothing, which leaves ItemCount at 0.
    ''' </summary>
    Private Sub LoadItems(ByVal lTableItemMaster As DataTable)
        If lTableItemMaster Is Nothing OrElse lTableItemMaster.Rows.Count = 0 Then
            Exit Sub
        End If
        For llngCnt As Integer = 0 To lTableItemMaster.Rows.Count - 1
            Dim lobjNewsItem As New NewsItem(lTableItemMaster(llngCnt)("TITLE"), lTableItemMaster(llngCnt)("URL"), lTableItemMaster(llngCnt)("Details"), lTableItemMaster(llngCnt)("LastUpdateTime"))
            ' Brush 1 marks a read row. An unread row updated under 30 minutes ago gets 3, for
            ' example one updated 10 minutes ago. Any older unread row gets 2.
            If lTableItemMaster.Rows.Count > 0 AndAlso lTableItemMaster(llngCnt)("IsRead") = 1 Then
                lobjNewsItem.SetBrush(1)
            ElseIf DateDiff(DateInterval.Minute, lTableItemMaster(llngCnt)("LastUpdateTime"), Date.Now) < 30 Then
                lobjNewsItem.SetBrush(3)
            Else
                lobjNewsItem.SetBrush(2)
            End If
            Me.mobjNewsItems.Add(lobjNewsItem)
        Next
    End Sub
    Private Sub btnDelete_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnDelete.Click
        RaiseEvent DeleteMe(Me)
    End Sub
    Private Sub btnAdd_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnAdd.Click
        RaiseEvent AddToHome(Me)
    End Sub

    Private Sub lblCount_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles lblCount.MouseLeftButtonDown
        CollapseExpand()
    End Sub
    Private ScrolHeight As Double = 0

    ''' <summary>
    ''' Walks the feed from last item to first, so the collection holds items in reverse feed order.
    ''' Any exception ends loading silently and keeps the items added so far.
    ''' </summary>
    Private Sub LoadItems(ByVal feed As SyndicationFeed)
        Try
            If feed IsNot Nothing Then
                For l As Integer = feed.Items.Count - 1 To 0 Step -1
                    ' Items lacking a title or any link are skipped, because both are needed to
                    ' build a NewsItem.
                    If feed.Items(l).Title Is Nothing OrElse feed.Items(l).Links.Count = 0 Then Continue For
                    Dim desp As String
                    If feed.Items(l).Summary IsNot Nothing Then
                        ' A summary that opens with a link loses everything through the first
                        ' "</a>", and 4 is that tag's length. With no closing tag, IndexOf gives
                        ' -1 and the text from index 3 on is kept.
                        If feed.Items(l).Summary.Text.StartsWith("<a") Then
                            desp = feed.Items(l).Summary.Text.Substring(feed.Items(l).Summary.Text.IndexOf("</a>") + 4)
                        Else
                            desp = feed.Items(l).Summary.Text
                        End If
                    Else
                        desp = ""
                    End If
                    Dim lobjNewsItem As New NewsItem(feed.Items(l).Title.Text, feed.Items(l).Links(0).Uri.ToString().Trim, desp, feed.Items(l).PublishDate.DateTime)
                    lobjNewsItem.SetBrush(2)
                    Me.mobjNewsItems.Add(lobjNewsItem)
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub
    Dim IsFull As Boolean = False
    Public Sub CollapseExpand()
        If IsFull = False Then
            ' The fractional result is rounded to Integer. For example, a width of 1000 with items
            ' 200 wide gives 5 - 1 = 4 columns, and 30 items give Truncate(7.5) + 1 = 8 rows. A
            ' result of zero or less falls back to 3 columns.
            Dim llngColumnCount As Integer = clmn.ActualWidth / mdblNewsitemWidth - 1
            If llngColumnCount <= 0 Then llngColumnCount = 3
            Dim llngRowCount As Integer = Math.Truncate(mobjNewsItems.Count / llngColumnCount) + 1
            lblCount.VerticalAlignment = VerticalAlignment.Top
            ScrollViewer1.Width = mdblNewsitemWidth * llngColumnCount + 45
            Me.Height = mdblNewsitemHeight * llngRowCount + 45
            ScrollViewer1.HorizontalScrollBarVisibility = System.Windows.Controls.ScrollBarVisibility.Hidden
            temp.Margin = New Thickness(10)
        Else
            lblCount.VerticalAlignment = VerticalAlignment.Center
            ScrollViewer1.Width = Width
            Me.Height = mdblNewsitemHeight
            ScrollViewer1.Background = Brushes.Transparent
            ScrollViewer1.HorizontalScrollBarVisibility = System.Windows.Controls.ScrollBarVisibility.Hidden
            temp.Margin = New Thickness(0)
        End If
        ' Flipped after either branch, so successive calls alternate between expand and collapse.
        IsFull = Not IsFull
    End Sub
End Class
