Imports System.Collections
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Namespace HTTPRequestHelper

    ''' <summary>
    ''' Posts a form-encoded request to Protocol + Server + Servlet and returns the reply text.
    ''' send() throws on a transport failure (its callers turn that into "1|message|0");
    ''' sendThread() sends on a background thread and hands the reply, or "1|message|0", to the
    ''' OnHTTPResponseCompleted handlers, or to OnHTTPOrderResponseCompleted with the order number
    ''' for an order-book request.
    ''' </summary>
    Partial Public Class HTTPHelper
        Public Delegate Sub ResponseReturned(ByVal pstrResponse As String)
        Public Delegate Sub ResponseReturnedForOrder(ByVal pstrResponse As String, ByVal pstrOrderNumber As String)

        Public Event OnHTTPResponseCompleted As ResponseReturned
        Public Event OnHTTPOrderResponseCompleted As ResponseReturnedForOrder

        ''' <summary>Status codes in field (0,0) of a reply.</summary>
        Public Enum ReturnValues
            SUCCESS = 0
            FAILURE = 1
        End Enum

        ''' <summary>The server of the last request made, for the pages that link to it.</summary>
        Public Shared ServerCurrent As String = String.Empty
        ''' <summary>When set, every request and reply is kept in Request and Response.</summary>
        Public Shared LogHttpSendReceive As Boolean

        Public Protocol As String = "http://"
        Public Method As String = "POST"
        Public Servlet As String = String.Empty
        Public CompressData As Boolean
        ''' <summary>Milliseconds; 0 keeps the default.</summary>
        Public TimeOut As Integer
        Public IsExpect100Continue As Boolean
        Public ProxyServer As String
        Public ProxyPort As String
        Public ProxyUserId As String
        Public ProxyUserPassword As String
        Public OrderNumberForCancel As String = String.Empty
        Public isOrderBook As Boolean

        Private mstrServer As String = String.Empty
        Private mstrPostData As String = String.Empty
        Private mobjKeys As New ArrayList()
        Private mobjValues As New ArrayList()

        Public Property Server() As String
            Get
                Return mstrServer
            End Get
            Set(ByVal value As String)
                mstrServer = value
                ServerCurrent = value
            End Set
        End Property

        Public ReadOnly Property URL() As String
            Get
                Return Protocol & mstrServer & Servlet
            End Get
        End Property

        ''' <summary>The request's keys and values, pair by pair.</summary>
        Public Sub setValues(ByVal pstrKeys() As String, ByVal pstrValues() As String)
            Dim lsbData As New StringBuilder()
            mobjKeys.Clear()
            mobjValues.Clear()
            For lintIndex As Integer = 0 To pstrKeys.Length - 1
                AppendPair(lsbData, pstrKeys(lintIndex), pstrValues(lintIndex))
            Next
            mstrPostData = lsbData.ToString()
        End Sub

        ''' <summary>The request's keys, each with an array of values sent under the same key.</summary>
        Public Sub setValues(ByVal pobjParameters As Hashtable)
            Dim lsbData As New StringBuilder()
            mobjKeys.Clear()
            mobjValues.Clear()
            For Each lobjEntry As DictionaryEntry In pobjParameters
                For Each lstrValue As String In CType(lobjEntry.Value, String())
                    AppendPair(lsbData, CStr(lobjEntry.Key), lstrValue)
                Next
            Next
            mstrPostData = lsbData.ToString()
        End Sub

        Private Sub AppendPair(ByVal psbData As StringBuilder, ByVal pstrKey As String, ByVal pstrValue As String)
            If psbData.Length > 0 Then psbData.Append("&"c)
            mobjKeys.Add(pstrKey)
            mobjValues.Add(pstrValue)
            psbData.Append(Uri.EscapeDataString(If(pstrKey, String.Empty))).Append("="c).Append(Uri.EscapeDataString(If(pstrValue, String.Empty)))
        End Sub

        Private Function CreateRequest(ByVal pstrUrl As String) As HttpWebRequest
            Dim lobjRequest As HttpWebRequest = CType(WebRequest.Create(pstrUrl), HttpWebRequest)
            lobjRequest.Method = Method.ToUpperInvariant()
            If TimeOut > 0 Then lobjRequest.Timeout = TimeOut
            lobjRequest.ServicePoint.Expect100Continue = IsExpect100Continue
            If CompressData Then lobjRequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
            If Not String.IsNullOrEmpty(ProxyServer) Then
                Dim lobjProxy As New WebProxy(ProxyServer, CInt(If(String.IsNullOrEmpty(ProxyPort), "80", ProxyPort)))
                If Not String.IsNullOrEmpty(ProxyUserId) Then lobjProxy.Credentials = New NetworkCredential(ProxyUserId, ProxyUserPassword)
                lobjRequest.Proxy = lobjProxy
            End If
            Return lobjRequest
        End Function

        ''' <summary>Posts the values set and returns the reply text.</summary>
        Public Function send() As String
            Dim lobjRequest As HttpWebRequest = CreateRequest(URL)
            Dim lbytData() As Byte = Encoding.UTF8.GetBytes(mstrPostData)
            lobjRequest.ContentType = "application/x-www-form-urlencoded"
            lobjRequest.ContentLength = lbytData.Length
            Using lobjStream As Stream = lobjRequest.GetRequestStream()
                lobjStream.Write(lbytData, 0, lbytData.Length)
            End Using
            Dim lintRequestId As Integer
            If LogHttpSendReceive Then lintRequestId = LogRequest(mobjKeys, mobjValues)
            Dim lstrReply As String
            Using lobjResponse As WebResponse = lobjRequest.GetResponse(), lobjReader As New StreamReader(lobjResponse.GetResponseStream(), Encoding.UTF8)
                lstrReply = lobjReader.ReadToEnd()
            End Using
            If LogHttpSendReceive Then LogResponse(lintRequestId, lstrReply)
            Return lstrReply
        End Function

        ''' <summary>Sends on a background thread; the reply goes to the completion event.</summary>
        Public Sub sendThread()
            Dim lobjThread As New Thread(AddressOf SendAndRaise)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End Sub

        Private Sub SendAndRaise()
            Dim lstrReply As String
            Try
                lstrReply = send()
            Catch ex As Exception
                lstrReply = "1|" & ex.Message & "|0"
            End Try
            If isOrderBook Then
                RaiseEvent OnHTTPOrderResponseCompleted(lstrReply, OrderNumberForCancel)
            Else
                RaiseEvent OnHTTPResponseCompleted(lstrReply)
            End If
        End Sub

        ''' <summary>Posts the values set and returns the certificate the server showed.</summary>
        Public Function GetCertificate() As X509Certificate
            Dim lobjRequest As HttpWebRequest = CreateRequest(URL)
            Dim lbytData() As Byte = Encoding.UTF8.GetBytes(mstrPostData)
            lobjRequest.ContentType = "application/x-www-form-urlencoded"
            lobjRequest.ContentLength = lbytData.Length
            Using lobjStream As Stream = lobjRequest.GetRequestStream()
                lobjStream.Write(lbytData, 0, lbytData.Length)
            End Using
            lobjRequest.GetResponse().Close()
            Return lobjRequest.ServicePoint.Certificate
        End Function

        ''' <summary>Uploads a file to the servlet, the parameters going in the query string.</summary>
        Public Function UploadFile(ByVal pstrFile As String, ByVal pstrServlet As String, ByVal pcolParameters As NameValueCollection) As String
            Using lobjClient As New WebClient()
                lobjClient.QueryString = pcolParameters
                Return Encoding.UTF8.GetString(lobjClient.UploadFile(Protocol & mstrServer & pstrServlet, pstrFile))
            End Using
        End Function
    End Class

End Namespace
