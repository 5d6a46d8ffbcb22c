''' <summary>
''' Members that the files of frmModifyAuction use and no file declares.
''' </summary>
Partial Class frmModifyAuction

    Friend AllowOrderbookingForProAndClient As Boolean

    Friend Sub ApplyFontSizeMyForm(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Const ButtonBackColorBlue As String = "ButtonBackColorBlue"

    Friend Const ButtonBackColorGreen As String = "ButtonBackColorGreen"

    Friend Const ButtonBackColorRed As String = "ButtonBackColorRed"

    Friend Const CLIENT_ORDER As String = "CLIENT_ORDER"

    Friend ExchangeBean As Object

    Friend Const INSERT_SUCCESS As String = "INSERT_SUCCESS"

    Friend Const INVALID_PRICE As String = "INVALID_PRICE"

    Friend IsAuctionTakeProClientOn As Boolean

    Friend Const LoginLiveSetting_IsProClient As String = "LoginLiveSetting_IsProClient"

    Friend Const LoginLiveSetting_ShowChkProClientCheckBox As String = "LoginLiveSetting_ShowChkProClientCheckBox"

    Friend Const LoginUserId As String = "LoginUserId"

    Friend Const LoginUserName As String = "LoginUserName"

    Friend Const NO_SUBUSER As String = "NO_SUBUSER"

    Friend Const PRO_ORDER As String = "PRO_ORDER"

    Friend Const SUBUSER_PRO_CLIENT_CHECK As String = "SUBUSER_PRO_CLIENT_CHECK"

End Class
