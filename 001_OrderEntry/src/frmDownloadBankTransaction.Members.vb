''' <summary>
''' Members that the files of frmDownloadBankTransaction use and no file declares.
''' </summary>
Partial Public Class frmDownloadBankTransaction

    Friend Const ALLUSERS As String = "ALLUSERS"

    Friend Const BANK_TRANSACTIONS_DOWNLOADED As String = "BANK_TRANSACTIONS_DOWNLOADED"

    Friend Shared CommonFunctions As Object

    Friend Const CSV_PREFIX As String = "CSV_PREFIX"

    Friend Const EMPTY_STRING As String = "EMPTY_STRING"

    Friend Shared EndTime As Object

    Friend Const INVALID_TIME As String = "INVALID_TIME"

    Friend Shared logindetailsdatawithUS As Object

    Friend Shared MyApplicationSettings As Object

    Friend Const NO_STARTTIME_GIVEN As String = "NO_STARTTIME_GIVEN"

    Friend Const REQUEST_FAILURE As String = "REQUEST_FAILURE"

    Friend Shared SomethingWrong As Object

    Friend Shared StartTime As Object

    Friend Const UNDERSCORE As String = "UNDERSCORE"

End Class
