''' <summary>
''' Members of the main window that the trade-wise net position window reads: the event after
''' the delegate that frmMDI declares for it, whether the net figures are shown, and the MTM
''' record that a net position window asked for.
''' </summary>
Partial Class frmMDI
    Public Event RefreshNetPositionBookAfterPartialDownload As RefreshNetPositionBookAfterPartialDownloadEventHandler

    Public blnShowNetPosFigures As Boolean = True

    ''' <summary>Hands an MTM record to the net position windows, as the main window's broadcast does.</summary>
    Public Sub HandleMTMRecord(ByVal pstrRecord As String)
        RefreshNetPositionMTM(pstrRecord)
        UpdateTradeWiseMTM(pstrRecord)
    End Sub
End Class
