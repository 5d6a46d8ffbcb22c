Namespace GUI

    ''' <summary>
    ''' Texts of the rights and limits page (035 RightsLimits): the empty text, the record layout
    ''' it builds for a new right (gOPENING_BRACES, the column names each followed by gCOMMA,
    ''' gCLOSING_BRACES, one empty value per column, as RecordSplitter.RecordHelper reads it), the
    ''' markers of its duplicate-rights key, the not-applicable strike, the price check's success
    ''' text and its resource strings.
    ''' </summary>
    Public NotInheritable Class Resources
        Public Const g_Blank As String = ""
        Public Const gCOMMA As String = "|"
        Public Const gOPENING_BRACES As String = "0~"
        Public Const gCLOSING_BRACES As String = "~~~~"
        Public Const gNA_STRIKE_PRICE As String = "-1"
        Public Const gRIGHT_SELECTED As String = "1"
        Public Const gRIGHT_NOT_SELECTED As String = "0"
        Public Const gVALIDATION_SUCCESS As String = "VALID"
        Public Const gINVALID_VOLUME_MESSAGE As String = "Invalid volume: "

        Public Shared ReadOnly RESOURCE_MANAGER As New ResourceStrings()

        ''' <summary>The page's resource strings by name; a name it has no text for reads as itself.</summary>
        Public NotInheritable Class ResourceStrings
            Public Function GetString(ByVal pstrName As String) As String
                If pstrName = "gNA" Then Return "NA"
                Return pstrName
            End Function
        End Class
    End Class

End Namespace
