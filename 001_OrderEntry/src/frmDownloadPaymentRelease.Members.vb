''' <summary>
''' Members that the files of frmDownloadPaymentRelease use and no file declares.
''' </summary>
Partial Public Class frmDownloadPaymentRelease

    Friend BankId As Object

    Friend CErrorCreatePDF As Object

    Friend CErrorDownloadCapital As Object

    Friend CErrorGetDownloadCapital As Object

    Friend CPayCapital As Object

    Friend CPayDate As Object

    Friend EBank As Object

    Friend eBank_ As Object

    Friend eBankError As Object

    Friend ebtnDownload As Object

    Friend ecboBank As Object

    Friend eCurrency As Object

    Friend edownloadDate As Object

    Friend eFileSaved As Object

    Friend EFont As Object

    Friend EFrmDownloadPaymentRelease As Object

    Friend egetPayment As Object

    Friend eNoDate As Object

    Friend etxtCarritgeReturn As Object

    Friend mEmpty As Object

    Friend Const PDF As String = "PDF"

    Friend SlashChar As Object

    Friend URLpdt As Object

End Class
