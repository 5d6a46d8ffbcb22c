''' <summary>
''' Application class that also handles clicks on news headlines. Its two mouse handlers follow the
''' same steps as those in BlackCrystal: cast the clicked TextBlock's DataContext to NewsItem or
''' NewNewsItem, call SetBrush(1), and set IsRead to 1 in ItemMaster for the item's URL. Instead of
''' raising an event, they cast MainWindow to the MainWindow type and call SetTextInDetailBox
''' directly, so the detail box updates only after the database write returns. Info exposes metadata
''' of the executing assembly.
''' </summary>
Public Class DataBindingLabApp
    Inherits System.Windows.Application

    Public Sub txtContent_MouseDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)

        Dim bc As New System.Windows.Media.BrushConverter

        CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).SetBrush(1)

        Dim arrColList As New ArrayList, arrOldList As ArrayList, arrWhereColList As ArrayList, arrNewList As ArrayList

        arrColList.Add("IsRead")
        arrOldList = New ArrayList : arrOldList.Add(1)
        arrWhereColList = New ArrayList : arrWhereColList.Add("URL")
        arrNewList = New ArrayList : arrNewList.Add(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).ItemURL)

        RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", arrColList, arrOldList, arrWhereColList, arrNewList)

        ' Set Article
        Dim w = CType(Me.MainWindow, MainWindow)
        ' Throws InvalidCastException if the application's main window is not a MainWindow, by
        ' which point the read flag is already stored.
        w.SetTextInDetailBox(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).ItemSummary, _
                             CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).ItemURL)
    End Sub
    Private Sub txtContentNew_MouseDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)

        Dim bc As New System.Windows.Media.BrushConverter

        CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).SetBrush(1)

        Dim arrColList As New ArrayList, arrOldList As ArrayList, arrWhereColList As ArrayList, arrNewList As ArrayList

        arrColList.Add("IsRead")
        arrOldList = New ArrayList : arrOldList.Add(1)
        arrWhereColList = New ArrayList : arrWhereColList.Add("URL")
        arrNewList = New ArrayList : arrNewList.Add(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).ItemURL)

        ' Runs before the MainWindow cast below, so a failed cast still leaves IsRead set.
        RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", arrColList, arrOldList, arrWhereColList, arrNewList)

        ' Set Article
        Dim w = CType(Me.MainWindow, MainWindow)
        w.SetTextInDetailBox(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).ItemSummary, _
                             CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).ItemURL)
    End Sub

    ''' <summary>
    ''' Builds a new AssemblyInfo on each read; DebuggerHidden keeps the debugger from stepping into
    ''' the getter.
    ''' </summary>
    Friend ReadOnly Property Info() As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo
        <System.Diagnostics.DebuggerHidden()> _
        Get
            Return New Microsoft.VisualBasic.ApplicationServices.AssemblyInfo(System.Reflection.Assembly.GetExecutingAssembly())
        End Get
    End Property

End Class
