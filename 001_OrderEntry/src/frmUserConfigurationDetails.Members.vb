''' <summary>
''' Members that the files of frmUserConfigurationDetails use and no file declares.
''' </summary>
Partial Public Class frmUserConfigurationDetails

    Friend Shared objBusinessLogic As Object

    Friend Shared objStocksFromServer As Object

End Class
