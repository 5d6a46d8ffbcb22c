''' <summary>
''' Members that the files of frm2FAOTPChgPwdVerification use and no file declares.
''' </summary>
Partial Public Class frm2FAOTPChgPwdVerification

    Friend Shared BOLTConstantName As Object

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend Shared JBOver As Object

    Friend Shared JBOverConstants As Object

    Friend Shared SecurityFlag As Object

End Class
