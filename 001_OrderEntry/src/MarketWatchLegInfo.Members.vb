''' <summary>
''' Members that the files of MarketWatchLegInfo use and no file declares.
''' </summary>
Partial Class MarketWatchLegInfo

    Friend WithEvents exchange As New GUI.cmpTextbox

    Friend fields As Object

    Friend WithEvents market As New GUI.cmpTextbox

    Friend textBox As Object

End Class
