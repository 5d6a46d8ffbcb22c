' Builds a single sign-on web link from configured constants and opens it either in the form's
' embedded browser or in an external browser. Load reads the browser choice from app settings and
' assembles the link into a shared field, and OpenReport uses both, so OpenReport must run after
' Load. Login ids are hex-encoded before they are appended.
Imports Infrastructure
Imports System.Configuration
Imports CommonDialog

Public Class frmSingleSignOn
    Dim SingleSignOnLinkWithParameters As String
    ''' <summary>
    ''' Stays False when the config key is missing or unreadable, so the report then opens in the
    ''' embedded browser.
    ''' </summary>
    Dim flapReportinNewBrowser As Boolean

#Region "Form Load"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.IS_OpenInTab = False

    End Sub

    Private Sub frmSingleSignOn_Keydown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmSingleSignOn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ar As New AppSettingsReader
        Try
            ' A read failure is only logged, and loading goes on to build the link.
            flapReportinNewBrowser = CBool(ar.GetValue("OpenReportsinNewBrowser", GetType(Boolean)))
        Catch ex As Exception
            Logger.WriteLog("Error Reading Config Key: " + ex.Message)
        End Try
        CashProcessing()
    End Sub

#End Region

#Region "CallProcedures"
    Public Sub OpenReport()
        ' The embedded path keeps the form open, while the external path launches the link through
        ' the shell and closes the form.
        If flapReportinNewBrowser = False Then
            Me.Cursor = Cursors.WaitCursor
            ctlWebBrowser.Navigate(SingleSignOnLinkWithParameters)
            Me.Cursor = Cursors.Default
        Else
            Process.Start(Me.SingleSignOnLinkWithParameters)
            Me.Close()
        End If
    End Sub
#End Region

#Region "Cash Reports"
    Private Sub CashProcessing()
        ' When no link is configured, an error message is shown and the link field is left unset.
        If GUI.Constants.WEB_SINGLE_SIGN_ON_LINK.Trim.Length > 0 Then

            SingleSignOnLinkWithParameters = GUI.Constants.WEB_SINGLE_SIGN_ON_LINK
            ' Each optional segment is appended only when its configured prefix is non-blank, and
            ' the client code and year prefixes are followed by "|SG:" and a value.
            If GUI.Constants.WEB_SINGLE_SIGN_ON_CLIENTCODE.Trim <> "" Then
                SingleSignOnLinkWithParameters += GUI.Constants.WEB_SINGLE_SIGN_ON_CLIENTCODE
                ' The back-office IVRS login id takes precedence over the utility login id when
                ' IVRS is configured.
                If LoginBackOfficeIdControl.BackOffice.IVRS_Configured Then
                    SingleSignOnLinkWithParameters += "|SG:" + iFuncEncodeDecode(LoginBackOfficeIdControl.BackOffice.IVRS_LoginId)
                Else
                    SingleSignOnLinkWithParameters += "|SG:" + iFuncEncodeDecode(gobjUtilityLoginDetails.UserLoginId)
                End If

            End If
            If GUI.Constants.WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR.Trim <> "" Then
                SingleSignOnLinkWithParameters += GUI.Constants.WEB_SINGLE_SIGN_ON_FINANCIAL_YEAR
                SingleSignOnLinkWithParameters += "|SG:" + Get_FY()
            End If
            If GUI.Constants.WEB_SINGLE_SIGN_ON_PARAM.Trim <> "" Then
                SingleSignOnLinkWithParameters += GUI.Constants.WEB_SINGLE_SIGN_ON_PARAM

            End If
        Else
            MyMessage.Show("Please Contact your Service Provider to add Single Sign On Link in Config File", gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End If

    End Sub

    Private Function iFuncEncodeDecode(ByVal strValue As String) As String
        'pass the string to be encoded
        Dim intConvert As Integer
        Dim strResult As String = ""
        Dim intCount As Integer
        Dim intCouterAscii As Integer
        intCouterAscii = 111
        ' Each character code is XORed with 111 and written as two hex digits. For example, "A"
        ' (65) XOR 111 gives 46, which is written as "2E", and an empty input returns an empty
        ' string.
        For intCount = 1 To Len(strValue)
            intConvert = Asc(Mid(strValue, intCount, 1))
            intConvert = intConvert Xor intCouterAscii
            strResult &= Strings.Right("0" & Hex(intConvert), 2)
        Next
        Return strResult
    End Function
    Private Function Get_FY() As String
        ' Month 1 to 3 of year Y yields "(Y-1)/Y", and any later month yields "Y/(Y+1)".
        If Now.Month < 4 Then
            Return CStr(Now.Year - 1) + "/" + CStr(Now.Year)
        Else
            Return CStr(Now.Year) + "/" + CStr(Now.Year + 1)
        End If
    End Function

#End Region

End Class
