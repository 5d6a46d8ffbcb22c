Imports System.Windows.Forms
Imports ZALRORO
Imports Xunit

Public Class StrategyDetailsTests

    ' A strategy written to a list by PopulateListView is read back from its checked row by
    ' PopulateObject: each cell sits at its column's index and numeric codes stay as written.
    <Fact>
    Public Sub StrategyWrittenToTheListIsReadBackFromItsCheckedRow()
        Using lobjList As New ListView With {.CheckBoxes = True}
            Dim lobjWritten As New StrategyDetails With {.Strategy_Id = 7, .Strategy_Name = "SPREAD", .Status = "A", .User_For_Strategy = "BO1", .UserId = 42, .Pro_Cli = 1, .ExchangeId = 2, .MarketId = "3", .Token = 500, .Qty = 10, .Frequency = 2, .Id = 9}
            lobjWritten.PopulateListView(lobjList)
            lobjList.Items(0).Checked = True

            Dim lobjRead As New StrategyDetails
            lobjRead.PopulateObject(lobjList)
            Assert.Equal("SPREAD", lobjRead.Strategy_Name)
            Assert.Equal(42L, lobjRead.UserId)
            Assert.Equal(1S, lobjRead.Pro_Cli)
            Assert.Equal(2S, lobjRead.Frequency)
            Assert.Equal(9L, lobjRead.Id)
        End Using
    End Sub
End Class
