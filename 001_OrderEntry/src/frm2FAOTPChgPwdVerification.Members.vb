''' <summary>
''' Members that the files of frm2FAOTPChgPwdVerification use and no file declares.
''' </summary>
Partial Public Class frm2FAOTPChgPwdVerification

    Friend BOLTConstantName As Object

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend JBOver As Object

    Friend JBOverConstants As Object

    Friend SecurityFlag As Object

End Class
