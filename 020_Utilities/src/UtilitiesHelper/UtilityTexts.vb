Namespace UtilitiesHelper

    ''' <summary>Texts of the helpers that the screens list: the market entry of the indices.</summary>
    Public Module UtilityTexts
        Public Const cStr_IndicesSymbol As String = "Indices"
    End Module

End Namespace
