''' <summary>
''' The event of the main window that the trade-wise net position window listens to, after the
''' delegate that frmMDI declares for it.
''' </summary>
Partial Class frmMDI
    Public Event RefreshNetPositionBookAfterPartialDownload As RefreshNetPositionBookAfterPartialDownloadEventHandler
End Class
