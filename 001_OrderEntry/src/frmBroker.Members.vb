''' <summary>
''' Members that the files of frmBroker use and no file declares.
''' </summary>
Partial Public Class frmBroker

    Friend Shared OBTradingUi As Object

End Class
