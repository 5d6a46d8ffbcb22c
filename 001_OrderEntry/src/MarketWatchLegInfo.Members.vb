''' <summary>
''' Members that the files of MarketWatchLegInfo use and no file declares.
''' </summary>
Partial Class MarketWatchLegInfo

    Friend exchange As Object

    Friend fields As Object

    Friend market As Object

    Friend textBox As Object

End Class
