''' <summary>
''' Members that the files of frmUserConfigurationDetails use and no file declares.
''' </summary>
Partial Public Class frmUserConfigurationDetails

    Friend objBusinessLogic As Object

    Friend objStocksFromServer As Object

End Class
