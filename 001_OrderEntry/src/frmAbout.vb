' An about dialog that fills its labels from app settings on load and turns clicks on hidden
' labels into diagnostic actions: opening log and monitor windows, switching logging flags on, or
' writing message counters to the log. Child windows are reused when already open and created
' otherwise. The performance monitor is kept in a shared field, so one instance outlives each
' dialog. Several handlers catch their errors and write them to the log instead of raising them.
Option Explicit On
Imports System.Configuration

Public Class frmAbout

    ''' <summary>
    ''' Shared by all instances of this dialog, so a monitor opened from one about box is
    ''' reactivated from the next; a disposed instance counts as absent.
    ''' </summary>
    Private Shared objPerfMon As frmPerfMon

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.MyText = "About Us" + 큕.Globals.ApplicationTitle

        Me.lblMyLink.Text = GUI.Constants.WEB_SITE_LINK_NAME

        Dim conf As AppSettingsReader = New AppSettingsReader

        ' Both reads sit in one Try, so if the release-date read throws, the version read is
        ' skipped and that label keeps its designer text.
        Try

            Me.lblReleaseDate.Text = CType(conf.GetValue(fn.ReleaseDateKey(), GetType(String)), String)
            Me.lblVersionNumber.Text = CType(conf.GetValue(fn.VersionNumberKey(), GetType(String)), String)


        Catch ex As Exception

            Infrastructure.Logger.WriteLog(fn.LoadErrorPrefix() + ex.Message)
        End Try

        conf = Nothing

        ' A failure here is swallowed so the dialog still opens at its designed font size.
        Try
            큕.Globals.ApplyFontSize(Me, 8.25D)
        Catch ex As Exception

        End Try

    End Sub


    Private Sub lblMyLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblMyLink.LinkClicked

        Try

            ' When there is no MDI parent, the cast yields Nothing and the call throws; that
            ' exception is caught and logged like any other.
            CType(Me.MdiParent, frmMDI).OpenWebSite()

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.LinkClickErrorPrefix() + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Cuts the text from the first start marker up to the first end marker while keeping the end
    ''' marker itself, so with markers S and E, "abcSxyzEdef" becomes "abcEdef". Text without a
    ''' start marker comes back unchanged, and a null input gets the fallback value.
    ''' </summary>
    Private Shared Function ReturnLink(ByVal s As String) As String
        If Not s Is Nothing Then
            If s.IndexOf(fn.LinkStartMarker()) >= 0 Then
                Return s.Substring(0, s.IndexOf(fn.LinkStartMarker())) + s.Substring(s.IndexOf(fn.LinkEndMarker()))
            Else
                Return s
            End If
        Else
            Return fn.EmptyLink()
        End If
    End Function


    Private Sub btnCertificateDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCertificateDetails.Click
        Try
            Dim f As frmCertificateForm = CType(큕.Globals.GetOpenForm(GetType(frmCertificateForm)), frmCertificateForm)
            If f Is Nothing Then
                Dim g As New frmCertificateForm
                g.MdiParent = Me.MdiParent
                g.Show()
            Else
                ' An open certificate form that has no MDI parent is moved under this dialog's
                ' parent before it is brought forward.
                If f.MdiParent Is Nothing Then
                    f.MdiParent = Me.MdiParent
                End If
                f.Activate()
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.CertificateErrorPrefix() + ex.Message)
        End Try
    End Sub

    Private Sub lblViewHttpRequestResponse_Click(sender As Object, e As EventArgs) Handles lblViewHttpRequestResponse.Click
        Try
            ' The click does nothing unless HTTP send/receive logging is on, and the dialog closes
            ' only after the log window is shown or activated.
            If HTTPRequestHelper.HTTPHelper.LogHttpSendReceive Then
                Dim f As frmRequestResponseLog = CType(큕.Globals.GetOpenForm(GetType(frmRequestResponseLog)), frmRequestResponseLog)
                If f Is Nothing Then
                    Dim g As New frmRequestResponseLog

                    ' Unlike the certificate form, this window takes the global main form as its
                    ' parent, and only in an MDI application.
                    If 큕.Globals.IsMdiApplication Then
                        g.MdiParent = 큕.Globals.MdiMainForm
                    End If

                    g.Show()
                Else
                    f.Activate()
                End If
                Me.Close()
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(fn.RequestResponseErrorPrefix() + ex.Message)
        End Try
    End Sub

    Private Sub lblPerformanceMonitor_Click(sender As Object, e As EventArgs) Handles lblPerformanceMonitor.Click
        If objPerfMon Is Nothing OrElse objPerfMon.IsDisposed Then
            objPerfMon = New frmPerfMon

            objPerfMon.Show()
        Else
            objPerfMon.Activate()
        End If
        Me.Close()
    End Sub

    'for forcing logging on 
    Private Sub lblForceLoggingNGHttpLoggingON_Click(sender As Object, e As EventArgs) Handles lblForceLoggingNGHttpLoggingON.Click
        ' The logger is started only when it is not already running, and HTTP logging is then
        ' enabled, which also makes the request/response link above active.
        If Not Infrastructure.LogProcessor.GetInstance.Logging Then
            Infrastructure.LogProcessor.GetInstance.StartLogger(True)
        End If

        HTTPRequestHelper.HTTPHelper.LogHttpSendReceive = True
    End Sub

    Private Sub lblBroadcastLogOn_Click(sender As Object, e As EventArgs) Handles lblBroadcastLogOn.Click
        큕.Globals.LogBroadcastMarketDepth = True
        SocketConnection.SocketMessagesCollection.LogSocketMessages = True
    End Sub

    Private Sub lblInteractiveLoggingOn_Click(sender As Object, e As EventArgs) Handles lblInteractiveLoggingOn.Click
        큕.Globals.LogInteractiveServices = True
    End Sub

    Private Sub CmpLabel4_Click(sender As Object, e As EventArgs) Handles CmpLabel4.Click
        ' Each counter goes to the log as its own line, giving a snapshot of the four values at
        ' the moment of the click.
        Infrastructure.Logger.WriteLog(fn.SubscribeQueueCountPrefix() + SubscribeList.SubscribeScripMemory.SubscribeScripQueue.Count.ToString)

        Infrastructure.Logger.WriteLog(fn.BroadcastCountPrefix() + 큕.Globals.BroadcastMessageCount.ToString)
        Infrastructure.Logger.WriteLog(fn.InteractiveCountPrefix() + 큕.Globals.InteractiveMessageCount.ToString)

        Infrastructure.Logger.WriteLog(fn.MarketWatchCounterPrefix() + 큕.Globals.MarketWatchHost.mainWindow.objMKtWatchVM.counter.ToString)
    End Sub
End Class
