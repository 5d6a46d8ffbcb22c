''' <summary>The separators of the fields and rows of a text that a caller builds for a list.</summary>
Public Module Separators
    Public Const cstPipeSeparator As String = "|"
    Public Const cstRowSeparator As String = "~"
End Module
