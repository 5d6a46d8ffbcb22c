''' <summary>
''' Members of the main window that the windows of group C (trade book and reports) use and no file declares.
''' </summary>
Partial Class frmMDI

    ''' <summary>Raised when a partial download has brought new trades, so that an open trade book reloads.</summary>
    Public Event RefreshTradeBookAfterPartialDownload As RefreshTradeBookAfterPartialDownloadEventHandler

End Class
