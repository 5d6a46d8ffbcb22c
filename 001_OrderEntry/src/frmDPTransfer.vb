' Reads a setting on load that picks between an embedded browser and an external launch, then
' builds the report URL from the server address and the user's identity. OpenReport later uses
' that URL and flag, so it depends on Form_Load having run first.
Imports System.Configuration
Imports HTTPRequestHelper
Imports GUI
Imports LoginBackOfficeIdControl

Public Class frmDPTransfer
    Inherits cmpForm

    ''' <summary>
    ''' Filled once during load by SetWebBrowserSource and only read by OpenReport.
    ''' </summary>
    Dim m_NavigateUrl As String
    Dim m_IsReportInExternalBrowser As Boolean

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim appSettingsReader As AppSettingsReader = New AppSettingsReader()

        Try

            ' A missing or invalid setting is only logged, leaving the flag False, so the embedded
            ' browser is used.
            m_IsReportInExternalBrowser = CBool(appSettingsReader.GetValue(Constants.Values.Setting_Key_IsReportInExternalBrowser, GetType(Boolean)))

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Exception in frmDPTransfer.Form_Load. Error:" + ex.Message)
        End Try

        SetWebBrowserSource()
    End Sub

    Public Sub OpenReport()

        If Not m_IsReportInExternalBrowser Then

            Me.Cursor = Cursors.WaitCursor
            ' Navigate returns before the page finishes loading, so the wait cursor covers only
            ' the call.
            ctlWebBrowser.Navigate(m_NavigateUrl)
            Me.Cursor = Cursors.Default

        Else

            Process.Start(m_NavigateUrl)
            ' The form is closed because the external browser shows the report instead.
            Me.Close()

        End If

    End Sub


    Private Sub SetWebBrowserSource()

        ' Only the scheme depends on g_IsOther; the server and path are shared.
        If Global.MiteVia.SystemInformation.g_IsOther Then
            m_NavigateUrl = Constants.Values.LinkHttps + HTTPRequestHelper.HTTPHelper.ServerCurrent + Constants.Values.LinkCustom
        Else
            m_NavigateUrl = Constants.Values.LinkHttp + HTTPRequestHelper.HTTPHelper.ServerCurrent + Constants.Values.LinkCustom
        End If

        m_NavigateUrl += GUI.Constants.WEB_DP_TRANSFER

        m_NavigateUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM1

        m_NavigateUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM2

        ' Index clients send BackOffice.IVRS_LoginId instead of the user's back-office id, and
        ' IA_USER instead of the user type.
        If Not Global.MiteVia.SystemInformation.IsIndexClient Then
            m_NavigateUrl += Global.MiteVia.SystemInformation.UserSettings.UserBackOfficeId
        Else
            m_NavigateUrl += BackOffice.IVRS_LoginId
        End If

        m_NavigateUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM3

        m_NavigateUrl += Global.MiteVia.SystemInformation.UserSettings.LoginKeyValue

        m_NavigateUrl += GUI.Constants.WEB_DP_TRANSFER_PARAM4

        If Not Global.MiteVia.SystemInformation.IsIndexClient Then
            m_NavigateUrl &= Global.MiteVia.SystemInformation.UserSettings.UserType
        Else
            m_NavigateUrl += GUI.Constants.IA_USER
        End If

    End Sub

End Class
