' Fetches an RSS document over HTTP through the default proxy, optionally with credentials, and
' converts it into a SyndicationFeed. ReadRssFile and ReadRssDataAsXmlDocument both chain
' ReadXmlDocument into ConvertXmlDocumentToRssFeed. Network failures come back as a small RSS
' document whose channel title is the error text, and the converter turns that into an item-less
' feed with the message as its title. Parse failures during conversion return Nothing. A proxy 407
' error also shows a message box, gated by MainWindow.IsCredentialErrorOccured.
Imports System.ServiceModel.Syndication
Imports System.Xml
Imports System.Net
Imports System.Windows

Public Class RSSReadClass

    Friend Shared Function ReadRssFile(ByVal pstrUrl As String, Optional ByVal pstrUserName As String = "", Optional ByVal pstrpassword As String = "", Optional ByVal pstrDomain As String = "") As SyndicationFeed
        Return ReadRssDataAsXmlDocument(pstrUrl, pstrUserName, pstrpassword, pstrDomain)
    End Function

    Friend Shared Function ReadXmlDocument(ByVal pstrUrl As String, Optional ByVal pstrUserName As String = "", Optional ByVal pstrpassword As String = "", Optional ByVal pstrDomain As String = "") As Xml.XmlDocument
        Try
            Dim objResolver As New XmlUrlResolver
            Dim objproxy As WebProxy = WebProxy.GetDefaultProxy()
            ' A non-blank domain takes precedence and builds a domain credential. Otherwise a
            ' non-empty user name builds a plain credential, and with neither, the default proxy
            ' keeps its existing credentials.
            If pstrDomain.Trim.Length > 0 Then
                objproxy.Credentials = New System.Net.NetworkCredential(pstrUserName, pstrpassword, pstrDomain)
            ElseIf pstrUserName.Length > 0 Then
                objproxy.Credentials = New System.Net.NetworkCredential(pstrUserName, pstrpassword)
            End If

            objResolver.Proxy = objproxy
            Dim objxmlsetting As XmlReaderSettings = New XmlReaderSettings()
            objxmlsetting.XmlResolver = objResolver
            Using webClient As WebClient = New WebClient()
                webClient.Proxy = objproxy

                Dim xmlDoc As XmlDocument = New XmlDocument()
                ' Clearing the resolver stops Load from fetching external entities or DTDs that
                ' the feed references.
                xmlDoc.XmlResolver = Nothing
                Using rssStream As System.IO.Stream = webClient.OpenRead(pstrUrl)
                    xmlDoc.Load(rssStream)
                End Using
                Return xmlDoc
            End Using

        Catch ex As Exception
            ' The flag limits the prompt to one per run of failures; the settings window resets it
            ' to False after saving, so the next 407 prompts again.
            If ex.Message.Contains("(407) Proxy Authentication Required.") AndAlso Not MainWindow.IsCredentialErrorOccured Then

                MainWindow.IsCredentialErrorOccured = True
                MessageBox.Show("Check Network Credentials" & ex.Message, AppTitle)
            End If

            Trace.WriteLine("Error in ReadXmlDocument." & ex.Message)
            Dim xmlDoc As New XmlDocument
            ' The placeholder keeps the /rss/channel/title shape the converter expects. For
            ' example, a timeout comes back as a feed titled with the timeout message and zero
            ' items.
            xmlDoc.InnerXml = "<rss><channel>" & _
                                "<title></title>" & _
                                "</channel> " & _
                            "</rss>"
            xmlDoc.SelectSingleNode("/rss/channel/title").InnerText = ex.Message
            Return xmlDoc
        End Try

    End Function

    Public Shared Function ReadRssDataAsXmlDocument(ByVal pstrUrl As String, Optional ByVal pstrUserName As String = "", Optional ByVal pstrpassword As String = "", Optional ByVal pstrDomain As String = "") As SyndicationFeed
        Dim xmlFeed As XmlDocument = ReadXmlDocument(pstrUrl, pstrUserName, pstrpassword, pstrDomain)
        Return ConvertXmlDocumentToRssFeed(xmlFeed, pstrUrl)

    End Function

    ''' <summary>
    ''' Returns Nothing for a null document or any parse error, such as a missing description, a bad
    ''' date or a bad link. One malformed item therefore drops the whole feed.
    ''' </summary>
    Private Shared Function ConvertXmlDocumentToRssFeed(ByVal pobjXMLDocument As XmlDocument, ByVal pstrUrl As String) As SyndicationFeed
        Try
            If pobjXMLDocument Is Nothing Then Return Nothing
            Dim objChannelTitle As XmlNode = pobjXMLDocument.SelectSingleNode("/rss/channel/title")
            Dim objLastBuildDate As XmlNode = pobjXMLDocument.SelectSingleNode("/rss/channel/lastBuildDate")

            ' A document with no channel title throws here on InnerText, and the Catch turns that
            ' into Nothing.
            Dim objHeader As SyndicationFeed = New SyndicationFeed(objChannelTitle.InnerText, "", Nothing)
            ' A 503 returns only the title, with no BaseUri, update time or items.
            If objChannelTitle.InnerText.Contains("(503) Server Unavailable.") Then

                Return objHeader
            End If
            ' DateTime.Parse uses the current culture, and an unparseable lastBuildDate aborts the
            ' whole conversion.
            If objLastBuildDate IsNot Nothing AndAlso objLastBuildDate.InnerText IsNot Nothing Then objHeader.LastUpdatedTime = DateTime.Parse(objLastBuildDate.InnerText)


            objHeader.BaseUri = New Uri(pstrUrl)

            Dim objSyndicationLst As List(Of SyndicationItem) = New List(Of SyndicationItem)()
            Dim objItemNodes As XmlNodeList = pobjXMLDocument.SelectNodes("/rss/channel/item")
            ' Given three items where the second has no link, the result holds the first and
            ' third, in document order.
            For Each objItem As Xml.XmlNode In objItemNodes
                ' Item("title") returns Nothing when the child is absent; such an item, or one with
                ' no link, is skipped.
                If objItem.Item("title") Is Nothing OrElse objItem.Item("link") Is Nothing Then Continue For
                Dim objSyndicationItem As SyndicationItem = New SyndicationItem()
                objSyndicationItem.Title = New TextSyndicationContent(objItem.Item("title").InnerText)
                objSyndicationItem.Summary = New TextSyndicationContent(objItem.Item("description").InnerText)
                ' The same pubDate text is stored as both update and publish time; an item without
                ' pubDate throws and drops the feed.
                objSyndicationItem.LastUpdatedTime = DateTime.Parse(objItem.Item("pubDate").InnerText)
                objSyndicationItem.PublishDate = DateTime.Parse(objItem.Item("pubDate").InnerText)

                objSyndicationItem.AddPermalink(New Uri(objItem.Item("link").InnerText))
                objSyndicationLst.Add(objSyndicationItem)

            Next

            objHeader.Items = objSyndicationLst
            Return objHeader
        Catch ex As Exception
            MainWindow.WriteToLogFile("ConvertXmlDocumentToRssFeed --> " & ex.Message & _
                           "  URL  ---->" & pstrUrl)

            Return Nothing
        End Try

    End Function

End Class
