''' <summary>
''' Members of frmMDI that group B's files use (frmMDI.Members.vb is group A's).
''' </summary>
Partial Class frmMDI

    Friend Const OpenNetPosition As String = "OpenNetPosition"

    Friend Const OpenOrderList As String = "OpenOrderList"

    Friend Const ShowMarketMovement As String = "ShowMarketMovement"

    Friend WithEvents tmrLock As New System.Windows.Forms.Timer

End Class
