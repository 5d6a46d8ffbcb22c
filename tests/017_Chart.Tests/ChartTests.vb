' A single test runs the chart program's entry point on an STA thread of its own, pointed at a
' ServerSocket on a free loopback port. The socket's messages are fed through a
' BlockingCollection, which lets the test wait for the chart's open request, reply with ticks on
' that client's index, and later see its close request. Prices are read from the chart's first
' curve through Invoke on the form's own thread.
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Threading
Imports System.Windows.Forms
Imports SocketConnection
Imports Xunit

Public Class ChartTests

    ''' <summary>
    ''' Waits up to 20 seconds for the next message and fails with "nothing arrived" if none comes.
    ''' </summary>
    Private Shared Function Take(ByVal pobjItems As BlockingCollection(Of Tuple(Of String, clsgState))) As Tuple(Of String, clsgState)
        Dim lobjItem As Tuple(Of String, clsgState) = Nothing
        Assert.True(pobjItems.TryTake(lobjItem, TimeSpan.FromSeconds(20)), "nothing arrived")
        Return lobjItem
    End Function

    ' The chart program started with a scrip's key after the trading program wrote
    ' BusinessLogic.data: it asks the trading program's socket server for the scrip's live data,
    ' draws each tick of its scrip (paise as rupees) and leaves out another scrip's, and asks to
    ' stop when it closes.
    <Fact>
    Public Sub ChartReadsTheBusinessLogicAndDrawsTheTicksOfItsScrip()
        Dim lstrData As String = Path.Combine(Application.StartupPath, "BusinessLogic.data")
        Dim lstrChartsData As String = Path.Combine(Application.StartupPath, "ChartsData")
        ' ChartsData is cleared first, so nothing left by an earlier run can reach the chart.
        If Directory.Exists(lstrChartsData) Then Directory.Delete(lstrChartsData, True)
        Using lobjStream As FileStream = File.Create(lstrData)
            Call New BinaryFormatter().Serialize(lobjStream, Utilities.BusinessLogic.GetInstance)
        End Using
        ' Binding to port 0 lets the system choose a free port, which is read and then released
        ' for the server.
        Dim lobjFree As New TcpListener(IPAddress.Loopback, 0)
        lobjFree.Start()
        Dim lintPort As Integer = CType(lobjFree.LocalEndpoint, IPEndPoint).Port
        lobjFree.Stop()
        Dim lobjServer As New ServerSocket
        Dim lobjReceived As New BlockingCollection(Of Tuple(Of String, clsgState))
        AddHandler lobjServer.SocketMessageDataReceive, Sub(d, s) lobjReceived.Add(Tuple.Create(d, s))
        lobjServer.Listen("127.0.0.1", lintPort)
        ' These static fields are set before the entry point runs, so the chart connects to this
        ' server.
        Chart.frmChartsExe.ServerSocketIP = "127.0.0.1"
        Chart.frmChartsExe.ServerSocketPort = lintPort
        ' The form needs an STA thread, and the single argument "500^1^1" is the scrip key that
        ' the open request must end with.
        Dim lobjChart As New Thread(Sub() GetType(Chart.frmChartsExe).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {"500^1^1"}}))
        lobjChart.SetApartmentState(ApartmentState.STA)
        lobjChart.Start()
        Try
            Dim lobjOpen As Tuple(Of String, clsgState) = Take(lobjReceived)
            Assert.StartsWith("CHART~OPENMBP|", lobjOpen.Item1)
            Assert.EndsWith("|500^1^1", lobjOpen.Item1.Trim())
            ' Three records are joined by "/z"; the middle one carries 999 where the other two
            ' carry 500, so it belongs to another scrip.
            lobjServer.Send("61|1700000000|1|1|500|500|500|10|10150/z61|1700000001|1|1|999|999|999|5|20000/z" &
                            "61|1700000002|1|1|500|500|500|30|10200/z", lobjOpen.Item2.intIndex)
            Dim lobjForm As Chart.frmChartsExe = Application.OpenForms.OfType(Of Chart.frmChartsExe).Single()
            Dim lobjPrices As New List(Of Double)
            ' Polls up to 100 times, 100 ms apart, until two points are drawn.
            For lintTry As Integer = 1 To 100
                lobjPrices = CType(lobjForm.Invoke(New Func(Of List(Of Double))(
                    Function() Enumerable.Range(0, lobjForm.ctlChart.GraphPane.CurveList(0).Points.Count).Select(Function(i) lobjForm.ctlChart.GraphPane.CurveList(0).Points(i).Y).ToList())), List(Of Double))
                If lobjPrices.Count >= 2 Then Exit For
                Thread.Sleep(100)
            Next
            ' 10150 and 10200 divided by 100 give 101.5 and 102; the other scrip's 20000 must not
            ' appear.
            Assert.Equal(New Double() {101.5, 102}, lobjPrices)
            ' Close runs on the chart's thread, and then Join confirms that the entry point has
            ' returned.
            lobjForm.Invoke(New Action(AddressOf lobjForm.Close))
            Assert.True(lobjChart.Join(TimeSpan.FromSeconds(20)))
            Assert.StartsWith("CHART~CLOSEMBP|", Take(lobjReceived).Item1)
        Finally
            lobjServer.DisconnectSocket()
            File.Delete(lstrData)
            If Directory.Exists(lstrChartsData) Then Directory.Delete(lstrChartsData, True)
        End Try
    End Sub
End Class
