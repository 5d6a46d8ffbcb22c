' Tests HTTPHelper against a local HttpListener bound to a free loopback port, without any real
' server. NewHelper builds the same login-style form post for both tests, so only the port differs
' between them. The first test runs a one-request server thread that records what arrived and
' replies, then checks the reply, the encoded body and the shared request/response log. The second
' test targets a port with no listener to check both the synchronous throw and the threaded error
' callback.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports HTTPRequestHelper
Imports Xunit

Public Class HTTPHelperTests

    ''' <summary>
    ''' Binding to port 0 makes the OS choose an unused port, and stopping the listener releases it
    ''' for the test to reuse.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        Return lintPort
    End Function

    Private Shared Function NewHelper(ByVal pintPort As Integer) As HTTPHelper
        Dim lobjHelper As New HTTPHelper()
        lobjHelper.Method = "Post"
        lobjHelper.TimeOut = 10000
        lobjHelper.Protocol = "http://"
        lobjHelper.Server = "127.0.0.1:" & pintPort
        lobjHelper.Servlet = "/LoginServlet"
        ' The value "a&b c" forces escaping in the form body, and the empty LoginKey checks that
        ' an empty value still appears as "LoginKey=".
        lobjHelper.setValues(New String() {"LoginId", "Password", "LoginKey", "ThickClient"}, New String() {"USER1", "a&b c", "", "Y"})
        Return lobjHelper
    End Function

    ' The request goes to Protocol + Server + Servlet as a form post, and send returns the reply;
    ' with logging on, the request and its reply are kept for the request/response log window.
    <Fact>
    Public Sub SendPostsTheValuesToTheServletAndReturnsTheReply()
        Dim lintPort As Integer = FreePort()
        Dim lobjListener As New HttpListener()
        lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjListener.Start()
        Dim lstrPath As String = Nothing, lstrBody As String = Nothing
        ' The thread serves exactly one request, storing its path and body in locals that the test
        ' reads only after Join.
        Dim lobjServer As New Thread(Sub()
                                         Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                                         lstrPath = lobjContext.Request.Url.AbsolutePath
                                         lstrBody = New StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                                         Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes("0|Login ok~USER1|KEY42")
                                         lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                                         lobjContext.Response.Close()
                                     End Sub)
        lobjServer.Start()
        Try
            ' LogHttpSendReceive is Shared, so it is switched off right after the send to keep
            ' logging out of other tests.
            HTTPHelper.LogHttpSendReceive = True
            Dim lstrReply As String = NewHelper(lintPort).send()
            HTTPHelper.LogHttpSendReceive = False
            lobjServer.Join(10000)
            Assert.Equal("0|Login ok~USER1|KEY42", lstrReply)
            Assert.Equal("/LoginServlet", lstrPath)
            ' The & is sent as %26 and the space as %20, while the pairs keep their setValues
            ' order.
            Assert.Equal("LoginId=USER1&Password=a%26b%20c&LoginKey=&ThickClient=Y", lstrBody)
            Assert.Equal("127.0.0.1:" & lintPort, HTTPHelper.ServerCurrent)
            ' The log finds the request by servlet name, and that request's RequestId is the key
            ' to its logged response.
            Dim lobjLogged As MyRequest = CType(HTTPHelper.Request.RequestOnServletName("/LoginServlet")(0), MyRequest)
            Assert.Equal("a&b c", lobjLogged.ParameterValues(1))
            Assert.Equal(lstrReply, CType(HTTPHelper.Response(lobjLogged.RequestId), MyResponse).ResultString)
        Finally
            ' Closing in Finally frees the port even when an assertion fails.
            lobjListener.Close()
        End Try
    End Sub

    ' With nothing listening, send throws and sendThread hands "1|<message>|0" to the handler.
    <Fact>
    Public Sub TransportFailureReachesTheHandlerAsTheErrorForm()
        Dim lobjHelper As HTTPHelper = NewHelper(FreePort())
        Assert.ThrowsAny(Of WebException)(Function() lobjHelper.send())

        Dim lstrReply As String = Nothing
        ' sendThread reports on another thread, so the test waits up to 20 seconds for the handler
        ' to signal.
        Dim lobjDone As New ManualResetEvent(False)
        AddHandler lobjHelper.OnHTTPResponseCompleted, Sub(pstrReply As String)
                                                           lstrReply = pstrReply
                                                           lobjDone.Set()
                                                       End Sub
        lobjHelper.sendThread()
        Assert.True(lobjDone.WaitOne(20000))
        Assert.StartsWith("1|", lstrReply)
        Assert.EndsWith("|0", lstrReply)
    End Sub

End Class
