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

    Friend RequestData As Object() = New Object(99) {}

End Class
