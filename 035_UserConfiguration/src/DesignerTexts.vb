''' <summary>
''' Texts the designer files of the list screens set on their controls. SetFontName, SetName and
''' SetString stand for strings whose table is not in the source: each returns a fixed
''' placeholder made from its own name.
''' </summary>
Friend Module DesignerTexts
    Friend Const FONT_TAHOMA As String = "Tahoma"

    Friend ReadOnly Property SetFontName As String
        Get
            Return "SetFontName"
        End Get
    End Property

    Friend ReadOnly Property SetName As String
        Get
            Return "SetName"
        End Get
    End Property

    Friend ReadOnly Property SetString As String
        Get
            Return "SetString"
        End Get
    End Property
End Module

''' <summary>The font the trading rights page's designer names for its controls.</summary>
Friend NotInheritable Class Define
    Friend Const FONT_NAME As String = "Microsoft Sans Serif"
End Class
