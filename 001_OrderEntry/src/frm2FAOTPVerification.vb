' Checks the one-time password the user typed against the server and returns a login key through
' lstUSLOGINKEY. The caller sets lstUSLOGINID before showing the form and reads lstUSLOGINKEY
' after it closes. Verify sends the code with the upper-cased user id, and Resend asks the server
' for a new code, after which a 30-second timer keeps Resend disabled. Resends are counted in
' Utilities.OTPResendCount rather than on the form, and once the limit is passed the key is
' cleared and the form closes. After each edit, the text box drops dots, dashes and any
' non-numeric pieces.
Imports Infrastructure

Public Class frm2FAOTPVerification

    Private AuthParam(4) As String
    Private AuthResponse(4) As String
    Private ReqOTPParam(4) As String
    Private ReqOTPResp(4) As String
    Public lstUSLOGINID As String
    Public lstUSLOGINKEY As String
    Private TimerOTPResend As Timer
    Public Enum AUTH_PARAMS
        VerificationMode = 0
        USLOGINID = 1
    End Enum
    Public Enum OTP_PARAMS
        OTP = 0
        USLOGINID = 1
    End Enum
    Public Enum OTP_RESPONSE
        Status = 0
        MSG = 1
    End Enum
    Private Sub cmpBtnOTPVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmpBtnOTPVerify.Click
        ' As in the mode form, shrinking to one element and regrowing to five clears indexes 1 to
        ' 4 before the labels and values are set again.
        ReDim Preserve AuthResponse(0)
        ReDim Preserve AuthParam(0)
        ReDim Preserve AuthResponse(4)
        ReDim Preserve AuthParam(4)
        AuthResponse(AUTH_PARAMS.VerificationMode) = "OTP"
        AuthResponse(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        If CmpOTPText.Text = "" Then
            ShowMessage(Me, "Please enter an OTP number", "OTP Authentication", Text, MessageBoxIcon.Information)
            CmpOTPText.Focus()
        Else

            AuthParam(OTP_PARAMS.OTP) = CmpOTPText.Text
            AuthParam(OTP_PARAMS.USLOGINID) = UCase(lstUSLOGINID)

            Try
                Dim resp As String = GetDataFromServer("https://services.example/Utility/VerifyUserAuth", AuthResponse, AuthParam, False, Nothing, False, "")
                resp &= Constants.General.RECORD_SEPERATOR
                Dim OTPResp As New RecordSplitter.RecordHelper(resp)

                Dim status As Integer = OTPResp.getField(0, 0)

                Dim msg As String = OTPResp.getField(0, 1)
                Logger.WriteLog("OTPVerification : " & If(status = 0, "Verified", msg))
                ' Status 0 means verified, and the message field then carries the key; status 1
                ' keeps the form open with the text selected for another try, and any other status
                ' closes the form with an empty key.
                If status = 0 Then
                    lstUSLOGINKEY = msg
                Else
                    lstUSLOGINKEY = ""
                End If
                If status = 1 Then
                    ShowMessage(Me, msg, "OTP Authentication", Text, MessageBoxIcon.Information)
                    CmpOTPText.Focus()
                    CmpOTPText.SelectAll()
                    Return
                End If
            Catch exp As Exception
                Logger.WriteLog("Exception in OTP Verify : " & exp.Message)
            End Try
            Me.Close()
        End If
    End Sub

    Private Sub cmpBtnOTPResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmpBtnOTPResend.Click
        ReDim Preserve ReqOTPParam(0)
        ReDim Preserve ReqOTPResp(0)
        ReDim Preserve ReqOTPParam(4)
        ReDim Preserve ReqOTPResp(4)

        ReqOTPResp(OTP_PARAMS.OTP) = "OTP"
        ReqOTPResp(OTP_PARAMS.USLOGINID) = "USLOGINID"

        ' The counter is checked before it is raised, so counts 0 to 4 each allow a request: five
        ' resends in total, and the sixth press takes the Else branch.
        If Utilities.OTPResendCount <= 4 Then
            Utilities.OTPResendCount += 1
            Dim resp As String = ""
            Dim count As String
            ' Indexes 0 and 1 carry the mode and the user id, matching the labels placed at the
            ' same indexes of ReqOTPResp.
            ReqOTPParam(OTP_RESPONSE.Status) = "OTP"
            ReqOTPParam(OTP_RESPONSE.MSG) = UCase(lstUSLOGINID)
            resp = GetDataFromServer("https://services.example/Utility/RequestUserAuth", ReqOTPResp, ReqOTPParam, False, Nothing, False, "")
            Logger.WriteLog("ResponseOTP : " & resp)
            If resp <> "" Then
                resp &= Constants.General.RECORD_SEPERATOR
                count = Utilities.OTPResendCount
                Dim ResOTPResend As New RecordSplitter.RecordHelper(resp)
                Dim status As Integer = ResOTPResend.getField(0, 0)
                Dim msg As String = ResOTPResend.getField(0, 1)
                If status = 0 Then
                    ShowMessage(Me, msg, "OTP Verification", Text, MessageBoxIcon.Information)
                    CmpOTPText.Focus()
                    CmpOTPText.SelectAll()
                    Logger.WriteLog("OTP Resend Success : " & count)
                Else
                    Logger.WriteLog("OTP Resend Failed : " & count)


                    ' A non-zero status clears any key obtained earlier.
                    lstUSLOGINKEY = ""
                End If
            End If


            ' Only one timer exists at a time; Resend stays disabled for 30000 ms, that is 30
            ' seconds, until the tick re-enables it.
            If TimerOTPResend Is Nothing Then
                cmpBtnOTPResend.Enabled = False
                TimerOTPResend = New Timer
                TimerOTPResend.Interval = 30000
                TimerOTPResend.Start()
                AddHandler TimerOTPResend.Tick, AddressOf TimerOTPResend_Tick
            End If
        Else
            lstUSLOGINKEY = ""
            cmpBtnOTPResend.Enabled = False
            ShowMessage(Me, "Your account will be disabled for the next 48 Hours. Please contact Customer Care.", "OTP Authentication", Text, MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub

    Private Sub TimerOTPResend_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        cmpBtnOTPResend.Enabled = True
        ' The timer is stopped, disposed and cleared on its first tick, so the wait fires once and
        ' the next resend creates a fresh timer.
        TimerOTPResend.Stop()
        TimerOTPResend.Dispose()
        TimerOTPResend = Nothing
    End Sub

    Private Sub frm2FAOTPVerification_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AuthResponse(AUTH_PARAMS.VerificationMode) = "OTP"
        AuthResponse(AUTH_PARAMS.USLOGINID) = "USLOGINID"
        ReqOTPResp(OTP_PARAMS.OTP) = "OTP"
        ReqOTPResp(OTP_PARAMS.USLOGINID) = "USLOGINID"
        ' Pressing Enter in the form runs Verify.
        Me.AcceptButton = cmpBtnOTPVerify
        AddHandler CmpOTPText.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty
    End Sub

    Private Sub CmpOTPText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmpOTPText.TextChanged

        Dim Splitter() As Char = New Char() {"."c, "-"c}
        Dim Result() As String
        Dim sb As New Text.StringBuilder()

        sb.Append("")
        Dim txtbox As TextBox = CType(sender, TextBox)
        ' Dots and dashes split the text, and only pieces that IsNumeric accepts are joined back,
        ' so "12.34-5" becomes "12345" and "12a-3" becomes "3".
        Result = txtbox.Text.Split(Splitter)

        For i As Integer = 0 To Result.Length - 1
            If IsNumeric(Result(i)) Then
                sb.Append(Result(i))
            End If
        Next

        txtbox.Text = sb.ToString()

    End Sub
End Class
