Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The masters of the login's "Download script master", fetched from the stand-in of the broker's
''' FTP server (stubs/MastersFtp) through the program's start.
''' </summary>
Public Class mastersTests

    ' The user's default watch is saved at a first login; at the next, the login's download brings
    ' the archive's masters and opens the default watch, where F4's scrip bar adds the archive's
    ' NSE equity ACME (token 500): the row checks it against the masters, the server adds it to the
    ' watch and the window shows its row, which follows the scrip's next trade on the feed.
    <Fact>
    Public Sub TheDownloadedMastersHoldTheScripThatTheScripBarAddsToTheDefaultWatch()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lintStep As Integer = 0
        modMDI.gfrmScripAdd = Nothing
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lintId As Integer = mwTests.MakeWatch("Equity", False)
                    modMDI.GetDataFromServer(Constants.MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH, {Constants.MarketwatchConstants.MARKETWATCHID, "", ""}, {lintId.ToString(), "", ""})
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    lobjTexts = texts
                    Select Case lintStep
                        Case 0
                            lobjWatch = Application.OpenForms.OfType(Of frmMultiLegMW_1)().FirstOrDefault()
                            If lobjWatch Is Nothing Then Return lobjWait.Over("the default watch")
                            GetType(frmMultiLegMW_1).GetMethod("frmMultileg_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjWatch, {lobjWatch, New KeyEventArgs(Keys.F4)})
                            Dim lobjRow As ScriptAddControl = modMDI.gfrmScripAdd.ctlScriptAdd.Controls.OfType(Of ScriptAddControl)().First()
                            lobjRow.cboExchange.Text = Constants.General.EX_NSE
                            lobjRow.cboMarket.Text = Constants.General.MKT_EQUITY
                            lobjRow.ctlEQContractSelector.Symbol = "ACME"
                            main.BeginInvoke(New MethodInvoker(Sub() GetType(frmScripAdd).GetMethod("ProcessCmdKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(modMDI.gfrmScripAdd, {New Message(), Keys.Enter})))
                            lintStep = 1
                        Case 1
                            If lobjWatch.ctlMarketWatch.MaxRow = 0 OrElse lobjWatch.ctlMarketWatch.GetCellData(0, 0) = "" Then Return lobjWait.Over("the scrip's row in the watch")
                            mwTests.Trade("500", "42.50", Constants.General.MKT_EQUITY_VALUE)
                            lintStep = 2
                        Case 2
                            If lobjWatch.ctlMarketWatch.GetCellData(0, 1) <> "4250" AndAlso Not lobjWait.Over("the row's last price 4250") Then Return False
                            lintStep = 3
                        Case 3
                            Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjWait.Over("the watch to close")
                    End Select
                    Return False
                End Function)
        End Using
        lobjWait.Check()
        Assert.True(lintStep = 3, "the windows said: " & String.Join(" # ", lobjTexts))
        Assert.Equal(1, lobjWatch.ctlMarketWatch.MaxRow)
        Assert.Equal("500", lobjWatch.ctlMarketWatch.GetCellData(0, 0))
        Assert.Equal("4250", lobjWatch.ctlMarketWatch.GetCellData(0, 1))
    End Sub

    ' In the ZALVITRO layout of the bar's equity selector the scrip code box comes first: ACME's
    ' code (500) typed there, then Enter, finds the scrip in the downloaded masters and fills the
    ' selector as a pick from its symbol list does, and the bar adds the scrip to the watch.
    <Fact>
    Public Sub AZalvitroScripCodeTypedInTheScripBarAddsItsScrip()
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjMessages As New List(Of String)
        Dim lintStep As Integer = 0
        modMDI.gfrmScripAdd = Nothing
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    Dim lobjBox As Form = ProgramRun.Question()
                    If lobjBox IsNot Nothing AndAlso lintStep < 2 Then
                        lobjMessages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                        ProgramRun.Answer(lobjBox)
                    ElseIf lintStep = 0 Then
                        lobjWatch = mw2Tests.OpenWatch(main, mwTests.MakeWatch("Equity", False))
                        GetType(frmMultiLegMW_1).GetMethod("frmMultileg_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lobjWatch, {lobjWatch, New KeyEventArgs(Keys.F4)})
                        Dim lobjRow As ScriptAddControl = modMDI.gfrmScripAdd.ctlScriptAdd.Controls.OfType(Of ScriptAddControl)().First()
                        lobjRow.cboExchange.Text = Constants.General.EX_ZALVITRO
                        lobjRow.cboMarket.Text = Constants.General.MKT_EQUITY
                        Dim lobjCode As TextBox = lobjRow.ctlEQContractSelector.Controls(0).Controls.OfType(Of TextBox)().First()
                        lobjCode.Text = "500"
                        main.BeginInvoke(New MethodInvoker(Sub() lobjCode.PreProcessMessage(Message.Create(lobjCode.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero))))
                        lintStep = 1
                    ElseIf lintStep = 1 Then
                        If lobjMessages.Count = 0 AndAlso (lobjWatch.ctlMarketWatch.MaxRow = 0 OrElse lobjWatch.ctlMarketWatch.GetCellData(0, 0) = "") Then Return lobjWait.Over("the scrip's row in the watch")
                        lintStep = 2
                    Else
                        Return mwTests.CloseWatch(main, lobjWatch) OrElse lobjWait.Over("the watch to close")
                    End If
                    Return False
                End Function)
        End Using
        lobjWait.Check()
        Assert.Empty(lobjMessages)
        Assert.Equal("500", lobjWatch.ctlMarketWatch.GetCellData(0, 0))
    End Sub

    ' A download from an FTP server that doesn't answer leaves the masters beside the program as
    ' they were, and the program reads them: the archive's scrips are not there.
    <Fact>
    Public Sub ADownloadFromAServerThatDoesntAnswerLeavesTheMastersAsTheyWere()
        Dim lstrMasters As String = Path.Combine(Application.StartupPath, Constants.General.DATABASE_MASTERS & ".db")
        Dim lobjBefore As Byte() = Nothing, lobjAfter As Byte() = Nothing
        Dim lobjScrip As Object = "not looked up"
        Using New ProgramRun.StandInSetup(True, False)
            lobjBefore = File.ReadAllBytes(lstrMasters)
            ProgramRun.LogIn("DEMO", "demo123", False,
                Function(main, texts)
                    lobjScrip = modMDI.gobjUtilityScript.GetScript(2, 35001, 2)
                    lobjAfter = File.ReadAllBytes(lstrMasters)
                    Return True
                End Function)
        End Using
        Assert.Equal(lobjBefore, lobjAfter)
        Assert.Null(lobjScrip)
    End Sub

End Class
