' A background loop drains a queue of socket message events held in shared fields on frmMDI. Each
' message's code decides where it goes: to frmMDI.ProcessIncomingMessage, to a script call on
' frmMDI.ScriptHost, or to both. Before each script call the loop polls ScriptHost.IsReady every
' 10 ms, and ScriptHostMode decides which script arguments to use. In one mode the loop also
' rewrites an app setting in the executable's config file and reloads ScriptHostMode from it. The
' loop ends when IsMessageThreadStopped is set, and any exception escaping it restarts polling.
Imports System.Threading
Imports System.Configuration

Partial Public Class frmMDI

    ''' <summary>
    ''' This method is the body of frmMDI.MessageThread. The outer loop lets an exception escaping
    ''' the inner loop resume polling instead of ending the thread. The message in hand when the
    ''' exception was thrown has already been dequeued, so it is not handled again.
    ''' </summary>
    Private Sub ProcessMessageQueue()
        Dim retry As Boolean = True
        While retry
            retry = False
            Try
                While True
                    ' The stop flag is checked only between drains, so a stop request takes effect
                    ' after the current batch and one 10 ms sleep. The replacement Thread is
                    ' created but not started, because a Thread object cannot be started again
                    ' once it has run; a later Start on MessageThread reruns this method.
                    If frmMDI.IsMessageThreadStopped Then
                        frmMDI.MessageThread = New Thread(AddressOf ProcessMessageQueue)
                        frmMDI.MessageThread.Name = ""
                        Exit Sub
                    End If
                    ' A Nothing queue is not an error here; the loop just sleeps and checks again.
                    If frmMDI.MessageQueue IsNot Nothing Then
                        ' Count is re-read on each pass, so items enqueued during a drain are
                        ' handled in the same batch.
                        While frmMDI.MessageQueue.Count > 0
                            ' An item of any other type makes CType throw, which the outer Catch
                            ' absorbs, so that item is dropped.
                            Dim message As SocketConnection.MessageArrivedEventArgs = CType(frmMDI.MessageQueue.Dequeue(), SocketConnection.MessageArrivedEventArgs)
                            If message IsNot Nothing Then
                                ' The first code goes to ProcessIncomingMessage and then to the
                                ' script host, the second code goes only to
                                ' ProcessIncomingMessage, and any other code goes only to the
                                ' script host.
                                If message.MessageCode = "" Then
                                    frmMDI.ProcessIncomingMessage(message.MessageString)
                                    If frmMDI.ScriptHost IsNot Nothing Then
                                        ' This busy-wait has no timeout. While IsReady stays
                                        ' False, no further messages are drained and the stop flag
                                        ' is not checked.
                                        While frmMDI.ScriptHost.IsReady = False
                                            Thread.Sleep(10)
                                        End While
                                        ' When Document is Nothing, the script step is skipped for
                                        ' this message and nothing retries it.
                                        Dim hostDocument As Object = frmMDI.ScriptHost.Document
                                        If hostDocument IsNot Nothing Then
                                            If frmMDI.ScriptHostMode = "" Then
                                                ' Readiness is polled again right before each
                                                ' invoke, since it can change after the Document
                                                ' read.
                                                While frmMDI.ScriptHost.IsReady = False
                                                    Thread.Sleep(10)
                                                End While
                                                frmMDI.ScriptHost.InvokeScript("" & Application.StartupPath & "", message.MessageString)
                                            ElseIf frmMDI.ScriptHostMode = "" Then
                                                While frmMDI.ScriptHost.IsReady = False
                                                    Thread.Sleep(10)
                                                End While
                                                frmMDI.ScriptHost.InvokeScript("", message.MessageString)
                                            Else
                                                ' For any other mode, the call that embeds
                                                ' Application.StartupPath in its first argument is
                                                ' tried first, and the Catch falls back to the call
                                                ' with the other first argument.
                                                Try
                                                    While frmMDI.ScriptHost.IsReady = False
                                                        Thread.Sleep(10)
                                                    End While
                                                    frmMDI.ScriptHost.InvokeScript("" & Application.StartupPath & "", message.MessageString)
                                                    If frmMDI.ScriptHostMode = "" Then
                                                        ' Opening with ConfigurationUserLevel.None targets
                                                        ' the application's own config file. Save writes
                                                        ' only modified sections, with forced save.
                                                        ' RefreshSection drops the cached copy so the
                                                        ' AppSettingsReader below reads the value just
                                                        ' saved.
                                                        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                                                        config.AppSettings.Settings("").Value = ""
                                                        config.Save(ConfigurationSaveMode.Modified, True)
                                                        ConfigurationManager.RefreshSection("")
                                                        Dim reader As New AppSettingsReader()
                                                        ' ScriptHostMode is reloaded from the config file,
                                                        ' so the next message is routed by the updated mode.
                                                        frmMDI.ScriptHostMode = CStr(reader.GetValue("", GetType(String)))
                                                    End If
                                                Catch ex As Exception
                                                    ' If this fallback invoke also throws, the exception
                                                    ' leaves the inner loops and the outer Catch
                                                    ' restarts polling.
                                                    While frmMDI.ScriptHost.IsReady = False
                                                        Thread.Sleep(10)
                                                    End While
                                                    frmMDI.ScriptHost.InvokeScript("", message.MessageString)
                                                    If frmMDI.ScriptHostMode = "" Then
                                                        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                                                        config.AppSettings.Settings("").Value = ""
                                                        config.Save(ConfigurationSaveMode.Modified, True)
                                                        ConfigurationManager.RefreshSection("")
                                                        Dim reader As New AppSettingsReader()
                                                        frmMDI.ScriptHostMode = CStr(reader.GetValue("", GetType(String)))
                                                    End If
                                                End Try
                                            End If
                                        End If
                                    End If
                                ElseIf message.MessageCode = "" Then
                                    ' This code goes only to ProcessIncomingMessage; the script
                                    ' host is not contacted.
                                    frmMDI.ProcessIncomingMessage(message.MessageString)
                                Else
                                    ' The script routing below follows the same mode rules as the
                                    ' first branch, but ProcessIncomingMessage is not called
                                    ' first.
                                    If frmMDI.ScriptHost IsNot Nothing Then
                                        While frmMDI.ScriptHost.IsReady = False
                                            Thread.Sleep(10)
                                        End While
                                        Dim hostDocument As Object = frmMDI.ScriptHost.Document
                                        If hostDocument IsNot Nothing Then
                                            If frmMDI.ScriptHostMode = "" Then
                                                While frmMDI.ScriptHost.IsReady = False
                                                    Thread.Sleep(10)
                                                End While
                                                frmMDI.ScriptHost.InvokeScript("" & Application.StartupPath & "", message.MessageString)
                                            ElseIf frmMDI.ScriptHostMode = "" Then
                                                While frmMDI.ScriptHost.IsReady = False
                                                    Thread.Sleep(10)
                                                End While
                                                frmMDI.ScriptHost.InvokeScript("", message.MessageString)
                                            Else
                                                Try
                                                    While frmMDI.ScriptHost.IsReady = False
                                                        Thread.Sleep(10)
                                                    End While
                                                    frmMDI.ScriptHost.InvokeScript("" & Application.StartupPath & "", message.MessageString)
                                                    If frmMDI.ScriptHostMode = "" Then
                                                        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                                                        config.AppSettings.Settings("").Value = ""
                                                        config.Save(ConfigurationSaveMode.Modified, True)
                                                        ConfigurationManager.RefreshSection("")
                                                        Dim reader As New AppSettingsReader()
                                                        frmMDI.ScriptHostMode = CStr(reader.GetValue("", GetType(String)))
                                                    End If
                                                Catch ex As Exception
                                                    While frmMDI.ScriptHost.IsReady = False
                                                        Thread.Sleep(10)
                                                    End While
                                                    frmMDI.ScriptHost.InvokeScript("", message.MessageString)
                                                    If frmMDI.ScriptHostMode = "" Then
                                                        Dim config As Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
                                                        config.AppSettings.Settings("").Value = ""
                                                        config.Save(ConfigurationSaveMode.Modified, True)
                                                        ConfigurationManager.RefreshSection("")
                                                        Dim reader As New AppSettingsReader()
                                                        frmMDI.ScriptHostMode = CStr(reader.GetValue("", GetType(String)))
                                                    End If
                                                End Try
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End While
                    End If
                    ' Sleeping 10 ms between drains keeps an idle queue from spinning a CPU core,
                    ' so a new message may wait up to about 10 ms before it is picked up.
                    Thread.Sleep(10)
                End While
            Catch ex As Exception
                ' Setting retry before leaving the Catch makes the outer While re-enter the Try;
                ' the exception itself is discarded.
                retry = True
            End Try
        End While
    End Sub

End Class
