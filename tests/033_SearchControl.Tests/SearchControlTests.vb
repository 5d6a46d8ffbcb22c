Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Utilities.UtilitiesHelper
Imports Xunit

Public Class SearchControlTests

    Private Shared ReadOnly mstrMasters As String = Path.Combine(Path.GetTempPath(), "masters_" & Guid.NewGuid().ToString("N") & ".db")

    ' The session's exchanges as the login hands them on: NSE (2) with its equity (1) market and
    ' EQUITY segment, and its derivative (2) market with the FUTURES and OPTIONS segments.
    Private Shared Sub InitializeEMS()
        Dim lintExchanges(7) As Integer
        Dim lintMarkets(7, 9) As Integer
        Dim lintSegments(7, 9, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintMarkets(2, 2) = 2
        lintSegments(2, 1, 1) = 1
        lintSegments(2, 2, 2) = 2
        lintSegments(2, 2, 3) = 3
        UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 9, 6, Nothing)
    End Sub

    ' The NSE derivatives of the masters: two NIFTY options of two expiry dates, a BANKNIFTY future.
    Private Shared Sub MakeMasters()
        UtilityScript.MastersConnection = New SQLiteConnection("Data Source=" & mstrMasters & ";Version=3;New=True;")
        UtilityScript.MastersConnection.Open()
        Using lobjCommand As SQLiteCommand = UtilityScript.MastersConnection.CreateCommand()
            lobjCommand.CommandText = "CREATE TABLE Contracts (NCNID INTEGER, NCNTOKEN INTEGER, NCNINSTRUMENTNAME TEXT, NCNSYMBOL TEXT, " & _
                "NCNEXPIRYDATE INTEGER, NCNSTRIKEPRICE REAL, NCNOPTIONTYPE TEXT, DisplayExpiryDate TEXT, NCNBoardLotQuantity INTEGER, " & _
                "NCNTickSize INTEGER, NCNName TEXT, NCNSequenceId INTEGER)"
            lobjCommand.ExecuteNonQuery()
            lobjCommand.CommandText = "INSERT INTO Contracts VALUES (1, 35001, 'OPTIDX', 'NIFTY', 1240000000, 1850000, 'CE', '29-Apr-2019', 75, 5, 'NIFTY', 1);" & _
                "INSERT INTO Contracts VALUES (2, 35002, 'OPTIDX', 'NIFTY', 1242000000, 1900000, 'PE', '30-May-2019', 75, 5, 'NIFTY', 2);" & _
                "INSERT INTO Contracts VALUES (3, 35003, 'FUTIDX', 'BANKNIFTY', 1240000000, 0, 'XX', '29-Apr-2019', 20, 5, 'BANKNIFTY', 3)"
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    Private Shared Function Boxes(ByVal pobjParent As Control) As IEnumerable(Of GUI.AutoCompleteTextBox)
        Dim lobjBoxes As New List(Of GUI.AutoCompleteTextBox)
        For Each lobjChild As Control In pobjParent.Controls
            If TypeOf lobjChild Is GUI.AutoCompleteTextBox Then lobjBoxes.Add(CType(lobjChild, GUI.AutoCompleteTextBox))
            lobjBoxes.AddRange(Boxes(lobjChild))
        Next
        Return lobjBoxes
    End Function

    ' A report screen's scrip selector: it lists the session's exchanges; choosing NSE lists that
    ' exchange's markets, choosing its derivative market lists the market's symbols and expiry
    ' dates from the masters, and the screen reads the choice as exchange and market ids and the
    ' chosen expiry's stored date, the filter it sends.
    <Fact>
    Public Sub TheChosenExchangeMarketAndExpiryReachTheScreen()
        InitializeEMS()
        MakeMasters()
        Using lobjForm As New Form()
            Dim lobjSearch As New SearchControl.SearchControl()
            lobjSearch.ShowExpiryDate = True
            lobjSearch.Dock = DockStyle.Fill
            lobjForm.Controls.Add(lobjSearch)
            lobjForm.Show()
            Application.DoEvents()

            lobjSearch.SelectedExchangeId = "1"
            Assert.Equal("NSE", lobjSearch.selectedExchange)
            Assert.Equal("2", lobjSearch.SelectedExchangeId)
            lobjSearch.selectedMarket = "DERIVATIVE"
            Assert.Equal("2", lobjSearch.SelectedMarketId)
            lobjSearch.selectedSegment = "OPTIONS"
            Assert.Equal("3", lobjSearch.SelectedSegmentId)

            Dim lobjSymbols As GUI.AutoCompleteTextBox = Nothing
            Dim ldtmUntil As Date = Now.AddSeconds(10)
            While lobjSymbols Is Nothing AndAlso Now < ldtmUntil
                Application.DoEvents()
                Threading.Thread.Sleep(50)
                lobjSymbols = Boxes(lobjSearch).FirstOrDefault(Function(b) b.Choices.Length > 0)
            End While
            Assert.Equal(New String() {"BANKNIFTY", "NIFTY"}, lobjSymbols.Choices)
            lobjSearch.SelectedSymbol = "NIFTY"
            Assert.Equal("NIFTY", lobjSearch.SelectedSymbol)

            lobjSearch.SelectedDisplayExpiryDate = "30-May-2019"
            Assert.Equal(1242000000L, lobjSearch.SelectedLongExpiryDate)
        End Using
        UtilityScript.GetInstance.DisConnectMasters()
        File.Delete(mstrMasters)
    End Sub

End Class
