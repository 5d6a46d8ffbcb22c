' Tests the shared GetDataForStocks instance against a local HTTP listener that answers one
' request, and then against a port where nothing listens. FreePort chooses the ports. Connection
' builds the parameters that add the session key pair and the thick-client pair to each request. A
' background thread records the request's path and body for the checks, and the same instance is
' initialized again for the failing call.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports DataForStocks
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class GetDataForStocksTests

    Private Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free port, which is released at once; another process
        ' could take it before the test does.
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Dim lintPort As Integer = CType(lobjListener.LocalEndpoint, IPEndPoint).Port
        lobjListener.Stop()
        Return lintPort
    End Function

    Private Shared Function Connection(ByVal pintPort As Integer) As UtilityConnParameters
        Dim lobjConnection As New UtilityConnParameters()
        lobjConnection.SERVER = "127.0.0.1:" & pintPort
        lobjConnection.LoginKeyName = "LoginKey"
        lobjConnection.LoginKeyValue = "KEY42"
        lobjConnection.ThickClientParameter = "ThickClient"
        lobjConnection.ThickClientValue = "Y"
        Return lobjConnection
    End Function

    ' A library asks the server through the one GetDataForStocks: the caller's last two slots carry
    ' the session key and the thick-client pair, the reply comes back as sent; a server that does
    ' not answer gives the "1|message|0" form the callers test for.
    <Fact>
    Public Sub GetDataFromServerSendsTheSessionKeyAndReturnsTheReply()
        Dim lintPort As Integer = FreePort()
        Dim lobjListener As New HttpListener()
        lobjListener.Prefixes.Add("http://127.0.0.1:" & lintPort & "/")
        lobjListener.Start()
        Dim lstrPath As String = Nothing, lstrBody As String = Nothing
        ' GetContext blocks until a request arrives, so this thread serves exactly one request.
        Dim lobjServer As New Thread(Sub()
                                         Dim lobjContext As HttpListenerContext = lobjListener.GetContext()
                                         lstrPath = lobjContext.Request.Url.AbsolutePath
                                         lstrBody = New StreamReader(lobjContext.Request.InputStream).ReadToEnd()
                                         Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes("0|ok~U1|jdoe")
                                         lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                                         lobjContext.Response.Close()
                                     End Sub)
        lobjServer.Start()
        Dim lobjData As GetDataForStocks = GetDataForStocks.GetInstance()
        Try
            lobjData.InitializeGetDataForStock(Connection(lintPort), Nothing)
            ' Only the first of the three name slots is filled. The expected body
            ' "UserLoginId=jdoe&LoginKey=KEY42&ThickClient=Y" shows the two empty slots filled
            ' from the connection's key and thick-client pairs.
            Dim lstrReply As String = lobjData.GetDataFromServer("/UserManager/UserAuditReport", New String() {"UserLoginId", "", ""}, New String() {"jdoe", "", ""})
            ' Join waits up to 10 seconds for the server thread, so the path and body it wrote can
            ' be read.
            lobjServer.Join(10000)
            Assert.Equal("0|ok~U1|jdoe", lstrReply)
            Assert.Equal("/UserManager/UserAuditReport", lstrPath)
            Assert.Equal("UserLoginId=jdoe&LoginKey=KEY42&ThickClient=Y", lstrBody)
        Finally
            lobjListener.Close()
        End Try

        ' Nothing listens on the new free port, so the call cannot connect and must return a reply
        ' that starts with "1|" and ends with "|0".
        lobjData.InitializeGetDataForStock(Connection(FreePort()), Nothing)
        Dim lstrFailed As String = lobjData.GetDataFromServer("/UserManager/UserAuditReport", New String() {"UserLoginId", "", ""}, New String() {"jdoe", "", ""})
        Assert.StartsWith("1|", lstrFailed)
        Assert.EndsWith("|0", lstrFailed)
    End Sub

End Class
