''' <summary>
''' Members that the files of frmUnfreezeOTPVerification use and no file declares.
''' </summary>
Partial Public Class frmUnfreezeOTPVerification

    Friend Shared FixedParts As Object

    Friend Shared UtilFXs As Object

    Friend NotInheritable Class ResMsgConst
        Public Const RES_OTP_NOTENTERED As String = "RES_OTP_NOTENTERED"
    End Class

End Class
