Imports System.Net.NetworkInformation
Imports System.Threading

''' <summary>
''' Watches the network adapters of this computer and keeps the download speed of each monitored
''' adapter up to date, once a second, from the byte counters of System.Net.NetworkInformation.
''' </summary>
Public Class NetworkMonitor

#Region "Private Definitions"

    Private mobjAdapters() As NetworkAdapter
    Private mobjMonitoredAdapters As New List(Of NetworkAdapter)
    Private mobjTimer As Timer

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Connected adapters come first and the loopback last, so Adapters(0) is the link in use.
    ''' </summary>
    Public Sub New()

        mobjAdapters = NetworkInterface.GetAllNetworkInterfaces() _
            .OrderBy(Function(objInterface) If(objInterface.NetworkInterfaceType = NetworkInterfaceType.Loopback, 2, If(objInterface.OperationalStatus = OperationalStatus.Up, 0, 1))) _
            .Select(Function(objInterface) New NetworkAdapter(objInterface)).ToArray()

    End Sub

#End Region

#Region "Public Methods"

    Public ReadOnly Property Adapters() As NetworkAdapter()
        Get
            Return mobjAdapters
        End Get
    End Property

    Public Sub StartMonitoring(ByVal pobjAdapter As NetworkAdapter)

        SyncLock mobjMonitoredAdapters
            If mobjMonitoredAdapters.Contains(pobjAdapter) Then Return
            pobjAdapter.Init()
            mobjMonitoredAdapters.Add(pobjAdapter)
            If mobjTimer Is Nothing Then mobjTimer = New Timer(AddressOf TimerCounter_Tick, Nothing, 1000, 1000)
        End SyncLock

    End Sub

    Public Sub StopMonitoring()

        SyncLock mobjMonitoredAdapters
            mobjMonitoredAdapters.Clear()
            If mobjTimer IsNot Nothing Then mobjTimer.Dispose()
            mobjTimer = Nothing
        End SyncLock

    End Sub

#End Region

#Region "Private Methods"

    Private Sub TimerCounter_Tick(ByVal state As Object)

        SyncLock mobjMonitoredAdapters
            For Each objAdapter As NetworkAdapter In mobjMonitoredAdapters
                objAdapter.Refresh()
            Next
        End SyncLock

    End Sub

#End Region

End Class
