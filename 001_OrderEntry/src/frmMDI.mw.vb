''' <summary>
''' The market watches' part of the main window: the touchline records of the broadcast reach the
''' open market watches.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' A touchline record of the feed goes to every open multi-leg market watch, on the window's
    ''' thread (the feed arrives on its own). The watches read the record's fields by position with
    ''' the message code as the first: whatever stands between the code and the first field
    ''' separator (the message reader's own separator) is left out.
    ''' </summary>
    Private Sub UpdateMarketWatches(ByVal pstrMessage As String)
        If IsDisposed OrElse Not IsHandleCreated OrElse pstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR) < 0 Then Exit Sub
        Dim lstrRecord As String = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT & pstrMessage.Substring(pstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR))
        BeginInvoke(New MethodInvoker(Sub()
                                   For Each lobjWatch As frmMultiLegMW_1 In Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                                       lobjWatch.UpdateBroadcast(lstrRecord)
                                   Next
                               End Sub))
    End Sub

End Class
