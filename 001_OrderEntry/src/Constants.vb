Namespace Constants

    ''' <summary>
    ''' The blanks and key separator that the program's windows read as Constants.X: a C# library
    ''' can't hold members of a namespace itself, so they are the program's own.
    ''' </summary>
    Public Module ProgramConstants
        Public Const EMPTY_STRING As String = ""
        Public Const EMPTY As String = ""
        ''' <summary>Separates the parts of a contract key (token, exchange, market).</summary>
        Public Const KEY_SEPERATOR As String = "^"
    End Module

End Namespace
