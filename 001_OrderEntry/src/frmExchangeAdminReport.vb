' Builds a report address when the form loads and later shows it. The address is the current
' server plus optional configured query text, each followed by a login value. OpenReport shows
' that address in the embedded browser, or opens it outside the application and closes the form.
' It uses whatever Load built, so it must run after Load.
Imports Constants
Imports Infrastructure
Imports HTTPRequestHelper

Public Class frmExchangeAdminReport
    Inherits GUI.cmpForm

    Dim tempRptUrl As String
    Private browsetoIE As Boolean
    Private configSettings As New System.Configuration.AppSettingsReader
    Private emailAddress As Object = Nothing

    Private Sub frmExchangeAdminReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' If the setting is missing or not a boolean, the error is only logged and browsetoIE
        ' stays False, so the embedded browser is used.
        Try

            'READS FROM CONFIG FILE
            browsetoIE = CType(configSettings.GetValue("browsetoIE", GetType(System.Boolean)), Boolean)

        Catch ex As Exception

            Logger.WriteLog("frmreportclient: getting browsetoIE from config file. " & ex.Message)

        End Try
        ReportUrl()
    End Sub

    Public Sub OpenReport()
        If browsetoIE = False Then
            Me.Cursor = Cursors.WaitCursor

            ctlWebBrowser1.Navigate(tempRptUrl)
            Me.Cursor = Cursors.Default

        Else
            ' The address is handed to the system's default handler, and the form then closes
            ' because it has nothing to show.
            System.Diagnostics.Process.Start(tempRptUrl)
            Me.Close()
        End If

    End Sub

    Private Sub ReportUrl()

        Try

            Dim queryString As String = ""
            Dim userLoginIdString As String = ""

            'READS FROM CONFIG FILE
            queryString = configSettings.GetValue("querystring", GetType(System.String))
            userLoginIdString = configSettings.GetValue("userloginid", GetType(System.String))

            If False Then
                tempRptUrl = "https://" & HTTPHelper.ServerCurrent
            Else
                tempRptUrl = "https://" & HTTPHelper.ServerCurrent
            End If

            If queryString.Trim <> "" Then
                tempRptUrl &= queryString
                tempRptUrl &= gobjUtilityLoginDetails.LoginKeyValue
            End If

            If userLoginIdString.Trim <> "" Then
                tempRptUrl &= userLoginIdString
                tempRptUrl &= gobjUtilityLoginDetails.UserLoginId
            End If

        Catch ex As Exception
            Logger.WriteLog("frmExchangeAdminReport: building report address from config file. " & ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub frmExchangeAdminReport_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
