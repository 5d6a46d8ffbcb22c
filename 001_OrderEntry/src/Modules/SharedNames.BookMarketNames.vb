''' <summary>
''' Market names that the order book and other books compare list texts with, under
''' the names they use: the texts of 008's General.
''' </summary>
Friend Module BookMarketNames
    Public Const MKT_EQUITY As String = Constants.General.MKT_EQUITY
    Public Const MKT_EGR As String = Constants.General.MKT_EGR
    Public Const MKT_DERIVATIVE As String = Constants.General.MKT_DERIVATIVE
End Module
