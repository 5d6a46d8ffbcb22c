''' <summary>
''' The market watches' part of the main window: the touchline records of the broadcast reach the
''' open market watches.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' A touchline record of the feed goes to every open multi-leg market watch, on the window's
    ''' thread (the feed arrives on its own).
    ''' </summary>
    Private Sub UpdateMarketWatches(ByVal pstrMessage As String)
        If IsDisposed OrElse Not IsHandleCreated Then Exit Sub
        BeginInvoke(New MethodInvoker(Sub()
                                   For Each lobjWatch As frmMultiLegMW_1 In Application.OpenForms.OfType(Of frmMultiLegMW_1)().ToList()
                                       lobjWatch.UpdateBroadcast(pstrMessage)
                                   Next
                               End Sub))
    End Sub

End Class
