Imports System.Net.NetworkInformation

''' <summary>
''' One network adapter. While its NetworkMonitor watches it, DownloadSpeed holds the rate of the
''' last second in kbps, the unit of the signal lamp's thresholds.
''' </summary>
Public Class NetworkAdapter

#Region "Private Definitions"

    Private mobjInterface As NetworkInterface
    Private mlngLastBytesReceived As Long
    Private mdtLastRead As DateTime
    Private mlngDownloadSpeed As Long

#End Region

    Friend Sub New(ByVal pobjInterface As NetworkInterface)

        mobjInterface = pobjInterface

    End Sub

#Region "Public Properties"

    Public ReadOnly Property DownloadSpeed() As Long
        Get
            Return mlngDownloadSpeed
        End Get
    End Property

#End Region

#Region "Friend Methods"

    ''' <summary>
    ''' Starts counting from the bytes received so far.
    ''' </summary>
    Friend Sub Init()

        mlngLastBytesReceived = mobjInterface.GetIPv4Statistics().BytesReceived
        mdtLastRead = DateTime.Now
        mlngDownloadSpeed = 0

    End Sub

    ''' <summary>
    ''' Bytes received since the last read, in kilobits per second: 250,000 bytes in one second
    ''' give 2,000 kbps.
    ''' </summary>
    Friend Sub Refresh()

        Dim lngBytesReceived As Long = mobjInterface.GetIPv4Statistics().BytesReceived
        Dim dtNow As DateTime = DateTime.Now
        Dim dblSeconds As Double = (dtNow - mdtLastRead).TotalSeconds

        If dblSeconds > 0 Then mlngDownloadSpeed = CLng((lngBytesReceived - mlngLastBytesReceived) * 8 / 1000 / dblSeconds)
        mlngLastBytesReceived = lngBytesReceived
        mdtLastRead = dtNow

    End Sub

#End Region

End Class
