' Reads the saved proxy credentials, then, for each feed row in RSSMaster, fetches the feed,
' stores any items whose link is not yet in ItemMaster, and builds one NewsContainerVerti panel
' per feed from the stored rows. LoadFeeds is the single rebuild path: window load, adding a feed,
' refresh and marking a favourite all end in it, so the panels follow the database after each
' change. Feed reads use the shared proxy fields, so MainWindow_Loaded sets those before the first
' LoadFeeds. Deleting a feed removes its rows and its panel without a reload. The database
' connection is closed when the window closes.
Imports System.IO
Imports System.ServiceModel.Syndication
Imports System.Windows
Imports System.Windows.Media
Imports Constants

''' <summary>
''' The news reader's main window: reads every feed listed in RSSMaster, stores new items in
''' ItemMaster and shows one panel of items per feed. Clicking an item shows it in the detail box.
''' </summary>
Partial Public Class MainWindow

#Region " Shared members "
    ''' <summary>
    ''' Set by the first 407 reply, so the credentials prompt shows once until Settings saves.
    ''' </summary>
    Public Shared Property IsCredentialErrorOccured As Boolean

    ''' <summary>
    ''' Writes one line per call to NewsPlusLog.txt beside the executable. Any exception from the
    ''' write is caught and sent to Trace, so a logging failure does not reach the caller.
    ''' </summary>
    Public Shared Sub WriteToLogFile(ByVal pstrMessage As String)
        Try
            ' HH is the 24-hour clock, so a message logged at 3 pm is stamped 15, not 03.
            File.AppendAllText(AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusLog.txt", Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & pstrMessage & Environment.NewLine)
        Catch ex As Exception
            Trace.WriteLine("Error in WriteToLogFile." & ex.Message)
        End Try
    End Sub
#End Region

#Region " Form_Load method "
    Private Sub MainWindow_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles Me.Loaded
        ' These brushes are shared by all NewsItem instances. They are set before LoadFeeds builds
        ' any panel.
        NewsItem.ReadBrush = Brushes.LightGray
        NewsItem.NewBrush = Brushes.White
        NewsItem.OLDBrush = Brushes.WhiteSmoke

        ' Proxy credentials saved by the Settings window: user, encrypted password, domain.
        If File.Exists(AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusSettings.txt") Then
            Dim lstString() As String = File.ReadAllLines(AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusSettings.txt")
            ' With fewer than two lines nothing is read, so a file holding only a user name leaves
            ' all three proxy fields as they were. The third line is optional.
            If lstString.Length >= 2 Then
                ProxyUserName = lstString(0)
                Proxypassword = EncryptDecrypt.InternalDecrypt(lstString(1))
                If lstString.Length >= 3 Then ProxyDomain = lstString(2)
            End If
        End If

        ' The handlers are attached once here, not in LoadFeeds, so rebuilding the panels does not
        ' add more subscriptions.
        AddHandler NewsContainerVerti.DeleteMe, AddressOf NewsContainer_DeleteMe
        AddHandler NewsContainerVerti.AddToHome, AddressOf NewsContainer_AddToHome
        LoadFeeds()
    End Sub
#End Region

#Region " Feeds "
    ''' <summary>
    ''' Favourite feeds come first. A feed that cannot be read still shows the items stored before.
    ''' </summary>
    Private Sub LoadFeeds()
        ' LoadFeeds runs again after every add, refresh and favourite. Without this clear, each
        ' run would append a second copy of every panel.
        pnlFeeds.Children.Clear()
        ' Favourites (IsFavorite 1) sort before the rest, and ID breaks ties. For example, rows
        ' (ID 1, fav 0), (ID 2, fav 1) and (ID 3, fav 1) give the order 2, 3, 1.
        Dim dtFeeds As DataTable = RSSDataAccessLayer.SelectDataFromTable("RSSMaster", Nothing, Nothing, Nothing, "IsFavorite Desc, ID")
        ' The panel area was already cleared, so a failed query leaves it empty.
        If dtFeeds Is Nothing Then Return

        For Each drFeed As DataRow In dtFeeds.Rows
            ' Feeds are fetched one after another on the window's thread, so the window waits for
            ' every feed before it shows any panel.
            Dim objFeed As SyndicationFeed = RSSReadClass.ReadRssFile(drFeed("URL"), ProxyUserName, Proxypassword, ProxyDomain)
            ' Nothing means the feed could not be read. Saving is skipped, but the panel below is
            ' still built from the items stored before.
            If objFeed IsNot Nothing Then SaveFeedItems(drFeed("ID"), objFeed)

            Dim arrWhereColList As New ArrayList, arrWhereValueList As New ArrayList
            arrWhereColList.Add("RSSID") : arrWhereValueList.Add(drFeed("ID"))
            ' The panel shows every stored item of this feed, newest first by LastUpdateTime, not
            ' just the items fetched now.
            Dim objContainer As New NewsContainerVerti(RSSDataAccessLayer.SelectDataFromTable("ItemMaster", Nothing, arrWhereColList, arrWhereValueList, "LastUpdateTime Desc"))
            objContainer.ID = drFeed("ID").ToString()
            ' When the fetch failed, the tooltip falls back to the feed's URL.
            objContainer.ToolTip = If(objFeed IsNot Nothing, objFeed.Title.Text, drFeed("URL"))
            objContainer.Width = mdblNewsitemWidth + 30
            pnlFeeds.Children.Add(objContainer)
        Next
    End Sub

    ''' <summary>
    ''' Items are known by their link, so an item read again is not stored twice.
    ''' </summary>
    Private Sub SaveFeedItems(ByVal pintFeedId As Integer, ByVal pobjFeed As SyndicationFeed)
        For Each objItem As SyndicationItem In pobjFeed.Items
            ' The first link is the item's identity. Trimming keeps a copy with surrounding spaces
            ' from counting as a new item.
            Dim lstrUrl As String = objItem.Links(0).Uri.ToString().Trim()
            Dim arrWhereColList As New ArrayList, arrWhereValueList As New ArrayList
            arrWhereColList.Add("URL") : arrWhereValueList.Add(lstrUrl)
            Dim dtItem As DataTable = RSSDataAccessLayer.SelectDataFromTable("ItemMaster", Nothing, arrWhereColList, arrWhereValueList)
            ' The item is also skipped when the lookup itself returns Nothing, so a failed check
            ' never inserts a possible duplicate.
            If dtItem Is Nothing OrElse dtItem.Rows.Count > 0 Then Continue For

            Dim arrColList As New ArrayList, arrValueList As New ArrayList
            arrColList.Add("RSSID") : arrValueList.Add(pintFeedId)
            arrColList.Add("TITLE") : arrValueList.Add(objItem.Title.Text)
            arrColList.Add("URL") : arrValueList.Add(lstrUrl)
            ' An item without a summary is stored with empty details rather than null.
            arrColList.Add("Details") : arrValueList.Add(If(objItem.Summary Is Nothing, "", objItem.Summary.Text))
            ' DateTimeOffset.DateTime drops the offset, so the clock time is stored as the feed
            ' gave it, with no time-zone conversion.
            arrColList.Add("LastUpdateTime") : arrValueList.Add(objItem.PublishDate.DateTime)
            ' New items start unread (0).
            arrColList.Add("IsRead") : arrValueList.Add(0)
            RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", arrColList, arrValueList)
        Next
    End Sub

    Private Sub btnAddFeed_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnAddFeed.Click
        ' Blank or all-space input is ignored.
        If txtFeedUrl.Text.Trim().Length = 0 Then Return
        Dim arrColList As New ArrayList, arrValueList As New ArrayList
        arrColList.Add("URL") : arrValueList.Add(txtFeedUrl.Text.Trim())
        ' The URL doubles as the title. The panel tooltip shows the feed's own title once it has
        ' been read.
        arrColList.Add("Title") : arrValueList.Add(txtFeedUrl.Text.Trim())
        RSSDataAccessLayer.InsertDataIntoTable("RSSMaster", arrColList, arrValueList)
        txtFeedUrl.Clear()
        ' The reload fetches the new feed and places its panel by the favourite-then-ID order.
        LoadFeeds()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnRefresh.Click
        LoadFeeds()
    End Sub

    Private Sub NewsContainer_DeleteMe(ByVal pobjContainer As NewsContainerVerti)
        Dim arrWhereColList As New ArrayList, arrWhereValueList As New ArrayList
        ' The panel keeps its feed ID as text (set in LoadFeeds), so it is converted back to an
        ' integer for the query.
        arrWhereColList.Add("ID") : arrWhereValueList.Add(CInt(pobjContainer.ID))
        RSSDataAccessLayer.DeleteRecords("RSSMaster", arrWhereColList, arrWhereValueList)
        ' The same value list is reused with only the column renamed, so the second delete removes
        ' the items whose RSSID equals the deleted feed's ID.
        arrWhereColList(0) = "RSSID"
        RSSDataAccessLayer.DeleteRecords("ItemMaster", arrWhereColList, arrWhereValueList)
        ' Only this panel is removed. There is no reload and no network fetch.
        pnlFeeds.Children.Remove(pobjContainer)
    End Sub

    Private Sub NewsContainer_AddToHome(ByVal pobjContainer As NewsContainerVerti)
        Dim arrColList As New ArrayList, arrValueList As New ArrayList, arrWhereColList As New ArrayList, arrWhereValueList As New ArrayList
        ' The reload afterwards moves the feed ahead of the non-favourites, because LoadFeeds
        ' orders by IsFavorite descending.
        arrColList.Add("IsFavorite") : arrValueList.Add(1)
        arrWhereColList.Add("ID") : arrWhereValueList.Add(CInt(pobjContainer.ID))
        RSSDataAccessLayer.UpdateDataIntoTable("RSSMaster", arrColList, arrValueList, arrWhereColList, arrWhereValueList)
        LoadFeeds()
    End Sub
#End Region

#Region " Details "
    ''' <summary>
    ''' Shows the text in the detail box and opens the URL in the browser control.
    ''' </summary>
    Public Sub SetTextInDetailBox(ByVal pstrDetails As String, ByVal pstrUrl As String)
        txtDetails.Text = pstrDetails
        ctlBrowser.OpenReportInBrowser(pstrUrl)
    End Sub
#End Region

#Region " Buttons "
    Private Sub btnTicker_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnTicker.Click
        Dim objTicker As New Ticker()
        objTicker.Owner = Me
        objTicker.Show()
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As RoutedEventArgs) Handles btnSettings.Click
        Dim objSetting As New Setting()
        objSetting.Owner = Me
        ' ShowDialog blocks this window until Settings closes.
        objSetting.ShowDialog()
    End Sub

    Private Sub MainWindow_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Runs once, when the window has closed, after all the feed work that uses the data layer.
        RSSDataAccessLayer.DisConnectDataBase()
    End Sub
#End Region

End Class
