''' <summary>
''' Members that the files of frmMDI use and no file declares.
''' </summary>
Partial Class frmMDI

    Friend Const OpenNetPosition As String = "OpenNetPosition"

    Friend Const OpenOrderList As String = "OpenOrderList"

    Friend Const ShowMarketMovement As String = "ShowMarketMovement"

    Friend WithEvents tmrLock As New System.Windows.Forms.Timer

End Class
