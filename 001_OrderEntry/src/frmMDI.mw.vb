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

    ''' <summary>
    ''' The main window as the multi-leg watches reach it (frmMultiLegMW_1's activation marks the
    ''' active watch on it, and its open timer sends that watch's open message again).
    ''' </summary>
    Public ReadOnly Property objIfrmMDIMain As frmMDI
        Get
            Return Me
        End Get
    End Property

    Public gblIsQVMarketWatch As Boolean
    Public ActiveMarketWatch As String
    Public CurFormName As frmMultiLegMW_1
    ''' <summary>The portfolio strip the single-leg watches share; no file of the tree holds its window, so it stays Nothing.</summary>
    Public GBLfrmPortF As Form

End Class
