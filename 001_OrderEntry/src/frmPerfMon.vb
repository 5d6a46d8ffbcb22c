' Shows a live snapshot of the broadcast and logger queue sizes in a window. When the form loads,
' a thread-pool timer calls StartFetchingQueue at once and then every 100 ms. That method
' re-enters itself on the UI thread through Invoke and copies each queue's Count into its label.
' The timer is created in Form_Load and disposed in FormClosed, so polling stops with the window.
Imports System.Threading
Imports Infrastructure
Imports Broadcasting

Public Class frmPerfMon
    Inherits GUI.cmpForm

    Public Delegate Sub delStartFetchingQueue()

    ''' <summary>
    ''' Thread-pool timer that drives the refresh; the field keeps it referenced until the form
    ''' closes and disposes it.
    ''' </summary>
    Private myTimeForDisplay As System.Threading.Timer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub StartFetchingQueue()
        Try
            ' Timer callbacks arrive on a pool thread, and labels may only be set on their owning
            ' UI thread, so the same method is run there through Invoke, which waits for it.
            If Me.InvokeRequired Then
                Dim MyDelegate As New delStartFetchingQueue(AddressOf StartFetchingQueue)
                Me.Invoke(MyDelegate, New Object() {})
            Else
                ' Each queue is checked for Nothing first; a queue not yet created leaves its
                ' label showing its previous text instead of throwing.
                If ClsBroadcast.Queues.AdminMessageQueue IsNot Nothing Then
                    lblAdminmessages.Text = ClsBroadcast.Queues.AdminMessageQueue.Count
                End If
                If ClsBroadcast.Queues.NetPositionInsertDataQueue IsNot Nothing Then
                    lblNetPositionInsertData.Text = ClsBroadcast.Queues.NetPositionInsertDataQueue.Count
                End If
                If ClsBroadcast.Queues.MTMToolbarRefreshDataQueue IsNot Nothing Then
                    lblMTMToolbarRefreshData.Text = ClsBroadcast.Queues.MTMToolbarRefreshDataQueue.Count
                End If
                If ClsBroadcast.ExcelAndChartMsgQueue IsNot Nothing Then
                    lblExcelAndChartMsgQueue.Text = ClsBroadcast.ExcelAndChartMsgQueue.Count
                End If
                If ClsBroadcast.Queues.NetPositionRefreshDataQueue IsNot Nothing Then
                    lblNetPositionRefreshData.Text = ClsBroadcast.Queues.NetPositionRefreshDataQueue.Count
                End If
                If ClsBroadcast.Queues.MsgQueue IsNot Nothing Then
                    lblMsgQueue.Text = ClsBroadcast.Queues.MsgQueue.Count
                End If
                If ClsBroadcast.Queues.DirectBCastQueue IsNot Nothing Then
                    lblDirectBCastQueue.Text = ClsBroadcast.Queues.DirectBCastQueue.Count
                End If
                If ClsBroadcast.Queues.MBPDataQueue IsNot Nothing Then
                    lblMBPData.Text = ClsBroadcast.Queues.MBPDataQueue.Count
                End If
                If ClsBroadcast.Queues.BroadcastMsgQueue IsNot Nothing Then
                    lblBroadcastMsgQueue.Text = ClsBroadcast.Queues.BroadcastMsgQueue.Count
                End If
                If ClsBroadcast.Queues.InteractiveQueue IsNot Nothing Then
                    lblInteractiveQueue.Text = ClsBroadcast.Queues.InteractiveQueue.Count
                End If
                If ClsBroadcast.Queues.RefreshDataQueue IsNot Nothing Then
                    lblRefreshData.Text = ClsBroadcast.Queues.RefreshDataQueue.Count
                End If
                If ClsBroadcast.Queues.InsertDataQueue IsNot Nothing Then
                    lblInsertData.Text = ClsBroadcast.Queues.InsertDataQueue.Count
                End If
                If ClsBroadcast.Queues.LTPDataQueue IsNot Nothing Then
                    lblLTPData.Text = ClsBroadcast.Queues.LTPDataQueue.Count
                End If
                ' Unlike the queues, the logger size is read without a Nothing check.
                lblLoggerQueue.Text = LogProcessor.GetInstance.LoggerQueueSize()

            End If

        Catch ex As Exception
            ' Any failure in a tick is only logged, so later ticks still run.
            Logger.WriteLog("StartFetchingPositions :" & ex.Message)
        End Try
    End Sub
    Private Sub Timer1_tick(sender As Object, e As EventArgs) Handles Timer1.Tick

    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim timercallback As New TimerCallback(AddressOf StartFetchingQueue)
        ' Due time 0 fires the first refresh immediately; period 100 repeats it every 100
        ' milliseconds.
        Me.myTimeForDisplay = New System.Threading.Timer(timercallback, Nothing, 0, 100)
    End Sub

    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If Me.myTimeForDisplay IsNot Nothing Then
            ' Disposing stops further callbacks; setting the field to Nothing makes a repeated
            ' close skip the dispose.
            Me.myTimeForDisplay.Dispose()
            Me.myTimeForDisplay = Nothing
        End If
    End Sub
End Class
