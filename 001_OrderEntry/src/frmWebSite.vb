Imports System.Configuration
Imports Infrastructure

Public Class frmWebSite

    'Global Declarations
    Dim mstrReportSite As String

    Dim mblnLaunchBrowser As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    '////////////////////////////////////////////////////////////
    Private Sub frmWebSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oConfigReader As AppSettingsReader = New AppSettingsReader

        Try
            ' If the setting is missing or not a Boolean, the error is logged and the flag stays
            ' False, so the page opens inside the form.
            mblnLaunchBrowser = CType(oConfigReader.GetValue("LaunchBrowser", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Logger.WriteLog("frmWebSite: " & ex.Message)
        End Try

        ' OpenReport relies on mstrReportSite, which is only set here, so it must be called after
        ' the form has loaded.
        SetUrl()
    End Sub

    '////////////////////////////////////////////////////////////
    Public Sub OpenReport()

        If mblnLaunchBrowser = False Then ''Will open url in the form
            Me.Cursor = Cursors.WaitCursor
            Me.ctlWebBrowser.Navigate(mstrReportSite)
            Me.Cursor = Cursors.Default
        Else    ''Will open url in the default browser
            System.Diagnostics.Process.Start(mstrReportSite)
            ' The form is closed because an external browser shows the page.
            Me.Close()
        End If

    End Sub

    '////////////////////////////////////////////////////////////////////////
    Private Sub SetUrl()

        'Set value of report url
        mstrReportSite = GUI.Constants.WEB_SITE

    End Sub


End Class 'frmWebSite
