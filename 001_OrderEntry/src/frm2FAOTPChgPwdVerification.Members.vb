''' <summary>
''' Members that the files of frm2FAOTPChgPwdVerification use and no file declares.
''' </summary>
Partial Public Class frm2FAOTPChgPwdVerification

    ''' <summary>The screen's texts and settings' names (placeholders made from each name).</summary>
    Friend NotInheritable Class BOLTConstantName
        ''' <summary>
        ''' Each function here returns a fixed string on every call. All but FontName and
        ''' DefaultSecurityFlagValue return the text of their own name, so a lookup keyed by one of
        ''' them uses that exact text.
        ''' </summary>
        Friend NotInheritable Class fn
            Public Shared Function FontName() As String
                Return GUI.Constants.MY_FONT
            End Function
            ''' <summary>
            ''' "appSettings" is the standard name of the key/value section in a .NET configuration
            ''' file.
            ''' </summary>
            Public Shared Function AppSettingsSectionName() As String
                Return "appSettings"
            End Function
            Public Shared Function ConfigKeyMissingText() As String
                Return "ConfigKeyMissingText"
            End Function
            ''' <summary>
            ''' This is returned as the string "1", so comparisons against it are text comparisons,
            ''' not numeric ones.
            ''' </summary>
            Public Shared Function DefaultSecurityFlagValue() As String
                Return "1"
            End Function
            Public Shared Function FormName() As String
                Return "FormName"
            End Function
            Public Shared Function FormText() As String
                Return "FormText"
            End Function
            Public Shared Function LabelName() As String
                Return "LabelName"
            End Function
            Public Shared Function LabelText() As String
                Return "LabelText"
            End Function
            Public Shared Function OTPTextName() As String
                Return "OTPTextName"
            End Function
            Public Shared Function ResendButtonName() As String
                Return "ResendButtonName"
            End Function
            Public Shared Function ResendButtonText() As String
                Return "ResendButtonText"
            End Function
            Public Shared Function VerifyButtonName() As String
                Return "VerifyButtonName"
            End Function
            Public Shared Function VerifyButtonText() As String
                Return "VerifyButtonText"
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Like the placeholders above, this holds the text of its own name, so a test against it
    ''' matches only that text.
    ''' </summary>
    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    ''' <summary>
    ''' These three are Shared, so every instance of the screen sees one value. Each stays Nothing
    ''' until some code assigns it.
    ''' </summary>
    Friend Shared JBOver As Object

    Friend Shared JBOverConstants As Object

    Friend Shared SecurityFlag As Object

End Class
