''' <summary>
''' Members that the files of frmScripAdd use and no file declares.
''' </summary>
Partial Class frmScripAdd

    Friend g_blnEnableNewHiddenCol As Boolean

    Friend g_blnPriceCol As Boolean

    Friend g_blnPriceForMkt As Boolean

    Friend g_mfrmMarketWatchOrderEntry As Object

    Friend g_MsgTitle As Object

    Friend g_NumberOfLegs As Object

    Friend g_objMarketInfoCol As Object

    Friend g_objTradingScripBL As Object

End Class
