Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The basket and exercise jobs of the main window, run from the handlers that the ribbon's menu
''' events call, against the stand-in trading server: a basket is made and listed in the basket list,
''' then sent as one order per scrip from the basket order window; the exercise of the contract
''' chosen in the market watch lists its exercise requests; then what the main window's unlock and
''' ELRANIX page read of the session.
''' </summary>
Public Class basketTests

    ''' <summary>
    ''' A job as steps, each tried on the program's thread after a tick until it returns True, for a
    ''' minute at most; a message box that opens meanwhile is read into the texts given and answered
    ''' Yes or OK, and the watch's maintenance window that a watch's close opens is cancelled.
    ''' </summary>
    Friend Shared Function Steps(ByVal pobjWait As ProgramRun.Wait, ByVal pobjTexts As List(Of String), ByVal ParamArray pobjSteps() As Func(Of frmMDI, Boolean)) As Func(Of frmMDI, List(Of String), Boolean)
        Dim lintStep As Integer = 0
        Dim lblnBusy As Boolean
        Return Function(main, texts)
                   If TypeOf ProgramRun.Question() Is frmMaintainArbritrageMarketWatch Then ProgramRun.Answer(ProgramRun.Question()) : Return False
                   Dim lobjModal As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso (f.GetType().Name = "MessageBoxForm" OrElse f.GetType().FullName = "CommonDialog.CustomDialogWindow"))
                   If lobjModal IsNot Nothing Then
                       ' The screens' message box is Mono's, which draws its text (kept in its field msgbox_text).
                       Dim lobjText As FieldInfo = lobjModal.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                       pobjTexts.Add(If(lobjText Is Nothing, String.Join(" ", ProgramRun.Texts(lobjModal)), CStr(lobjText.GetValue(lobjModal))))
                       Dim lobjAnswer As Button = ProgramRun.Buttons(lobjModal).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes" OrElse b.Text.Replace("&", "") = "OK")
                       If lobjAnswer Is Nothing Then lobjModal.Close() Else lobjAnswer.PerformClick()
                       Return False
                   End If
                   If lintStep >= pobjSteps.Length OrElse pobjWait.Over("step " & (lintStep + 1) & " of the job; texts shown: " & String.Join(" / ", pobjTexts)) Then Return True
                   If lblnBusy Then Return False
                   lblnBusy = True
                   main.BeginInvoke(New System.Action(Sub()
                                                   Try
                                                       If pobjSteps(lintStep)(main) Then lintStep += 1
                                                   Finally
                                                       lblnBusy = False
                                                   End Try
                                               End Sub))
                   Return False
               End Function
    End Function

    ''' <summary>Does what the user does in the open window of the type, once it is open and ready.</summary>
    Friend Shared Function InWindow(Of T As Form)(ByVal pobjDo As Func(Of T, Boolean)) As Func(Of frmMDI, Boolean)
        Return Function(main)
                   Dim lobjWindow As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                   Return lobjWindow IsNot Nothing AndAlso pobjDo(lobjWindow)
               End Function
    End Function

    ''' <summary>Each ZALVITRO equity scrip (scrip code, price) traded on the server at its price: a sell and a buy of one share.</summary>
    Private Shared Function Traded(ByVal ParamArray parrScrips() As String) As Func(Of frmMDI, Boolean)
        Return Function(main)
                   For Each lstrScrip As String In parrScrips
                       For Each lstrSide As String In {Constants.General.SELL, Constants.General.BUY}
                           ProgramRun.Post(Constants.OrderConstants.URL_ADD_ORDER, Constants.OrderBean.f_BuySellIndicator, lstrSide, Constants.OrderBean.f_Volume, "1", Constants.OrderBean.f_Price, lstrScrip.Split(" "c)(1),
                                Constants.OrderBean.f_Token, lstrScrip.Split(" "c)(0), Constants.OrderBean.f_Exchange, Constants.General.EX_ZALVITRO, Constants.OrderBean.f_Market, Constants.General.MKT_EQUITY_VALUE)
                       Next
                   Next
                   Return True
               End Function
    End Function

    ''' <summary>Adds the symbol with its share to the basket being made.</summary>
    Private Shared Sub AddScrip(ByVal pobjList As frmListBasket, ByVal pstrSymbol As String, ByVal pintShare As Integer)
        pobjList.cboExchange.SelectedIndex = 0
        pobjList.txtSymbol.Text = pstrSymbol
        pobjList.nudAddScriptWeightage.Value = pintShare
        pobjList.btnAdd.PerformClick()
    End Sub

    ' The basket list makes a basket of two ZALVITRO scrips, 60 % ACME and 40 % BETA, and lists
    ' it again from the server; the basket order window turns it into quantities for an amount of
    ' 10000 at the scrips' last prices (100 and 50) and sends it as a buy of 60 ACME and 80 BETA,
    ' which the server places and the window says so.
    <Fact>
    Public Sub ABasketMadeInTheBasketListIsSentAsOneOrderPerScrip()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjListed As New List(Of String), lobjQuantities As New List(Of String)
        Dim lobjTexts As New List(Of String), lobjOrders As New List(Of String)
        ' The masters' ZALVITRO equity scrips ACME (scrip code 500) and BETA (502).
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(lobjWait, lobjTexts,
                Traded("500 100", "502 50"),
                ProgramRun.Menu("mntCreateBasket_Click"),
                InWindow(Of frmListBasket)(Function(f)
                                               f.btnNew.PerformClick()
                                               f.txtNewBasket.Text = "TWO"
                                               AddScrip(f, "ACME", 60)
                                               AddScrip(f, "BETA", 40)
                                               f.btnSave.PerformClick()
                                               Return True
                                           End Function),
                InWindow(Of frmListBasket)(Function(f)
                                               If f.cboUserBaskets.Items.Count = 0 Then Return False
                                               f.cboUserBaskets.SelectedIndex = 0
                                               f.btnUserBasketGo.PerformClick()
                                               For lintRow As Integer = 0 To f.lsvUser.GetItemCount() - 1
                                                   lobjListed.Add(f.lsvUser.GetItemAt(lintRow, 1) & " " & f.lsvUser.GetItemAt(lintRow, 2))
                                               Next
                                               Return True
                                           End Function),
                ProgramRun.Menu("mntPlaceBasketOrder_Click"),
                InWindow(Of frmAddBasketOrders)(Function(f)
                                                    If f.cboBaskets.Items.Count = 0 Then Return False
                                                    f.cboBaskets.SelectedIndex = 0
                                                    f.nudAmount.Value = 10000
                                                    f.btnGO.PerformClick()
                                                    Return True
                                                End Function),
                InWindow(Of frmAddBasketOrders)(Function(f)
                                                    If f.lsvDefault.GetItemCount() < 2 Then Return False
                                                    For lintRow As Integer = 0 To f.lsvDefault.GetItemCount() - 1
                                                        lobjQuantities.Add(f.lsvDefault.GetItemAt(lintRow, 1) & " " & f.lsvDefault.GetItemAt(lintRow, f.lsvDefault.GetColumnIndex(Constants.OrderBean.f_Units)))
                                                    Next
                                                    f.cboBuySell.SelectedItem = Constants.General.BUY
                                                    f.ctlbackofficeid.SetTxtBackOfficeId = "DEMO"
                                                    f.btnPlaceOrder.PerformClick()
                                                    Return True
                                                End Function),
                Function(main)
                    ' The orders of the server's book, as symbol|token|side|quantity.
                    lobjOrders = ProgramRun.Post(Constants.OrderConstants.URL_LIST_ORDER).Split("~"c).Select(Function(r) String.Join("|", r.Split("|"c).Skip(5).Take(4))).ToList()
                    Return lobjTexts.Any(Function(t) t.Contains(frmAddBasketOrders.ias_Success))
                End Function))
        End Using
        lobjWait.Check()
        Assert.Equal({"ACME 60", "BETA 40"}, lobjListed.OrderBy(Function(r) r))
        Assert.Equal({"ACME 60", "BETA 80"}, lobjQuantities.OrderBy(Function(r) r))
        Assert.Contains("ACME|500|BUY|60", lobjOrders)
        Assert.Contains("BETA|502|BUY|80", lobjOrders)
    End Sub

    ' The masters' NCDEX option on a future (OPTFUT, token 40001), and the user's request to
    ' exercise 10 of it sent as the exercise window sends it; a market watch holding the contract,
    ' its row chosen: Exercise from the menu opens the exercise window for the contract and the
    ' action of an option (exercise), which asks the server and lists the request.
    <Fact>
    Public Sub TheExerciseOfTheScripChosenInTheWatchListsItsRequests()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String), lobjRows As New List(Of String)
        Dim lobjExercise As frmExerciseNCDEX = Nothing
        Dim lobjWatch As frmMultiLegMW_1 = Nothing
        Using New ProgramRun.StandInSetup(True)
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(lobjWait, lobjTexts,
                Function(main)
                    ProgramRun.Post(Constants.OrderConstants.URL_ADD_EXERCISE, Constants.ExerciseBean.f_Token, "40001", Constants.ExerciseBean.f_Symbol, "GUARSEED",
                         Constants.ExerciseBean.f_InstrumentName, "OPTFUT", Constants.ExerciseBean.f_Quantity, "10")
                    ' A watch of one leg (token and last price) with the contract's row, opened as the watch list opens it.
                    Dim lintId As Integer = CInt(New RecordSplitter.RecordHelper(ProgramRun.Post(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH,
                        Constants.MarketWatchBean.f_Name, "Options", Constants.MarketWatchBean.f_NoOfLegs, "1", Constants.MarketWatchBean.f_Field4, "^3^3", Constants.MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS, "2",
                        Constants.MarketWatchFieldBean.f_FieldId & "0", "1", Constants.MarketWatchFieldBean.f_LegId & "0", "0", Constants.MarketWatchFieldBean.f_FMId & "0", "0",
                        Constants.MarketWatchFieldBean.f_FieldId & "1", "3", Constants.MarketWatchFieldBean.f_LegId & "1", "0", Constants.MarketWatchFieldBean.f_FMId & "1", "0")).getField(1, 0))
                    Dim lobjValues() As String = {"1", lintId.ToString(), "3", "3", "40001", "GUARSEED", "", "OPTFUT", "", "", "", "0", "0"}
                    ProgramRun.Post(Constants.MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS, lobjValues.SelectMany(Function(v, i) {"p" & i, v}).ToArray())
                    lobjWatch = New frmMultiLegMW_1() With {.MarketWatchId = lintId, .Text = "Options", .MdiParent = main}
                    lobjWatch.Show()
                    lobjWatch.LoadMultiLegMW(lintId)
                    lobjWatch.ctlMarketWatch.CurRow = 0
                    lobjWatch.Activate()
                    Return True
                End Function,
                ProgramRun.Menu("Exercisemenuitem_Click"),
                InWindow(Of frmExerciseNCDEX)(Function(f)
                                                  If f.ctlList.Items.Count = 0 Then Return False
                                                  lobjExercise = f
                                                  lobjRows.AddRange(f.ctlList.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))))
                                                  ' The watch closes as the user closes it (its question answered).
                                                  f.BeginInvoke(New MethodInvoker(AddressOf lobjWatch.Close))
                                                  Return True
                                              End Function),
                Function(main) lobjWatch.IsDisposed OrElse Not lobjWatch.Visible))
        End Using
        lobjWait.Check()
        Assert.Equal(Constants.General.ORDER_TYPE_EXERCISE, lobjExercise.Status)
        Assert.Equal(40001.0, lobjExercise.Token)
        Assert.Equal({"40001|GUARSEED|OPTFUT|EXERCISE|10"}, lobjRows.Select(Function(r) String.Join("|", r.Split("|"c).Skip(1))))
    End Sub

    ' The ELRANIX stocks page opens at the address that ends with the session's login key.
    <Fact>
    Public Sub TheELRANIXPageOpensWithTheSessionsLoginKey()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lstrAddress As String = Nothing
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, Steps(lobjWait, New List(Of String),
                ProgramRun.Menu("ELRANIXStocksToolStripMenuItem_Click"),
                InWindow(Of frmELRANIXStocks)(Function(f)
                                                  lstrAddress = f.ctlWebBrowser.LocationURL
                                                  Return True
                                              End Function)))
        End Using
        lobjWait.Check()
        Assert.EndsWith(gobjUtilityLoginDetails.LoginKeyValue, lstrAddress)
    End Sub

End Class
