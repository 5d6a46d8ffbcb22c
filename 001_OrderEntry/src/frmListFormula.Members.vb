''' <summary>
''' Members that the files of frmListFormula use and no file declares.
''' </summary>
Partial Class frmListFormula

    Friend Const AppName As String = "AppName"

    ''' <summary>
    ''' Whether the formulas are kept in the local database: the program keeps no local copy of the
    ''' screens' data (as the books' HasDatabaseSettings), so they are read from the server.
    ''' </summary>
    Friend Const FetchNSaveValueToZALRORO As Boolean = False

    Friend gConF As Object

    Friend gConU As Object

    Friend gSQLDef As Object

    Friend gSQLWhereClause As Object

    ''' <summary>The controls of a panel in the window's font at the size given.</summary>
    Friend Sub InheritFormsFonts(ByVal pobjPanel As Control, ByVal pdecFontSize As Decimal)
        큕.Globals.ApplyFontSize(pobjPanel, pdecFontSize)
    End Sub

    ''' <summary>
    ''' Sends a request to a servlet of the application server and returns its reply: the main
    ''' window's GetDataFromServer, under the name this window calls it by.
    ''' </summary>
    Friend Function RequestData(ByVal pstrServlet As String, ByVal pstrParameters() As String, ByVal pstrValues() As String, Optional ByVal pblnSecure As Boolean = False, Optional ByVal pobjDelegate As [Delegate] = Nothing, Optional ByVal pblnIsOrderBook As Boolean = False, Optional ByVal pstrOrderNumber As String = "") As String
        Return modMDI.GetDataFromServer(pstrServlet, pstrParameters, pstrValues, pblnSecure, pobjDelegate, pblnIsOrderBook, pstrOrderNumber)
    End Function

End Class
