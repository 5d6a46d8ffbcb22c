Imports NewsPlus
Imports Xunit

Public Class RSSDataAccessLayerTests

    ''' <summary>
    ''' The program opens BaseDirectory &amp; "RSS.db". Under Mono the test runner's domain gives its
    ''' base directory without the closing separator, so the shipped RSS.db is copied to that path.
    ''' </summary>
    Shared Sub New()
        Dim target As String = AppDomain.CurrentDomain.BaseDirectory & "RSS.db"
        If Not IO.File.Exists(target) Then IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RSS.db"), target)
    End Sub

    Private Shared Function List(ByVal ParamArray values() As Object) As ArrayList
        Return New ArrayList(values)
    End Function

    ''' <summary>
    ''' The reader's storage job in RSS.db, with the calls the program makes: the main window
    ''' stores each new item of a feed, the feed's panel reads them back newest first, a click on
    ''' an item marks it read, and the ticker reads the latest. A title with an apostrophe comes
    ''' back whole.
    ''' </summary>
    <Fact>
    Public Sub StoresTheItemsOfAFeedAndReadsThemBack()
        Dim feedId As Integer = New Random().Next(100000, 999999)
        Dim older As String = "http://127.0.0.1/news/" & Guid.NewGuid().ToString()
        Dim newer As String = "http://127.0.0.1/news/" & Guid.NewGuid().ToString()
        Dim columns As ArrayList = List("RSSID", "TITLE", "URL", "Details", "LastUpdateTime", "IsRead")
        Try
            Assert.True(RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", columns, List(feedId, "Bank's rate held", older, "Rates", New DateTime(2023, 1, 2, 9, 30, 0), 0)))
            Assert.True(RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", columns, List(feedId, "Index up", newer, "Index", New DateTime(2023, 1, 2, 10, 15, 0), 0)))

            Dim items As DataTable = RSSDataAccessLayer.SelectDataFromTable("ItemMaster", Nothing, List("RSSID"), List(feedId), "LastUpdateTime Desc")
            Assert.Equal(New String() {"Index up", "Bank's rate held"}, items.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TITLE"))).ToArray())
            Assert.Equal(New DateTime(2023, 1, 2, 10, 15, 0), CDate(items.Rows(0)("LastUpdateTime")))

            Assert.True(RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", List("IsRead"), List(1), List("URL"), List(older)))
            items = RSSDataAccessLayer.SelectDataFromTable("ItemMaster", List("URL", "IsRead"), List("RSSID"), List(feedId), "LastUpdateTime Desc")
            Assert.Equal(0, CInt(items.Rows(0)("IsRead")))
            Assert.Equal(1, CInt(items.Rows(1)("IsRead")))

            Dim latest As DataTable = RSSDataAccessLayer.SelectLimitedRecordFromTable("ItemMaster", 1, Nothing, List("RSSID"), List(feedId), "LastUpdateTime Desc")
            Assert.Equal(newer, CStr(latest.Rows.Cast(Of DataRow).Single()("URL")))
        Finally
            RSSDataAccessLayer.DeleteRecords("ItemMaster", List("RSSID"), List(feedId))
        End Try
    End Sub

    ''' <summary>
    ''' A time given as a DateTime is written and matched in the stored text form, in an update's
    ''' values and in a select's conditions alike.
    ''' </summary>
    <Fact>
    Public Sub UpdatesAndFindsAnItemByItsTime()
        Dim feedId As Integer = New Random().Next(100000, 999999)
        Dim url As String = "http://127.0.0.1/news/" & Guid.NewGuid().ToString()
        Dim moved As New DateTime(2023, 3, 4, 16, 5, 9)
        Try
            Assert.True(RSSDataAccessLayer.InsertDataIntoTable("ItemMaster", List("RSSID", "TITLE", "URL", "LastUpdateTime"), List(feedId, "Index up", url, New DateTime(2023, 1, 2, 9, 30, 0))))
            Assert.True(RSSDataAccessLayer.UpdateDataIntoTable("ItemMaster", List("LastUpdateTime"), List(moved), List("URL"), List(url)))
            Dim items As DataTable = RSSDataAccessLayer.SelectDataFromTable("ItemMaster", Nothing, List("RSSID", "LastUpdateTime"), List(feedId, moved))
            Assert.Equal(url, CStr(items.Rows.Cast(Of DataRow).Single()("URL")))
        Finally
            RSSDataAccessLayer.DeleteRecords("ItemMaster", List("RSSID"), List(feedId))
        End Try
    End Sub

End Class
