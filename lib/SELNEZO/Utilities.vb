Namespace SELNEZO

    ''' <summary>
    ''' The texts that the multi-leg market watch's cells (027 MWData) and its theme loader write
    ''' and compare: a blank cell, a zero price, a cell whose value is not known, and the prefixes
    ''' of its log lines.
    ''' </summary>
    Public Class Utilities
        Public Const g_Blank_String As String = ""
        Public Const g_Zero_String As String = "0"
        Public Const g_Unknown_String As String = "-"
        Public Const g_Exception_String As String = "Exception: "
        Public Const g_CouldNotLoadThemeSetting_String As String = "Could not load the theme setting: "
    End Class

End Namespace
