''' <summary>
''' The broadcast of the watch's scrips: a touchline record of one of them changes its cells, the
''' formula columns of its rows are worked out again and the changed cells are painted.
''' </summary>
Partial Public Class frmMultiLegMW_1

    ''' <summary>
    ''' A touchline record (61) of the feed; records of scrips the watch does not show are passed
    ''' over.
    ''' </summary>
    Public Sub UpdateBroadcast(ByVal pstrMessage As String)
        If mMarketWatchHelper Is Nothing Then Exit Sub
        Dim lcolRefs As ArrayList = mMarketWatchHelper.FillDatahash_BC_And_Attribute(-1, pstrMessage)
        If lcolRefs Is Nothing Then Exit Sub
        For Each lobjRef As MultiLegMW.MWRef In lcolRefs
            lobjRef.setAttributes(pstrMessage.Split("|"c), pstrMessage)
            mMarketWatchHelper.evaluateRowFormulas(lobjRef)
            mMarketWatchHelper.PaintTick(lobjRef)
        Next
    End Sub

End Class
