''' <summary>
''' Members that the files of frmListFormula use and no file declares.
''' </summary>
Partial Class frmListFormula

    Friend Const AppName As String = "AppName"

    Friend Const FetchNSaveValueToZALRORO As String = "FetchNSaveValueToZALRORO"

    Friend gConF As Object

    Friend gConU As Object

    Friend gSQLDef As Object

    Friend gSQLWhereClause As Object

    Friend Sub InheritFormsFonts(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function RequestData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Class
