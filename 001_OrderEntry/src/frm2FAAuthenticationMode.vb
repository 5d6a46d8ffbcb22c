' Offers the one-time-password option for two-factor sign-in and, once it is confirmed, asks the
' server to send a code for lstUSLOGINID. The caller sets lstUSLOGINID before showing the form and
' reads lstAuthMode and lstResponse after it closes. lstAuthMode ends as "OTP" only when the
' request ran without an exception, and lstResponse is emptied when the server reports status 1.
Imports Infrastructure

Public Class frm2FAAuthenticationMode

    Public lstUSLOGINID As String

    Public lstResponse As String = ""
    Public lstAuthMode As String = ""
    ''' <summary>
    ''' Field labels sent with each request, indexed by AUTH_PARAMS; AuthParam holds the matching
    ''' values at the same indexes.
    ''' </summary>
    Private AuthResponse(4) As String
    Private AuthParam(4) As String

    Public Enum AUTH_PARAMS
        VerificationMode = 0
        USLOGINID = 1
    End Enum

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub cmpBtnAuthLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmpBtnAuthLogin.Click
        ' Shrinking to one element and growing back to five keeps index 0 but resets indexes 1 to
        ' 4 to Nothing before the two used slots are filled again.
        ReDim Preserve AuthResponse(0)
        ReDim Preserve AuthParam(0)
        ReDim Preserve AuthResponse(4)
        ReDim Preserve AuthParam(4)
        AuthResponse(AUTH_PARAMS.VerificationMode) = "OTP"
        AuthResponse(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        If CmpRadOTP.Checked = False Then
            lstAuthMode = ""
            ShowMessage(Me, "Select OTP option.", "OTP Verification", Text, MessageBoxIcon.Information)
            CmpRadOTP.Focus()
        Else
            Dim AuthenticationMode As String = ""
            ' Always true here, since the unchecked case is handled above, so the mode sent is
            ' always OTP.
            If CmpRadOTP.Checked = True Then
                lstAuthMode = "OTP"
                AuthenticationMode = "OTP"
            End If
            AuthParam(AUTH_PARAMS.VerificationMode) = AuthenticationMode
            AuthParam(AUTH_PARAMS.USLOGINID) = UCase(lstUSLOGINID)
            Try

                Dim strPostData As String = ""
                lstResponse = GetDataFromServer("https://services.example/Utility/RequestUserAuth", AuthResponse, AuthParam, False, Nothing, False, "")
                Logger.WriteLog("Auth Response : " & lstResponse)
                If lstResponse <> "" Then
                    ' The separator terminates the reply so RecordHelper reads it as one record:
                    ' field 0 is the status and field 1 the message shown to the user.
                    lstResponse &= Constants.General.RECORD_SEPERATOR
                    Dim AuthenticationResponse As New RecordSplitter.RecordHelper(lstResponse)
                    Dim Status As Integer = AuthenticationResponse.getField(0, 0)
                    Dim MessageResponse As String = AuthenticationResponse.getField(0, 1)
                    If Status = 1 Then
                        lstResponse = ""
                    End If
                    ShowMessage(Me, MessageResponse, "Two Factor Authentication", Text, MessageBoxIcon.Information)
                End If
            Catch exp As Exception
                Logger.WriteLog("Exception in Authentication Response : " & exp.Message)
                lstAuthMode = ""
                ShowMessage(Me, "Unable to request the authentication code. Please try again.", "Two Factor Authentication", Text, MessageBoxIcon.Error)
            End Try
            ' Closes after the server call whether it succeeded, reported failure or threw.
            Me.Close()

        End If


    End Sub

    Private Sub frm2FAAuthenticationMode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AuthResponse(AUTH_PARAMS.VerificationMode) = "OTP"
        AuthResponse(AUTH_PARAMS.USLOGINID) = "USLOGINID"

        cmpBtnAuthLogin.Focus()
        Me.AcceptButton = cmpBtnAuthLogin
    End Sub

End Class
