''' <summary>
''' The request of the release changes goes to the server through the session's request object,
''' and its reply's fields are split at the field separator.
''' </summary>
Partial Public Class frmNewReleaseChanges

    Private NotInheritable Class mainForm
        Public Shared Function sendRequestToServer(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, ByVal pblnSecure As Boolean, ByVal pobjDelegate As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return gobjGetDataForStocks.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

    Private NotInheritable Class StringLiterals
        Public Const VERTICAL_SEPARATOR As String = Constants.General.FIELDSEPARATOR
    End Class

End Class
