Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The trade ticker of the main window through the program's own start against the stand-in trading
''' server: the ribbon's handler shows the ticker strip, orders are sent as the order entry sends
''' them, and the trades the server's feed brings are read from the strip.
''' </summary>
Public Class tickerTests

    ''' <summary>A cash order of the scrip 2885 of NSE, sent through the order entry's own class.</summary>
    Private Shared Sub Place(ByVal pstrSide As String, ByVal pstrQuantity As String, ByVal pstrPrice As String)
        Dim lobjOrder As New OrderEntry.CashOrderEntry() With {.Exchange = Constants.General.EX_NSE, .Token = 2885, .Symbol = "RELIANCE",
            .BuySellIndicator = pstrSide, .Volume = pstrQuantity, .Price = pstrPrice, .BackOfficeId = "DEMO"}
        Dim lstrMessage As String = "", lintError As Integer
        Assert.True(lobjOrder.SaveOrder(Nothing, lstrMessage, lintError, True, True, False), lstrMessage)
    End Sub

    ' The ribbon's "show trade ticker" puts the ticker strip in place of the status strip; a buy of
    ' 10 at 100 and a crossing sell of 4 give a trade of 4 at 100 on each side, and each shows on
    ' the strip as exchange*symbol-quantity/price*client, in the buy colour or the sell colour.
    <Fact>
    Public Sub TheTradesOfACrossingBuyAndSellShowOnTheTradeTickerInTheirSidesColours()
        Dim lobjLabels As New List(Of ToolStripItem)
        Dim lblnShown, lblnStatusHidden As Boolean
        Dim lintTicks As Integer
        Dim lobjWait As New ProgramRun.Wait()
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(pobjMain, pobjTexts)
                    lintTicks += 1
                    If lintTicks = 1 Then
                        GetType(frmMDI).GetMethod("mntShowTradeTicker_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(pobjMain, Nothing)
                        lblnShown = pobjMain.sbarTradeTicker.Visible
                        lblnStatusHidden = Not pobjMain.sbarStatus.Visible
                        Place(Constants.General.BUY, "10", "100")
                        Place(Constants.General.SELL, "4", "99")
                        Return False
                    End If
                    lobjLabels = pobjMain.sbarTradeTicker.Items.Cast(Of ToolStripItem)().ToList()
                    Return lobjLabels.Count >= 2 OrElse lobjWait.Over("the two trades on the ticker")
                End Function)
        End Using
        lobjWait.Check()
        Assert.True(lblnShown AndAlso lblnStatusHidden)
        Assert.Equal(2, lobjLabels.Count)
        For Each lobjLabel As ToolStripItem In lobjLabels
            Assert.EndsWith("*RELIANCE-4/100.00*DEMO", lobjLabel.Text)
        Next
        Assert.Equal({Drawing.Color.Red.ToArgb(), Drawing.Color.Blue.ToArgb()}, lobjLabels.Select(Function(l) l.ForeColor.ToArgb()).OrderByDescending(Function(c) c))
    End Sub

End Class
