''' <summary>
''' Members that the files of frmDownloadPaymentRelease use and no file declares.
''' </summary>
Partial Public Class frmDownloadPaymentRelease

    Friend Shared BankId As Object

    Friend Shared CErrorCreatePDF As Object

    Friend Shared CErrorDownloadCapital As Object

    Friend Shared CErrorGetDownloadCapital As Object

    Friend Shared CPayCapital As Object

    Friend Shared CPayDate As Object

    Friend Shared EBank As Object

    Friend Shared eBank_ As Object

    Friend Shared eBankError As Object

    Friend Shared ebtnDownload As Object

    Friend Shared ecboBank As Object

    Friend Shared eCurrency As Object

    Friend Shared edownloadDate As Object

    Friend Shared eFileSaved As Object

    Friend Const EFont As String = GUI.Constants.MY_FONT

    Friend Shared EFrmDownloadPaymentRelease As Object

    Friend Shared egetPayment As Object

    Friend Shared eNoDate As Object

    Friend Shared etxtCarritgeReturn As Object

    Friend Shared mEmpty As Object

    Friend Const PDF As String = "PDF"

    Friend Shared SlashChar As Object

    Friend Shared URLpdt As Object

End Class
