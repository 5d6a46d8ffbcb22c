Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports SignalStrength
Imports Xunit

Public Class NetworkMonitorTests

    ''' <summary>
    ''' The lamp's job: the monitor watches an adapter and reads its download speed in kbps. Data
    ''' sent through 127.0.0.1 arrives on the loopback adapter, so watching every adapter while
    ''' about 10 MB a second flow shows a rate far above the lamp's red limit of 1000 kbps.
    ''' </summary>
    <Fact>
    Public Sub ReadsTheDownloadSpeedOfTrafficOnAnAdapter()
        Dim monitor As New NetworkMonitor()
        Assert.NotEmpty(monitor.Adapters)
        For Each adapter As NetworkAdapter In monitor.Adapters
            monitor.StartMonitoring(adapter)
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim reader As New Thread(Sub()
                                     Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                                         Dim buffer(65535) As Byte
                                         While stream.Read(buffer, 0, buffer.Length) > 0
                                         End While
                                     End Using
                                 End Sub)
        reader.Start()
        Using sender As New TcpClient()
            sender.Connect(IPAddress.Loopback, CType(listener.LocalEndpoint, IPEndPoint).Port)
            Dim block(1048575) As Byte
            Dim stopAt As DateTime = DateTime.Now.AddSeconds(2.5)
            While DateTime.Now < stopAt
                sender.GetStream().Write(block, 0, block.Length)
                Thread.Sleep(100)
            End While
        End Using
        reader.Join()
        listener.Stop()

        Assert.True(monitor.Adapters.Max(Function(a) a.DownloadSpeed) > 1000)
        monitor.StopMonitoring()
    End Sub

End Class
