' Marks a clicked news headline as read and passes its details on. Both mouse handlers cast the
' clicked TextBlock's DataContext to the bound item (NewsItem in one handler, NewNewsItem in the
' other) and call SetBrush(1) on it. They then set IsRead to 1 in ItemMaster for the item's URL
' and raise the shared Setdetails event with its summary and URL. Because the update comes before
' the event, an exception from the data layer means listeners are never told.
Imports System.Windows
Imports System.Windows.Controls


Public Class BlackCrystal

    ''' <summary>
    ''' Shared, so one handler receives clicks from every instance; the arguments are the summary,
    ''' then the URL.
    ''' </summary>
    Public Shared Event Setdetails(pstrDetails As String, pstrUrl As String)

    Private Sub txtContent_MouseDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)

        Dim bc As New System.Windows.Media.BrushConverter

        ' Throws if the TextBlock has no DataContext or it is not a NewsItem.
        CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).SetBrush(1)

        Dim arrColList As New ArrayList, arrOldList As ArrayList, arrWhereColList As ArrayList, arrNewList As ArrayList

        arrColList.Add("IsRead")
        arrOldList = New ArrayList : arrOldList.Add(1)
        arrWhereColList = New ArrayList : arrWhereColList.Add("URL")
        ' The lists each hold one entry: column IsRead with value 1, matched on column URL with
        ' this item's URL.
        arrNewList = New ArrayList : arrNewList.Add(CType(CType(sender, TextBlock).DataContext, NewsItem).ItemURL)

        RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", arrColList, arrOldList, arrWhereColList, arrNewList)
        ' Set Article
        RaiseEvent Setdetails(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).ItemSummary,
                               CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewsItem).ItemURL)

    End Sub
    Private Sub txtContentNew_MouseDown(sender As System.Object, e As System.Windows.Input.MouseButtonEventArgs)

        Dim bc As New System.Windows.Media.BrushConverter

        ' Same steps as txtContent_MouseDown, except the DataContext must be a NewNewsItem or the
        ' cast throws.
        CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).SetBrush(1)

        Dim arrColList As New ArrayList, arrOldList As ArrayList, arrWhereColList As ArrayList, arrNewList As ArrayList

        arrColList.Add("IsRead")
        arrOldList = New ArrayList : arrOldList.Add(1)
        arrWhereColList = New ArrayList : arrWhereColList.Add("URL")
        arrNewList = New ArrayList : arrNewList.Add(CType(CType(sender, TextBlock).DataContext, NewNewsItem).ItemURL)

        RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", arrColList, arrOldList, arrWhereColList, arrNewList)
        ' Set Article
        RaiseEvent Setdetails(CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).ItemSummary,
                               CType(CType(sender, System.Windows.Controls.TextBlock).DataContext, NewNewsItem).ItemURL)
    End Sub

End Class
