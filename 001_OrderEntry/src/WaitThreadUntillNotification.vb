' Runs a named worker thread, started as soon as the object is built, that can park itself in
' SleepThread until another thread calls NotifyBroadcastArrival. The waker raises a flag and sets
' a manual reset event; the sleeper keeps waiting on the event until it sees the flag, then clears
' it. AbortThread marks the object for exit, wakes the worker, waits a grace period, then aborts
' the thread and closes the event. Once that exit mark is set, a SleepThread call aborts the owned
' thread instead of waiting. One lock object guards the flag, the thread reference and the event
' teardown.
Imports Infrastructure.Logger

Public Class WaitThreadUntillNotification

    Private mstrhouldSleepLock As Object = New Object()
    Private mobjSleepManualControlResetEvent As System.Threading.ManualResetEvent = New System.Threading.ManualResetEvent(False)
    Private mblnShouldSleep As Boolean
    Private mblnJustExitOutOfThread As Boolean
    Private mstrThreadName As String
    Private mobjThread As Threading.Thread

    Public Sub New(ByVal pstrThreadName As String, ByVal pobjPriority As Threading.ThreadPriority, ByVal pobjThreadStart As Threading.ThreadStart, ByVal pobjParameter As Object)
        mstrThreadName = pstrThreadName
        ' The thread starts inside the constructor, so its start delegate can run before the
        ' caller holds the new object.
        mobjThread = New System.Threading.Thread(pobjThreadStart)
        mobjThread.Priority = pobjPriority
        mobjThread.Name = pstrThreadName
        If pobjParameter IsNot Nothing Then
            mobjThread.Start()
        Else
            mobjThread.Start()
        End If
    End Sub

    Public ReadOnly Property ThreadState() As System.Threading.ThreadState
        Get
            ' The reference is dropped once the thread has been aborted here, so Aborted is
            ' reported from then on.
            If mobjThread IsNot Nothing Then
                Return mobjThread.ThreadState
            Else
                Return System.Threading.ThreadState.Aborted
            End If
        End Get
    End Property


    Public Sub SleepThread()

        If Not mblnJustExitOutOfThread Then

            ' WaitOne returns once the event is set, and Reset rearms it so the next wait blocks
            ' again.
            Do Until mblnShouldSleep
                Try
                    If mobjSleepManualControlResetEvent IsNot Nothing Then
                        mobjSleepManualControlResetEvent.WaitOne()
                        mobjSleepManualControlResetEvent.Reset()
                    End If
                Catch ex As Exception
                    WriteLog("WaitThreadUntillNotification.SleepThread: " + mstrThreadName + " Exception:" & ex.Message)
                End Try
            Loop

            ' Clearing the flag uses up this notification, so a later SleepThread call waits for
            ' the next NotifyBroadcastArrival.
            SyncLock mstrhouldSleepLock
                mblnShouldSleep = False
            End SyncLock

        Else

            Try
                SyncLock mstrhouldSleepLock
                    Try
                        If mobjThread IsNot Nothing Then
                            mobjThread.Abort()
                        End If
                    Catch ex As Exception
                    Finally
                        mobjThread = Nothing
                    End Try
                End SyncLock
            Catch ex As Exception
            End Try

        End If

    End Sub

    Public Sub NotifyBroadcastArrival()
        SyncLock mstrhouldSleepLock
            ' The flag is raised before Set, and under the same lock, so a waiter that wakes
            ' already sees it as True.
            mblnShouldSleep = True
            Try
                mobjSleepManualControlResetEvent.Set()
            Catch ex As Exception
                WriteLog("WaitThreadUntillNotification.SleepThread: " + mstrThreadName + " Exception:" & ex.Message)
            End Try
        End SyncLock
    End Sub

    Public Sub AbortThread(ByVal pintGraceFullEndTimeoutMilliSeconds As Integer)
        'Graceful end: set the flag, wake the thread up with
        'NotifyBroadcastArrival, wait for pintGraceFullEndTimeoutMilliSeconds
        '(200 Milliseconds when zero), then abort the thread if it is still there
        mblnJustExitOutOfThread = True
        NotifyBroadcastArrival()
        If pintGraceFullEndTimeoutMilliSeconds = 0 Then
            pintGraceFullEndTimeoutMilliSeconds = 200
        End If
        ' Thread.Sleep treats -1 as an infinite wait and throws on other negative values.
        System.Threading.Thread.Sleep(pintGraceFullEndTimeoutMilliSeconds)
        SyncLock mstrhouldSleepLock
            Try
                If mobjThread IsNot Nothing Then
                    mobjThread.Abort()
                End If
            Catch ex As Exception
            Finally
                ' These run even if Abort throws, so ThreadState reports Aborted afterwards and
                ' the event cannot be waited on again.
                mobjThread = Nothing
                If mobjSleepManualControlResetEvent IsNot Nothing Then
                    mobjSleepManualControlResetEvent.Close()
                End If
                mobjSleepManualControlResetEvent = Nothing
            End Try
        End SyncLock

    End Sub

End Class
