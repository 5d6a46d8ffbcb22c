' Animates the owning MDI window's status progress bar once while login runs, and records that
' login has started. Calls from other threads are passed to the UI thread first.
Imports Constants
Imports System.Speech
Imports Utilities


Partial Public Class frmLogin
    Inherits GUI.cmpForm

    Private Delegate Sub ProgressCallback()
    Private Sub RunLoginProgress()
        ' Calls from a non-UI thread are queued onto the form's thread with BeginInvoke, and the
        ' caller does not wait.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ProgressCallback(AddressOf RunLoginProgress))
        Else
            ' With no owner, nothing happens, not even the flag. The owner must be an frmMDI, or
            ' DirectCast throws.
            If Not Me.Owner Is Nothing Then
                Global.AppCore.SharedState.LoginInfo.LoginStarted = True
                Dim jb As ToolStripProgressBar = DirectCast(Me.Owner, frmMDI).GetStatusProgressBar()
                jb.Step = 1
                jb.Maximum = 100
                ' From zero, 100 steps of 10 ms take about one second; PerformStep stops at
                ' Maximum, ending the timer.
                Dim tmr As New System.Windows.Forms.Timer()
                tmr.Interval = 10
                AddHandler tmr.Tick, Sub(s As Object, e As EventArgs)
                                         jb.PerformStep()
                                         ' When the bar is full, it is reset to zero and the timer
                                         ' stops and is disposed, so the tick handler runs no
                                         ' more.
                                         If (jb.Value = jb.Maximum) Then
                                             jb.Value = 0
                                             Me.Invalidate()
                                             tmr.Stop()
                                             tmr.Dispose()
                                         End If
                                     End Sub
                tmr.Start()
            End If
        End If
    End Sub



End Class
