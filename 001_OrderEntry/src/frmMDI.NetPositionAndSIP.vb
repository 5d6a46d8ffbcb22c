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

    ''' <summary>The requests of SIP1Send: the composite price of a future (a net position's MTM price).</summary>
    Public Enum eRequestCodes
        FUTURECOMPPRICE
    End Enum

    ''' <summary>
    ''' Starts (or ends) a net position window's MTM price of an instrument ("type, token,
    ''' exchange") and returns the record that comes back at once. The client knows no service
    ''' that answers this request, so no record comes back and the window waits for the feed.
    ''' </summary>
    Public Function SIP1Send(ByVal penmRequest As eRequestCodes, ByVal pblnStart As Boolean, ByVal pstrInstrument As String) As String
        Return String.Empty
    End Function
End Class
