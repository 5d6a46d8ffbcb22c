''' <summary>The open list windows the key maps reach, each under the name it is opened by.</summary>
Public NotInheritable Class Maps
    Public Shared ReadOnly Property Forms As New Dictionary(Of String, Form)
End Class

''' <summary>Column names the lists are read by.</summary>
Public NotInheritable Class DictionaryColumns
    Public Shared ReadOnly InstrumentName As String = KeyMapConstants.INSTRUMENT_NAME
    Public Shared ReadOnly Symbol As String = KeyMapConstants.SYMBOL
    Public Shared ReadOnly Side As String = KeyMapConstants.SIDE
End Class

''' <summary>Texts of the key-mapped windows: an empty text, the at-market strike and the separator of instrument keys.</summary>
Public NotInheritable Class LanguageDefination
    Public Const strEMPTY As String = ""
    Public Const AtMarket As String = "ATM"
    Public Const SeperatorBOLTBackEnd As String = "|"
End Class
