''' <summary>
''' Members that the files of frmAddEditUserBankDetails use and no file declares.
''' </summary>
Partial Public Class frmAddEditUserBankDetails

    ''' <summary>The screen is built from its designer's layout when it is made.</summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>The initial value of the screen's id and boxes: empty.</summary>
    Friend Const INIT As String = ""

    ''' <summary>The values the screen reads under Constants: the initial value and its font.</summary>
    Friend NotInheritable Class Constants
        Public Const INIT As String = frmAddEditUserBankDetails.INIT
        Friend NotInheritable Class CurrentFont
            Public Const FontName As String = Global.Constants.CurrentFont.FONT_NAME
        End Class
    End Class

    Friend Shared objclsGnomeGlobal As Object

    Friend Const REQUEST_GET_BANK_DETAILS As String = "REQUEST_GET_BANK_DETAILS"

    Friend Const REQUEST_INSERT_UPDATE_BANK_DETAILS As String = "REQUEST_INSERT_UPDATE_BANK_DETAILS"

    Friend Const ROWSTATE As String = "ROWSTATE"

    Friend Const SUCCESS_FLAG As String = "SUCCESS_FLAG"

    Friend Const USER_BACKOFFICE_ID As String = "USER_BACKOFFICE_ID"

    Friend Const USER_BANKDETAILS_ACCOUNT_NO As String = "USER_BANKDETAILS_ACCOUNT_NO"

    Friend Const USER_BANKDETAILS_ACTION As String = "USER_BANKDETAILS_ACTION"

    Friend Const USER_BANKDETAILS_BANK_ID As String = "USER_BANKDETAILS_BANK_ID"

    Friend Const USER_BANKDETAILS_BRANCH_NAME As String = "USER_BANKDETAILS_BRANCH_NAME"

    Friend Const USER_BANKDETAILS_STATUS As String = "USER_BANKDETAILS_STATUS"

End Class
