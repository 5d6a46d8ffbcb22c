''' <summary>
''' The texts of the login window's unfreeze and registration pages: blanks, the checks of mobile
''' numbers, the names of the unfreeze request's fields, its messages and the places of the
''' downloaded login picture.
''' </summary>
Friend NotInheritable Class TempValue

    Public Const Null As String = ""

    Public Shared Function Zero() As String
        Return "0"
    End Function
    Public Shared Function Asterisk() As String
        Return "*"
    End Function

    ''' <summary>Ten digits, the first one from 6 to 9.</summary>
    Public Shared Function MobileValidation() As String
        Return "^[6-9][0-9]{9}$"
    End Function
    ''' <summary>Any character that is not a digit.</summary>
    Public Shared Function MobileKeyPattern() As String
        Return "[^0-9\b]"
    End Function

    ' The names of the unfreeze request's fields and the customer code it carries.
    Public Shared Function JMCP() As String
        Return "JMCP"
    End Function
    Public Shared Function USLOGINID() As String
        Return "USLOGINID"
    End Function
    Public Shared Function MOBILE() As String
        Return "MOBILE"
    End Function
    Public Shared Function EMAIL() As String
        Return "EMAIL"
    End Function
    Public Shared Function securityFlag() As String
        Return "securityFlag"
    End Function
    Public Shared Function custCode() As String
        Return GUI.Constants.MY_TITLE
    End Function

    ' Messages.
    Public Shared Function EmpUSLOGINID() As String
        Return "Enter the login id."
    End Function
    Public Shared Function EmpMobileNo() As String
        Return "Enter the mobile number."
    End Function
    Public Shared Function InvalidMobileNo() As String
        Return "The mobile number is not valid."
    End Function
    Public Shared Function EmpEmailId() As String
        Return "Enter the e-mail id."
    End Function
    Public Shared Function InvalidEmailId() As String
        Return "The e-mail id is not valid."
    End Function
    Public Shared Function FNEWPASSWORD() As String
        Return "New Password"
    End Function
    Public Shared Function frmLogin() As String
        Return "frmLogin: "
    End Function

    ' The downloaded login picture: its source below the program's folder, and the copy made for the
    ' screen's size.
    Public Shared Function constructCount() As String
        Return "\Images\"
    End Function
    Public Shared Function constructDownloads() As String
        Return "\Downloads\"
    End Function
    Public Shared Function constructX() As String
        Return IO.Path.Combine(Application.StartupPath, "Downloads") & "\"
    End Function
    Public Shared Function constructi_() As String
        Return "_"
    End Function
    Public Shared Function constructPNG() As String
        Return ".png"
    End Function

End Class
