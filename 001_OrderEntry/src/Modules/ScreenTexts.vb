Namespace Constants
    ''' <summary>The marks that the screens join texts with.</summary>
    Friend NotInheritable Class Symbols
        Public Const Empty_string As String = ""
        Public Const HYPHEN As String = "-"
    End Class

    ''' <summary>The values of a yes/no flag as the server keeps it.</summary>
    Friend NotInheritable Class Flag
        Public Const Y As String = "Y"
        Public Const N As String = "N"
    End Class

    ''' <summary>The font of the certificate window.</summary>
    Friend NotInheritable Class cTradeFonts
        Public Const Font As String = "Tahoma"
    End Class
End Namespace
