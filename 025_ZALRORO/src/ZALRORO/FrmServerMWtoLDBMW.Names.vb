Namespace ZALRORO
''' <summary>The columns of the market watch lists that FrmServerMWtoLDBMW shows.</summary>
Friend Module ServerMWNames
    Friend Const constMarketWatchId As String = ServerMWToLDBMWController.MarketWatchID
    Friend Const constMarketWatchName As String = ServerMWToLDBMWController.MarketWatchName
End Module
End Namespace
