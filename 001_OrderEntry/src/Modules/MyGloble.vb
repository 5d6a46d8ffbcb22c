Namespace BoltPlusOnIReports
    ''' <summary>
    ''' What the change password screen reads besides its controls: its messages, the rule a new
    ''' password must meet, the log of its failures and the font of its panels.
    ''' </summary>
    Public Module MyGloble

        Public Const ERR_PROCESS_CHANGE_PASSWORD As String = "The login password was not changed. "
        Public Const ERR_PROCESS_CHANGE_TRANS_PASSWORD As String = "The transaction password was not changed. "
        Public Const ERR_VALIDATE_PASSWORD As String = "The new password must be 6 to 20 characters long and hold letters and digits."
        Public Const INF_CHANE_PWD_AFTER As String = "The password has been changed. It must be changed again within "
        Public Const INF_CHANE_PWD_AFTER_CONCLUSION As String = " days."
        ''' <summary>6 to 20 characters, at least one letter and one digit.</summary>
        Public Const REG_EXP_PASSWORD As String = "^(?=.*[A-Za-z])(?=.*[0-9]).{6,20}$"

        Public Sub LogError(ByVal pstrScreen As String, ByVal pstrMessage As String, ByVal pobjError As Exception)
            Infrastructure.Logger.WriteLog(pstrScreen & ": " & pstrMessage & pobjError.Message)
        End Sub

        ''' <summary>Gives the panel's controls the program's font at the given size.</summary>
        Public Sub SetValuesToControl(ByVal pobjContainer As Control, ByVal pdecFontSize As Decimal)
            For Each lobjControl As Control In pobjContainer.Controls
                lobjControl.Font = New Font(lobjControl.Font.FontFamily, CSng(pdecFontSize), lobjControl.Font.Style)
            Next
        End Sub

    End Module
End Namespace
