''' <summary>
''' Members that the files of frmSLBMarketData use and no file declares.
''' </summary>
Partial Class frmSLBMarketData

    Friend urlMarketData As Object

End Class
