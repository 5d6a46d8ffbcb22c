Namespace MagicLibrary

    ''' <summary>Fixed values the search and configuration windows compare against.</summary>
    Public Class MagicNumbers
        Public Const EMPTYSTRING As String = ""
    End Class

End Namespace
