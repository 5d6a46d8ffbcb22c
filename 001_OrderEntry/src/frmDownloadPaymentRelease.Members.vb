''' <summary>
''' Members that the files of frmDownloadPaymentRelease use and no file declares.
''' </summary>
Partial Public Class frmDownloadPaymentRelease

    ''' <summary>
    ''' The window's texts: the names and texts of its controls, its messages, the download's
    ''' servlet (URLpdt) and the request's name of the bank (BankId). They are not in the tree:
    ''' each is a placeholder made from its own name.
    ''' </summary>
    Friend Const BankId As String = "BankId"

    Friend Const CErrorCreatePDF As String = "CErrorCreatePDF"

    Friend Const CErrorDownloadCapital As String = "CErrorDownloadCapital"

    Friend Const CErrorGetDownloadCapital As String = "CErrorGetDownloadCapital"

    Friend Const CPayCapital As String = "CPayCapital"

    Friend Const CPayDate As String = "CPayDate"

    Friend Const EBank As String = "EBank"

    Friend Const eBank_ As String = "eBank_"

    Friend Const eBankError As String = "eBankError"

    Friend Const ebtnDownload As String = "ebtnDownload"

    Friend Const ecboBank As String = "ecboBank"

    Friend Const eCurrency As String = "eCurrency"

    Friend Const edownloadDate As String = "edownloadDate"

    Friend Const eFileSaved As String = "eFileSaved"

    Friend Const EFont As String = GUI.Constants.MY_FONT

    Friend Const EFrmDownloadPaymentRelease As String = "EFrmDownloadPaymentRelease"

    Friend Const egetPayment As String = "egetPayment"

    Friend Const eNoDate As String = "eNoDate"

    ''' <summary>The line break between the names of the files saved.</summary>
    Friend Const etxtCarritgeReturn As String = Constants.General.NEW_LINE

    Friend Const mEmpty As String = Constants.General.EMPTY_STRING

    Friend Const PDF As String = "PDF"

    ''' <summary>The separator of the folder and the file's name.</summary>
    Friend Const SlashChar As String = Constants.General.SEPARATOR_BACKSLASH

    Friend Const URLpdt As String = "URLpdt"

End Class
