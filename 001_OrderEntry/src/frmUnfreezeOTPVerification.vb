' Form that checks a one-time password for unfreezing a user and can ask the server to send a new
' one. lstUSLOGINID, lstMobileNumber and lstEmailId are public fields read by both buttons, so
' they need values before either is clicked. Verify posts the entered code with the uppercased
' login id and, on status 0, leaves the server message in lstResponse, which stays readable after
' the form closes. Resend posts the login, mobile and email, encrypted when UtilFXs.formSubmitType
' is 1, and after a success a timer keeps it disabled for 30 seconds.
Imports Constants
Imports GUI
Imports Infrastructure

Public Class frmUnfreezeOTPVerification
    Enum AUTH_PARAMS
        VerificationMode
        USLOGINID
    End Enum

    Enum OTP_PARAMS
        OTP
        USLOGINID
    End Enum

    Enum OTP_RESPONSE
        Status
        MSG
    End Enum

    ''' <summary>
    ''' Header-name and value arrays handed to GetDataFromServer, with slots indexed by the enums
    ''' above.
    ''' </summary>
    Dim sUSGetVerify(4) As String
    Dim sUSGetParams(4) As String
    Dim sUSUpdateSqParams(4) As String
    Dim sUSUpdateSqVal(4) As String

    Public lstUSLOGINID As String
    Public lstEmailId As String
    Public lstMobileNumber As String
    Public lstResponse As String

    Public Function SetLastTime(Optional ByVal str As String = "", Optional ByVal str1 As String = "") As Boolean
    End Function

    Private Sub cmpBtnOTPVerify_Click(sender As Object, e As EventArgs) Handles cmpBtnOTPVerify.Click
        Dim sResp As String
        ' ReDim Preserve trims the five-slot arrays to indices 0 to 3 and keeps what slots 0 and 1
        ' already hold, so slots 2 and 3 stay Nothing.
        ReDim Preserve sUSUpdateSqParams(3)
        ReDim Preserve sUSUpdateSqVal(3)

        sUSUpdateSqParams(OTP_PARAMS.OTP) = UserConstants.MODULE_HEADER_OTP
        sUSUpdateSqParams(OTP_PARAMS.USLOGINID) = UserConstants.HEADER_LGN

        ' An empty code stops here with a prompt, before any server call is made.
        If CmpOTPText.Text = StringConstants.EMPTY_STRING Then
            ShowMessage(Me, ResMsgConst.RES_OTP_NOTENTERED, StringConstants.RESPONSE_ALERT, Me.Text, MessageBoxIcon.Information)
            CmpOTPText.Focus()
            Exit Sub
        End If

        sUSUpdateSqVal(OTP_PARAMS.OTP) = CmpOTPText.Text
        sUSUpdateSqVal(OTP_PARAMS.USLOGINID) = UCase(lstUSLOGINID)

        Try
            sResp = GetDataFromServer(UserConstants.URL_VALIDATE_UNFREEZE_USER_OTP, sUSUpdateSqParams, sUSUpdateSqVal, False, Nothing, False, StringConstants.EMPTY_STRING)
            sResp &= FixedParts.vbCarriageReturnLineFeed
            Dim fields As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(sResp)
            ' CInt throws when the first field is not a number, and the Catch below then handles
            ' it like any other failure.
            Dim iStatus As Integer = CInt(fields.getField(0, 0))
            Dim sMessage As String = fields.getField(0, 1)
            Logger.WriteLog(FixedParts.except & sMessage)
            If iStatus = 0 Then
                ' lstResponse gets the message only on status 0 and is cleared on other statuses;
                ' after an exception it is cleared as well.
                lstResponse = sMessage
            Else
                lstResponse = StringConstants.EMPTY_STRING
            End If
            If iStatus = 0 Then
                ShowMessage(Me, sMessage, StringConstants.APPLICATION_TITLE, Me.Text, MessageBoxIcon.Information)
            End If
            ' Status 1 is the only case that keeps the form open, with the code selected for
            ' retyping. Status 0, any other status and an exception all reach Me.Close(), and any
            ' status other than 0 or 1 closes without a message and with lstResponse empty.
            If iStatus = 1 Then
                ShowMessage(Me, sMessage, StringConstants.APPLICATION_TITLE, Me.Text, MessageBoxIcon.Information)
                CmpOTPText.Focus()
                CmpOTPText.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            Logger.WriteLog(FixedParts.params & ex.Message)
            lstResponse = StringConstants.EMPTY_STRING
            ShowMessage(Me, ex.Message, StringConstants.APPLICATION_TITLE, Me.Text, MessageBoxIcon.Warning)
        End Try

        Me.Close()
    End Sub

    Private Sub cmpBtnOTPResend_Click(sender As Object, e As EventArgs) Handles cmpBtnOTPResend.Click
        Dim sResp As String
        Dim fields As RecordSplitter.RecordHelper

        Dim sOTPResendParams(6) As String
        Dim sOTPResendInputs(6) As String

        ' The OTP_RESPONSE values serve only as slot indices 0 and 1, and slots 5 and 6 of both
        ' seven-slot arrays are never filled.
        sOTPResendParams(OTP_RESPONSE.Status) = UserConstants.HEADER_MOD
        sOTPResendParams(OTP_RESPONSE.MSG) = UserConstants.HEADER_LGN
        sOTPResendParams(2) = UserConstants.HEADER_MOBILE_NO
        sOTPResendParams(3) = UserConstants.HEADER_EMAIL_ID
        sOTPResendParams(4) = UserConstants.HEADER_IS_UNREGISTERED
        sOTPResendInputs(4) = CStr(UtilFXs.formSubmitType)

        sOTPResendInputs(0) = FixedParts.USERID

        If UtilFXs.formSubmitType = 1 Then
            Dim iParamCount As Integer = 0
            Dim userInputs(2) As String
            Dim encryptedInputs(2) As String

            userInputs(0) = Trim(lstUSLOGINID)
            userInputs(1) = Trim(lstMobileNumber)
            userInputs(2) = Trim(lstEmailId)

            ' iParamCount also advances for empty values, so login, mobile and email keep
            ' positions 0, 1 and 2 in encryptedInputs. An empty value is sent empty rather than
            ' encrypted.
            For Each USParam As String In userInputs

                If USParam.Length > 0 Then
                    Dim encryptedString As String = EncryptDecrypt.InternalEncrypt(USParam)
                    encryptedInputs(iParamCount) = encryptedString
                    iParamCount = iParamCount + 1
                Else
                    encryptedInputs(iParamCount) = StringConstants.EMPTY_STRING
                    iParamCount = iParamCount + 1
                End If
            Next
            sOTPResendInputs(1) = encryptedInputs(0)
            sOTPResendInputs(2) = encryptedInputs(1)
            sOTPResendInputs(3) = encryptedInputs(2)


        Else
            ' Only the login id is trimmed in this branch, while mobile and email are sent as
            ' stored.
            sOTPResendInputs(1) = Trim(lstUSLOGINID)
            sOTPResendInputs(2) = lstMobileNumber
            sOTPResendInputs(3) = lstEmailId

        End If

        sResp = GetDataFromServer(UserConstants.URL_UNFREEZE_USER_REQUEST, sOTPResendParams, sOTPResendInputs, False, Nothing, False, StringConstants.EMPTY_STRING)

        ' An empty response shows nothing and leaves the button as it was.
        If Not sResp = StringConstants.EMPTY_STRING Then
            fields = New RecordSplitter.RecordHelper(sResp)

            ' Success means field 0 of the first record equals StringConstants.ONE. Otherwise
            ' field 1 is shown as a warning.
            If fields.getField(0, 0) = StringConstants.ONE Then
                ShowMessage(Me, UserConstants.RES_OTP_RESEND_SUCCESS, UserConstants.RESPONSE_ALERT, Me.Text, MessageBoxIcon.Information)


                'disable button for some time
                If _otpResendTimer Is Nothing Then

                    cmpBtnOTPResend.Enabled = False
                    _otpResendTimer = New Timer
                    ' 30000 ms is 30 seconds, after which ctrlSignOut_Tick enables the button
                    ' again.
                    _otpResendTimer.Interval = 30000
                    _otpResendTimer.Start()
                    AddHandler _otpResendTimer.Tick, AddressOf ctrlSignOut_Tick

                Else
                    ' An existing timer is only restarted, with its Tick handler already attached.
                    _otpResendTimer.Start()
                End If
            Else
                ShowMessage(Me, fields.getField(0, 1), UserConstants.RESPONSE_ALERT, Me.Text, MessageBoxIcon.Warning)
            End If
        End If

    End Sub
    Private _otpResendTimer As Timer
    ''' <summary>
    ''' Handles one timer cycle: it enables Resend, then stops, disposes and clears the timer, so
    ''' the next successful resend builds a fresh one.
    ''' </summary>
    Private Sub ctrlSignOut_Tick(sender As Object, e As EventArgs)
        cmpBtnOTPResend.Enabled = True
        _otpResendTimer.Stop()
        _otpResendTimer.Dispose()
        _otpResendTimer = Nothing
    End Sub
    Private Sub frmOTPVerification_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' These header names are also set by Verify itself after its resize.
        sUSUpdateSqParams(OTP_PARAMS.OTP) = UserConstants.MODULE_HEADER_OTP
        sUSUpdateSqParams(OTP_PARAMS.USLOGINID) = UserConstants.HEADER_LGN

        sUSGetVerify(AUTH_PARAMS.VerificationMode) = UserConstants.HEADER_VERIFICATION_MODE
        sUSGetVerify(AUTH_PARAMS.USLOGINID) = UserConstants.HEADER_LGN

        ' Pressing Enter in the form runs the Verify handler.
        Me.AcceptButton = cmpBtnOTPVerify
        AddHandler CmpOTPText.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress_ForQty

    End Sub

    Private Sub CmpOTPText_TextChanged(sender As Object, e As EventArgs) Handles CmpOTPText.TextChanged
        Dim strArray() As String
        Dim sDecimal As Char() = {"."c, "-"c}
        Dim str As New System.Text.StringBuilder
        str.Append(StringConstants.EMPTY_STRING)
        Dim tmr As TextBox = CType(sender, TextBox)
        ' The text is split on '.' and '-', and only pieces that IsNumeric accepts are joined back
        ' together. For example, '12.34' becomes '1234' and '1-5' becomes '15', while a piece such
        ' as '12a' is dropped whole.
        strArray = tmr.Text.Split(sDecimal)
        For i As Integer = 0 To strArray.Length - 1
            If (IsNumeric(strArray(i))) Then
                str.Append(strArray(i))
            End If
        Next
        tmr.Text = str.ToString()
    End Sub
End Class
