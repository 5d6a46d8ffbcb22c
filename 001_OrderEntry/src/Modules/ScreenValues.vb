''' <summary>
''' Values of the namespace Constants that the screens read under it and no part holds: the record
''' and field separators of the lists (the RecordSplitter's own), and the marks of the screens
''' (placeholders made from each name).
''' </summary>
Namespace Constants
    Friend Module ScreenValues
        Public Const CSV_FIELD_DELIM As String = RecordSplitter.Delimiters.FieldDelimiter
        Public Const CSV_REC_DELIM As String = RecordSplitter.Delimiters.RecordDelimiter
        Public Const NEGONE As String = "-1"
        Public Const NEGOTIATING As String = "NEGOTIATING"
        Public Const Owner As String = "Owner"
    End Module
End Namespace
