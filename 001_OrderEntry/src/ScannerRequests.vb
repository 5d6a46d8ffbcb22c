''' <summary>
''' The servlets of the market scanners and the values they send that no table of the program
''' holds. Each servlet is named by the constant the scanner uses; the stand-in server answers
''' under the same names.
''' </summary>
Public Module ScannerRequests
    Public Const GAPPING_UP_TODAY As String = "GappingUpToday"
    Public Const GAPPING_DOWN_TODAY As String = "GappingDownToday"
    Public Const BULLISH As String = "Bullish"
    Public Const BEARISH As String = "Bearish"
    Public Const GAINING_MOMENTUM As String = "StocksGainingMomentum"
    Public Const LOOSING_MOMENTUM As String = "StocksLoosingMomentum"
    Public Const HISTORY_MOVEMENT As String = "HistoryMovement"
    Public Const CORPORATE_ANALYSIS As String = "CorporateAnalysis"
    Public Const VALUE_HIGH As String = "HIGH"
    Public Const VALUE_ADVANCE As String = "ADVANCE"
    Public Const VALUE_VOLUME As String = "VOLUME"
End Module
