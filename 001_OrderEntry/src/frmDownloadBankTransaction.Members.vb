''' <summary>
''' Members that the files of frmDownloadBankTransaction use and no file declares.
''' </summary>
Partial Public Class frmDownloadBankTransaction

    Friend Const ALLUSERS As String = "ALLUSERS"

    Friend Const BANK_TRANSACTIONS_DOWNLOADED As String = "BANK_TRANSACTIONS_DOWNLOADED"

    ''' <summary>The program's routines that the screen reads through CommonFunctions.</summary>
    Friend NotInheritable Class CommonFunctions
        ''' <summary>The program's request routine (GetDataFromServer).</summary>
        Public Shared Function SendHttpRequest(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean,
                                               ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function

        ''' <summary>The program's font routine at the given size.</summary>
        Public Shared Sub SetAppearance(ByVal pobjForm As Form, ByVal pdecFontSize As Decimal)
            큕.Globals.ApplyFontSize(pobjForm, pdecFontSize)
        End Sub
    End Class

    Friend Const CSV_PREFIX As String = "CSV_PREFIX"

    Friend Const EMPTY_STRING As String = Constants.General.EMPTY_STRING

    ''' <summary>The request's names of the start and end times (not in the tree: placeholders made from their names).</summary>
    Friend Const EndTime As String = "EndTime"

    Friend Const INVALID_TIME As String = "INVALID_TIME"

    ''' <summary>The login details of the session, whose accounts the back-office box offers.</summary>
    Friend Shared ReadOnly Property logindetailsdatawithUS As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>
    ''' The application's settings that the screen reads: the date format of the file's name, which
    ''' is not in the tree (a placeholder made from its name).
    ''' </summary>
    Friend NotInheritable Class MyApplicationSettings
        Public Const ApplicationLogFileExtension As String = "ApplicationLogFileExtension"
    End Class

    Friend Const NO_STARTTIME_GIVEN As String = "NO_STARTTIME_GIVEN"

    Friend Const REQUEST_FAILURE As String = "REQUEST_FAILURE"

    Friend Const SomethingWrong As String = "SomethingWrong"

    Friend Const StartTime As String = "StartTime"

    Friend Const UNDERSCORE As String = "UNDERSCORE"

End Class
