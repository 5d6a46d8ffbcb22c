' Builds a web address from the deployment protocol, current server, a path, an optional stocks
' page and the login key, then shows it in the embedded browser or the system's default browser,
' as an application setting chooses. Load sets both the address and that choice, which OpenReport
' then uses; Escape closes the form.
Imports System.Configuration

Public Class frmELRANIXStocks
    Inherits GUI.cmpForm

    Private strURL As String
    Private bolExternalBroswer As Boolean
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub frmELRANIXStocks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objRM As New System.Configuration.AppSettingsReader()
        Try
            If gblnDeployAtClient Then
                Me.strURL = APP_URL_PROTOCOLE + HTTPRequestHelper.HTTPHelper.ServerCurrent + WEB_SERVER_URL_PATH
            Else
                Me.strURL = APP_URL_PROTOCOLE_TEST + HTTPRequestHelper.HTTPHelper.ServerCurrent + WEB_SERVER_URL_PATH
            End If
            ' If reading this setting fails, the exception is only logged and the flag stays
            ' False, so the embedded browser is used.
            Me.bolExternalBroswer = CType(objRM.GetValue(GlobalMembers.reportServerName, GetType(System.Boolean)), Boolean)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(GlobalMembers.strExceptionInReport & ex.Message)
        End Try

        ' Runs even after a logged failure, so the page and login key are still appended.
        OpenReportParameterSetting()

    End Sub
    Private Sub OpenReportParameterSetting()
        If GUI.Constants.WEB_ELRANIX_STOCKS.Trim.Length > 0 Then
            Me.strURL += GUI.Constants.WEB_ELRANIX_STOCKS
        End If
        Me.strURL += gWebLogin.LoginKeyValue
    End Sub
    Private Sub frmQuoteRequestsForRMS_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
    Public Sub OpenReport()
        If Me.bolExternalBroswer = False Then
            Me.Cursor = Cursors.WaitCursor
            Me.ctlWebBrowser.Navigate(Me.strURL)
            Me.Cursor = Cursors.Default
        Else
            ' Hands the address to the shell's default handler, then closes this form since it has
            ' nothing to display.
            System.Diagnostics.Process.Start(Me.strURL)
            Me.Close()
        End If
    End Sub
End Class
