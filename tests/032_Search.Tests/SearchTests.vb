' Tests two search windows against a contracts database that the test writes to a temporary file.
' MakeMasters opens the shared UtilityScript.MastersConnection on that file and fills its
' Contracts table; DropMasters closes the connection and deletes the file, so the first test pairs
' them in Try/Finally. Each form class's shared BusinessLogic is set before that form is created.
' FindList finds a search window's result list, so the test can read the listed rows and select
' one before it clicks OK.
Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class SearchTests

    ''' <summary>
    ''' The GUID gives each run its own file in the temp folder, and New=True in the connection
    ''' string asks for a new database.
    ''' </summary>
    Private Shared ReadOnly mstrMasters As String = Path.Combine(Path.GetTempPath(), "masters_" & Guid.NewGuid().ToString("N") & ".db")

    ' The NSE derivatives of a masters database of the test's own (exchange 2, market 2): two NIFTY
    ' options and a BANKNIFTY future.
    Private Shared Sub MakeMasters()
        ' The shared connection is replaced, so the contracts the search lists come only from the
        ' rows written below.
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & mstrMasters & ";Version=3;New=True;")
        UtilityScript.MastersConnection.Open()
        Using lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, " & _
                "NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE REAL, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, " & _
                "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER)"
            lobjCommand.ExecuteNonQuery()
            ' The three statements run as one command. A search for NIFTY is expected to list ids
            ' 1 and 2 only, so the BANKNIFTY row, whose symbol contains NIFTY, must not match.
            lobjCommand.CommandText = "INSERT INTO Contracts VALUES (1, 35001, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY', 1);" & _
                "INSERT INTO Contracts VALUES (2, 35002, 'OPTIDX', 'NIFTY', 1242000000, 1900000, 'PE', '30-May-2019', 75, 5, 'NIFTY', 2);" & _
                "INSERT INTO Contracts VALUES (3, 35003, 'FUTIDX', 'BANKNIFTY', 1240000000, 0, 'XX', '29-Apr-2019', 20, 5, 'BANKNIFTY', 3)"
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Sub DropMasters()
        ' The connection is closed first, because an open connection keeps the file in use and
        ' File.Delete would fail.
        UtilityScript.GetInstance.DisConnectMasters()
        File.Delete(mstrMasters)
    End Sub

    ''' <summary>
    ''' Only direct children are checked. If no list is found, it returns Nothing and the test fails
    ''' at GetItemCount.
    ''' </summary>
    Private Shared Function FindList(ByVal pobjParent As Control) As InheritedList.InheritedVirtualListfast
        For Each lobjControl As Control In pobjParent.Controls
            If TypeOf lobjControl Is InheritedList.InheritedVirtualListfast Then Return CType(lobjControl, InheritedList.InheritedVirtualListfast)
        Next
        Return Nothing
    End Function

    ' The contract search as the main window reopens it for a caller: the symbol typed there lists
    ' its contracts of the chosen exchange and market, OK hands the chosen one on to the caller in
    ' the event's arguments; a symbol that is not there lists nothing.
    <Fact>
    Public Sub AContractSearchListsTheTypedSymbolAndHandsOnTheChosenContract()
        Try
            MakeMasters()
            Search.frmSearchContracts.BusinessLogic = BusinessLogic.GetInstance()
            ' The plain caller form is used only as the object that the event arguments must hand
            ' back.
            Using lobjCaller As New Form, lobjSearch As New Search.frmSearchContracts
                Dim lobjChosen As New List(Of Long)
                Dim lobjArgs As Search.ISearchEventArgs = Nothing
                ' The handler keeps the arguments and the token of each chosen script, so the
                ' checks after the OK click can read them.
                AddHandler lobjSearch.SelectionFinished, Sub(sender, e)
                                                             lobjArgs = e
                                                             For Each lobjScript As IScript In e.Script
                                                                 lobjChosen.Add(lobjScript.Token)
                                                             Next
                                                         End Sub
                lobjSearch.Caller = lobjCaller
                lobjSearch.ReceiveFunctionName = "ReceiveScrips"
                lobjSearch.Show()
                ' Exchange 2 and market 2 are set after Show and before FindScrip.
                lobjSearch.ExchangeId = 2
                lobjSearch.MarketId = 2

                Dim lobjList As InheritedList.InheritedVirtualListfast = FindList(lobjSearch)
                lobjSearch.FindScrip("NIFTY")
                ' The first column of each row holds the contract id; rows are read in list order,
                ' which is sorted before it is compared.
                Dim lstrIds As String() = (From lintRow In Enumerable.Range(0, lobjList.GetItemCount()) Select lobjList.Items(lintRow).Text).ToArray
                Assert.Equal({"1", "2"}, lstrIds.OrderBy(Function(s) s).ToArray)

                ' The row is chosen by the position of id "2" as read, so row order does not
                ' matter; its token is 35002.
                lobjList.SelectedIndices.Add(Array.IndexOf(lstrIds, "2"))
                lobjSearch.AcceptButton.PerformClick()
                Assert.Equal({35002L}, lobjChosen.ToArray)
                Assert.Same(lobjCaller, lobjArgs.Caller)
                Assert.Equal("ReceiveScrips", lobjArgs.ReceiveScripFuncName)
            End Using

            ' A second window with no caller: RELIANCE is not in the table, so nothing is listed.
            Using lobjSearch As New Search.frmSearchContracts
                lobjSearch.Show()
                lobjSearch.ExchangeId = 2
                lobjSearch.MarketId = 2
                lobjSearch.FindScrip("RELIANCE")
                Assert.Equal(0, FindList(lobjSearch).GetItemCount())
            End Using
        Finally
            DropMasters()
        End Try
    End Sub

    ' The market statistics search opened inside the main window hides itself when the user closes
    ' it, but lets the main window close.
    <Fact>
    Public Sub TheMainWindowClosesOverAnOpenMarketStatisticsSearch()
        Search.frmMarketStatistics.BusinessLogic = BusinessLogic.GetInstance()
        Using lobjMain As New Form With {.IsMdiContainer = True}, lobjStatistics As New Search.frmMarketStatistics
            lobjMain.Show()
            lobjStatistics.MdiParent = lobjMain
            lobjStatistics.Show()
            ' The child is shown inside the main window when the main window is closed; Visible
            ' being False shows that the child's hiding did not cancel the close.
            lobjMain.Close()
            Assert.False(lobjMain.Visible)
        End Using
    End Sub

End Class
