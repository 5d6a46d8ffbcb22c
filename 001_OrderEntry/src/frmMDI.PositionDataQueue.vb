Imports System.Collections.Concurrent
Imports System.Threading

''' <summary>
''' The main window's routines of the market information jobs that no file held: the queue of the
''' feed's prices that the positions, closing prices and alerts are worked from.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' A price of the feed goes to the queue that DeQueuePositionData drains on its own thread
    ''' (UpdateNetPositionData: the alerts, closing prices and positions); the first one makes the
    ''' queue and starts that thread.
    ''' </summary>
    Private Sub QueuePositionData(ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        If gobjMessageQueue Is Nothing Then
            gobjMessageQueue = New ConcurrentQueue(Of SocketConnection.MessageArrivedEventArgs)
            Dim objThread As New Thread(AddressOf DeQueuePositionData) With {.IsBackground = True}
            objThread.Start()
        End If
        gobjMessageQueue.Enqueue(pobjMessageArrivedEventArgs)
    End Sub

End Class
