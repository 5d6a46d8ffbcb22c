''' <summary>The fixed texts the search control fills its fields and table names with.</summary>
Friend NotInheritable Class SearchStrings
    Public Shared Function GetEmptyStr() As String
        Return String.Empty
    End Function
    Public Shared Function GetNAStr() As String
        Return "NA"
    End Function
    Public Shared Function GetNAMCXStr() As String
        Return "NA MCX"
    End Function
    Public Shared Function GetCommaStr() As String
        Return ","
    End Function
    Public Shared Function GetUnderScoreStr() As String
        Return "_"
    End Function
    Public Shared Function GetExceptionStr() As String
        Return "Exception: "
    End Function
End Class
