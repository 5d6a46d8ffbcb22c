''' <summary>
''' Members that the files of MarketWatchLegInfo use and no file declares.
''' </summary>
Partial Class MarketWatchLegInfo

    Friend WithEvents exchange As New GUI.cmpCombobox

    Friend WithEvents fields As New ListView

    Friend WithEvents market As New GUI.cmpCombobox

    Friend WithEvents textBox As New GUI.cmpTextbox

End Class
