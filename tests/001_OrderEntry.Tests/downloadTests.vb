Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The download and account windows of the ribbon, each opened by the handler that the ribbon's
''' event calls in the logged-in program, filled and pressed as the user does, against the stand-in
''' trading server: what each writes, lists or shows of the server's answer is read.
''' </summary>
Public Class downloadTests

    ''' <summary>A step that waits until a message holding the text has shown.</summary>
    Friend Shared Function Shown(ByVal pobjTexts As List(Of String), ByVal pstrText As String) As Func(Of frmMDI, Boolean)
        Return Function(main) pobjTexts.Any(Function(t) t.Contains(pstrText))
    End Function

    ''' <summary>A deposit paid into the account on the server, as the deposit window sends it.</summary>
    Private Shared Function Deposit(ByVal pstrAccount As String, ByVal pstrAmount As String) As Func(Of frmMDI, Boolean)
        Return Function(main)
                   ProgramRun.Post(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, Constants.UserDepositBean.f_UsBackOfficeId, pstrAccount,
                                   Constants.UserDepositBean.f_Exchange, Constants.General.EX_NSE_VALUE, Constants.UserDepositBean.f_Market, Constants.General.MKT_EQUITY_VALUE,
                                   Constants.UserDepositBean.f_Segment, "", Constants.UserDepositBean.f_Deposit, pstrAmount)
                   Return True
               End Function
    End Function

    ' The touchline download of a market watch the user saved (read at the login) writes the
    ' touchline of its scrip, as the server gives it after its last trade, to the window's file.
    <Fact>
    Public Sub TheTouchlineDownloadWritesTheTouchlinesOfTheWatchsScrips()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrFile As String = Path.Combine(Environment.CurrentDirectory, frmDownloadTouchLineScripts.TOUCHLINEFILENAME)
        Dim lobjLines As String() = {}
        Try
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    Function(main)
                        mwTests.MakeWatch("Futures")
                        mwTests.Trade("35001", "105.25")
                        Return True
                    End Function))
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    ProgramRun.Menu("mntDownloadTouchLineScripts_Click"),
                    basketTests.InWindow(Of frmDownloadTouchLineScripts)(Function(f)
                                                                 f.cmbMarketWatch.SelectedItem = "Futures"
                                                                 f.btnDownloadTouchLine.PerformClick()
                                                                 Return True
                                                             End Function),
                    Shown(lobjTexts, frmDownloadTouchLineScripts.CTouchLineCompleted)))
            End Using
            lobjWait.Check()
            lobjLines = File.ReadAllLines(lstrFile)
        Finally
            File.Delete(lstrFile)
        End Try
        ' A touchline: code, time, exchange, market, token ..., the last price in paise at 8.
        Dim lobjTouchline As String() = lobjLines.Single(Function(l) l.StartsWith("61|")).Split("|"c)
        Assert.Equal({"2", "2", "35001", "10525"}, {lobjTouchline(2), lobjTouchline(3), lobjTouchline(4), lobjTouchline(8)})
    End Sub

    ' A touchline download that the server refuses (a watch it doesn't hold) shows the refusal and
    ' leaves the touchline file of an earlier download as it was.
    <Fact>
    Public Sub ARefusedTouchlineDownloadKeepsTheEarlierFile()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrFile As String = Path.Combine(Environment.CurrentDirectory, frmDownloadTouchLineScripts.TOUCHLINEFILENAME)
        Dim lstrKept As String = Nothing
        Try
            File.WriteAllText(lstrFile, "61|earlier")
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    ProgramRun.Menu("mntDownloadTouchLineScripts_Click"),
                    basketTests.InWindow(Of frmDownloadTouchLineScripts)(Function(f)
                                                                 f.cmbMarketWatch.Text = "Unsaved"
                                                                 f.btnDownloadTouchLine.PerformClick()
                                                                 Return True
                                                             End Function),
                    Shown(lobjTexts, "No market watch")))
            End Using
            lobjWait.Check()
            lstrKept = File.ReadAllText(lstrFile)
        Finally
            File.Delete(lstrFile)
        End Try
        Assert.Equal("61|earlier", lstrKept)
    End Sub

    ' The order download of the user's account on NSE equity gets the account's order as an
    ' order file, which it names by the order's number for saving; the save dialog's filter is a
    ' placeholder that no dialog takes, so the download stops there with its error message.
    <Fact>
    Public Sub TheOrderDownloadTakesTheAccountsOrderFileToItsSave()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrSaved As String = Nothing
        Dim lstrFolder As String = Application.StartupPath & frmDownloadOrders.String_1
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                Function(main)
                    ProgramRun.Post(Constants.OrderConstants.URL_ADD_ORDER, Constants.OrderBean.f_BuySellIndicator, Constants.General.BUY, Constants.OrderBean.f_Volume, "10",
                                    Constants.OrderBean.f_Price, "100", Constants.OrderBean.f_Token, "22", Constants.OrderBean.f_Symbol, "ACC",
                                    Constants.OrderBean.f_Exchange, Constants.General.EX_NSE, Constants.OrderBean.f_Market, Constants.General.MKT_EQUITY_VALUE)
                    Return True
                End Function,
                ProgramRun.Menu("DownloadOrdersToolStripMenuItem_Click"),
                basketTests.InWindow(Of frmDownloadOrders)(Function(f)
                                                   f.ctlBackOffice.SetTxtBackOfficeId = "DEMO"
                                                   f.cboExchange.SelectedItem = Constants.General.EX_NSE
                                                   f.cboMarket.SelectedItem = Constants.General.MKT_EQUITY
                                                   f.btnDownload.PerformClick()
                                                   Return True
                                               End Function),
                basketTests.InWindow(Of frmDownloadOrders)(Function(f)
                                                   If lobjTexts.Count = 0 Then Return False
                                                   lstrSaved = f.SaveDwnldOrders.FileName
                                                   Return True
                                               End Function)))
        End Using
        ' The window's folder for the files, which it makes before it asks.
        If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder)
        lobjWait.Check()
        Assert.Equal("1001.txt", lstrSaved)
        Assert.Contains(frmDownloadOrders.String_20, lobjTexts.Single())
    End Sub

    ' The bank transaction download of the user's account writes the deposits paid into it, a
    ' line each as the server lists them, to the window's file.
    <Fact>
    Public Sub TheBankTransactionDownloadWritesTheAccountsDeposits()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrFolder As String = Path.GetDirectoryName(Application.StartupPath)
        Dim lstrPattern As String = Path.GetFileName(Application.StartupPath) & frmDownloadBankTransaction.CSV_PREFIX & "DEMO*" & frmDownloadBankTransaction.ALLUSERS
        Dim lobjLines As String() = {}
        Try
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    Deposit("DEMO", "5000"),
                    Deposit("OTHER", "700"),
                    ProgramRun.Menu("DownloadBankTransactionsToolStripMenuItem_Click"),
                    basketTests.InWindow(Of frmDownloadBankTransaction)(Function(f)
                                                                f.ctlBackOffice.SetTxtBackOfficeId = "DEMO"
                                                                f.dtpStartDateTime.Checked = False
                                                                f.dtpEndDateTime.Checked = False
                                                                f.btnDownload.PerformClick()
                                                                Return True
                                                            End Function),
                    Shown(lobjTexts, frmDownloadBankTransaction.BANK_TRANSACTIONS_DOWNLOADED)))
            End Using
            lobjWait.Check()
            lobjLines = File.ReadAllLines(Directory.GetFiles(lstrFolder, lstrPattern).Single())
        Finally
            For Each lstrFile As String In Directory.GetFiles(lstrFolder, lstrPattern) : File.Delete(lstrFile) : Next
            If Directory.Exists(Application.StartupPath & Constants.SearchConstants.BANK_TRANSACTION_FILE_FOLDER) Then Directory.Delete(Application.StartupPath & Constants.SearchConstants.BANK_TRANSACTION_FILE_FOLDER)
        End Try
        Assert.Equal({"1|DEMO|" & Constants.General.EX_NSE_VALUE & "|" & Constants.General.MKT_EQUITY_VALUE & "||5000.00"}, lobjLines)
    End Sub

    ' The payment release of a bank on a date saves, in the window's folder, the file of each
    ' account paid that the server releases, and names it in its message.
    <Fact>
    Public Sub ThePaymentReleaseSavesTheFilesOfTheAccountsPaid()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrFolder As String = Application.StartupPath & frmDownloadPaymentRelease.PDF
        Dim lstrDay As String = Date.Today.ToString("yyyyMMdd")
        Dim lobjFiles As New Dictionary(Of String, String)
        Try
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    Deposit("DEMO", "5000"),
                    ProgramRun.Menu("DownloadPaymentReleaseToolStripMenuItem_Click"),
                    basketTests.InWindow(Of frmDownloadPaymentRelease)(Function(f)
                                                               If f.cboBank.Items.Count = 0 Then Return False
                                                               f.cboBank.SelectedIndex = f.cboBank.FindStringExact("NSDL")
                                                               f.dtpDateTime.Checked = True
                                                               f.btnDownload.PerformClick()
                                                               Return True
                                                           End Function),
                    Shown(lobjTexts, frmDownloadPaymentRelease.eFileSaved)))
            End Using
            lobjWait.Check()
            For Each lstrFile As String In Directory.GetFiles(lstrFolder)
                lobjFiles(Path.GetFileName(lstrFile)) = File.ReadAllText(lstrFile)
            Next
        Finally
            If Directory.Exists(lstrFolder) Then Directory.Delete(lstrFolder, True)
        End Try
        Dim lstrName As String = "PAY_1_" & lstrDay & "_DEMO.csv"
        Assert.Equal({lstrName}, lobjFiles.Keys)
        Assert.Equal("1," & Constants.General.EX_NSE_VALUE & "," & Constants.General.MKT_EQUITY_VALUE & ",,5000.00", lobjFiles(lstrName))
        Assert.Contains(lstrName, lobjTexts.Single())
    End Sub

    ' Two DMAT account numbers added to the user's account in the DMAT window are listed by the
    ' window from the server, the first as the main one; the first, checked and edited, is changed.
    <Fact>
    Public Sub DmatAccountNumbersAddedAreListedAndOneEditedIsChanged()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lobjLists As New List(Of String)
        Dim lstrEdited As String = Nothing
        Dim lobjAdd = Function(pstrNumber As String) basketTests.InWindow(Of frmAddDMatAccountNumber)(Function(f)
                                                                                               f.btnADD.PerformClick()
                                                                                               f.txtAccountNumber.Text = pstrNumber
                                                                                               f.btnAddAccountNo.PerformClick()
                                                                                               Return True
                                                                                           End Function)
        ' The list once it shows the number given first: its rows, each number and main flag.
        Dim lobjListed = Function(pstrFirst As String) basketTests.InWindow(Of frmAddDMatAccountNumber)(Function(f)
                                                                                                 If f.lstListView.Items.Count < 2 OrElse f.lstListView.Items(0).Text <> pstrFirst Then Return False
                                                                                                 lobjLists.Add(String.Join(", ", f.lstListView.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(0).Text & " " & i.SubItems(1).Text)))
                                                                                                 Return True
                                                                                             End Function)
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                ProgramRun.Menu("AddDMATAccountNumberToolStripMenuItem_Click"),
                basketTests.InWindow(Of frmAddDMatAccountNumber)(Function(f)
                                                         f.ctlBackOfficeIdControl.SetTxtBackOfficeId = "DEMO"
                                                         Return True
                                                     End Function),
                lobjAdd("IN30012345678901"),
                lobjAdd("IN30012345678902"),
                lobjListed("IN30012345678901"),
                basketTests.InWindow(Of frmAddDMatAccountNumber)(Function(f)
                                                         f.lstListView.Items(0).Checked = True
                                                         f.btnEDIT.PerformClick()
                                                         lstrEdited = f.txtAccountNumber.Text
                                                         f.txtAccountNumber.Text = "IN30012345678909"
                                                         f.btnEditAccountNo.PerformClick()
                                                         Return True
                                                     End Function),
                lobjListed("IN30012345678909")))
        End Using
        lobjWait.Check()
        Assert.Equal({"IN30012345678901 Y, IN30012345678902 N", "IN30012345678909 Y, IN30012345678902 N"}, lobjLists)
        Assert.Equal("IN30012345678901", lstrEdited)
        Assert.Equal({frmAddDMatAccountNumber.ADD_SUCCESS, frmAddDMatAccountNumber.ADD_SUCCESS, frmAddDMatAccountNumber.EDIT_SUCCESS},
                     lobjTexts.Select(Function(t) If(t.Contains(frmAddDMatAccountNumber.EDIT_SUCCESS), frmAddDMatAccountNumber.EDIT_SUCCESS, If(t.Contains(frmAddDMatAccountNumber.ADD_SUCCESS), frmAddDMatAccountNumber.ADD_SUCCESS, t))))
    End Sub

End Class

''' <summary>
''' The SLB windows of the ribbon against the stand-in trading server, after a lending and a
''' borrowing of one scrip have traded in its SLB market: the open interest lists it, and the
''' position download brings the market's position file.
''' </summary>
Public Class slbTests

    ''' <summary>A borrow (buy) and a lend (sell) of 10 ACC (token 22) in NSE's SLB market, which trade.</summary>
    Private Shared Function Traded(ByVal main As frmMDI) As Boolean
        For Each lstrSide As String In {Constants.General.BUY, Constants.General.SELL}
            ProgramRun.Post(Constants.OrderConstants.URL_ADD_ORDER, Constants.OrderBean.f_BuySellIndicator, lstrSide, Constants.OrderBean.f_Volume, "10",
                            Constants.OrderBean.f_Price, "2.50", Constants.OrderBean.f_Token, "22", Constants.OrderBean.f_Symbol, "ACC",
                            Constants.OrderBean.f_Exchange, Constants.General.EX_NSE, Constants.OrderBean.f_Market, Constants.General.MKT_SLB_VALUE)
        Next
        Return True
    End Function

    ' The SLB open interest lists, as it opens, the scrip's open interest: the quantity borrowed.
    <Fact>
    Public Sub TheOpenInterestListsTheQuantityBorrowedOfTheScrip()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrRow As String = Nothing
        Using New ProgramRun.StandInSetup()
            ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                AddressOf Traded,
                ProgramRun.Menu("mnuMySLBOI_Click"),
                basketTests.InWindow(Of frmListSLBOI)(Function(f)
                                                            If f.ctlSLBOI.GetItemCount() = 0 Then Return False
                                                            lstrRow = String.Join(" ", Enumerable.Range(0, 4).Select(Function(c) f.ctlSLBOI.GetItemAt(0, c)))
                                                            Return True
                                                        End Function)))
        End Using
        lobjWait.Check()
        Assert.Equal(Constants.General.EX_NSE & " ACC 22 10", lstrRow)
    End Sub

    ' The SLB position download fetches the position archive from the session's server and
    ' unpacks the market's position file beside the program: the user borrowed and lent 10 ACC.
    <Fact>
    Public Sub ThePositionDownloadUnpacksTheMarketsPositionFile()
        Dim lobjWait As New ProgramRun.Wait()
        Dim lobjTexts As New List(Of String)
        Dim lstrFile As String = Path.Combine(Application.StartupPath, "SLBPOS.csv")
        Dim lobjLines As String() = {}
        Try
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, basketTests.Steps(lobjWait, lobjTexts,
                    AddressOf Traded,
                    ProgramRun.Menu("mnuMySLBNewTradeDWD_Click"),
                    Function(main) File.Exists(lstrFile)))
            End Using
            lobjWait.Check()
            lobjLines = File.ReadAllLines(lstrFile)
        Finally
            File.Delete(lstrFile)
        End Try
        Assert.Equal({"DEMO," & Constants.General.EX_NSE & ",ACC,22,10,10,0"}, lobjLines.Skip(1))
        Assert.False(File.Exists(Path.Combine(Application.StartupPath, "SLBPOS.zip")))
    End Sub

End Class
