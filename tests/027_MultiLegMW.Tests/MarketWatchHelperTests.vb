Imports MultiLegMW
Imports Xunit

Public Class MarketWatchHelperTests

    ' A spread watch of two NIFTY legs as the server sends it: status, header (two legs), three
    ' columns (each leg's price, broadcast field 7, and the formula leg 1 - leg 2 written as the
    ' formula builder writes it), the two contracts' market watch records and one row of both legs.
    Private Shared Function Reply() As String
        Dim lstrFormula As String = "0" & MultiLegMWConstants.cVARIABLE_SYMBOL & LinesConstants.cZONE & MultiLegMWConstants.cSUBTRACT_OPERATOR &
                                    "1" & MultiLegMWConstants.cVARIABLE_SYMBOL & LinesConstants.cZONE
        Return String.Join("~", {
            "0|OK|1",
            "7|1|Spread|2|||||||||NIFTY^2^2,NIFTYNEXT^2^2|1|1|0|2|0|-1",
            "||3",
            "1|8|0|0|Price|||L|0|N|7|0|0|1",
            "2|8|1|1|Price|||L|0|N|7|0|0|1",
            "3|0|0|2|Spread|" & lstrFormula & "||R|0|N|-1|0|0|1",
            "||2",
            "61|0915|2|2|35001|N|N|105.50",
            "61|0915|2|2|35002|N|N|100.25",
            "||1",
            "11|2|2|35001|1|2|12|2|2|35002|1|2"})
    End Function

    ' The multi-leg market watch: the watch's reply fills the grid, each leg's price in its
    ' column and the formula column worked out from the legs; a broadcast of one leg's price
    ' changes that leg's cell and the formula again, marked as gone up.
    <Fact>
    Public Sub AWatchShowsItsLegsAndTheirFormulaAndFollowsTheBroadcasts()
        Dim lobjGrid As New MultiLegMW.MultiLegMW()
        Dim lobjHelper As New MarketWatchHelper(Reply(), lobjGrid)

        Assert.Equal(1, lobjGrid.MaxRow)
        Assert.Equal(3, lobjGrid.MaxCol)
        Assert.Equal("105.50", lobjGrid.GetCellData(0, 0))
        Assert.Equal("100.25", lobjGrid.GetCellData(0, 1))
        Assert.Equal("5.25", lobjGrid.GetCellData(0, 2))

        Dim lstrBroadcast As String = "61|0916|2|2|35001|N|N|106|N"
        Dim lcolRefs As ArrayList = lobjHelper.FillDatahash_BC_And_Attribute(-1, lstrBroadcast)
        Dim lobjRef As MWRef = CType(lcolRefs(0), MWRef)
        lobjRef.setAttributes(lstrBroadcast.Split("|"c))
        lobjHelper.evaluateRowFormulas(lobjRef)

        Assert.Equal("106", lobjGrid.GetCellData(0, 0))
        Assert.Equal("5.75", lobjGrid.GetCellData(0, 2))
        Assert.Equal(Constant.GridConstants.CellState.CELL_STATE_UP, lobjGrid.MWData_2D_Array(0)(2).State)

        lobjGrid.OnItemClicked(0, 1)
        Assert.Equal("35002^2^2", lobjHelper.getCurrentlySelectedLegsKey())
    End Sub
End Class
