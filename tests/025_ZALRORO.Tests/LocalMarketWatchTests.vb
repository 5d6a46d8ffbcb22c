' Tests local market-watch storage against a per-user copy of the screen-fields database.
' WithWatchDatabase builds the template from LocalMarketWatch.sql, opens the user's copy and
' passes that one connection to each case as a lambda. Afterwards it deletes the database files
' and the user folder. In each case a watch is added first, and its Id, read after AddMarketWatch,
' then ties the controller, tokens or fields to it. Each case passes a different user id, so each
' gets its own user folder.
Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports Utilities
Imports ZALRORO.LocalMarketWatch
Imports Xunit

Public Class LocalMarketWatchTests

    ''' <summary>
    ''' Every token gets exchange and segment 2, so tokens differ only by row, leg and token number.
    ''' </summary>
    Private Shared Function Token(ByVal pintRow As Integer, ByVal pintLeg As Integer, ByVal pintToken As Integer) As MarketWatchToken
        Return New MarketWatchToken With {.RowNumber = pintRow, .LegId = pintLeg, .ExchangeId = 2, .SegmentId = 2, .Token = pintToken}
    End Function

    ' A two-leg market watch whose scrips are saved through the controller, as the arbitrage
    ' market watch saves them, is read back by a controller opened on it: its tokens, laid out by
    ' row and leg. The user's database is the template with the shipped schema, as the screens copy it.
    <Fact>
    Public Sub MarketWatchSavedThroughTheControllerIsReadBackWithItsTokens()
        WithWatchDatabase(424243, Sub(pobjConnection)
                                      Dim lobjWatch As New MarketWatch With {.Name = "SPREAD", .UserId = 424243, .NoOfLegs = 2}
                                      Assert.True(MarketWatch.AddMarketWatch(pobjConnection, lobjWatch))

                                      Dim lobjController As New MarketWatchController(424243, pobjConnection, lobjWatch.Id)
                                      Dim lobjTokens As New MarketWatchTokensCollection
                                      ' Row 0 gets both legs and row 1 only leg 0, which leaves a
                                      ' gap at row 1, leg 1 for the read-back to show.
                                      For Each lobjToken As MarketWatchToken In {Token(0, 0, 500), Token(0, 1, 600), Token(1, 0, 700)}
                                          ' Ties each token to the watch through the Id the add
                                          ' gave it.
                                          lobjToken.MarketWatchId = lobjWatch.Id
                                          lobjTokens.Add(lobjToken)
                                      Next
                                      ' The new collection replaces the controller's tokens before
                                      ' SaveMarketWatchTokens writes them.
                                      lobjController.MarketWatchTokens = lobjTokens
                                      Assert.True(lobjController.SaveMarketWatchTokens())

                                      ' A second controller on the same connection and Id loads
                                      ' the watch and tokens again rather than reusing the first
                                      ' controller.
                                      Dim lobjReadBack As New MarketWatchController(424243, pobjConnection, lobjWatch.Id)
                                      Assert.Equal("SPREAD", lobjReadBack.MarketWatch.Name)
                                      Assert.Equal(3, lobjReadBack.MarketWatchTokens.Count)
                                      ' MWTokensRowWise is indexed by row, then leg: (0)(0) is
                                      ' 500, (0)(1) is 600 and (1)(0) is 700.
                                      Assert.Equal(500, lobjReadBack.MWTokensRowWise(0)(0).Token)
                                      Assert.Equal(600, lobjReadBack.MWTokensRowWise(0)(1).Token)
                                      Assert.Equal(700, lobjReadBack.MWTokensRowWise(1)(0).Token)
                                      ' A leg with no saved token reads back as Nothing, not as a
                                      ' missing index.
                                      Assert.Null(lobjReadBack.MWTokensRowWise(1)(1))
                                  End Sub)
    End Sub

    ' Opens a fresh copy of the user's database with the shipped schema, runs the case, and
    ' removes the files again.
    Private Shared Sub WithWatchDatabase(ByVal plngUser As Long, ByVal pobjCase As Action(Of SQLiteConnection))
        ' The template and the user's copy share this name.
        Dim lstrName As String = Constants.General.DATABASE_USER_SCREEN_FIELDS
        Dim lobjTemplate As SQLiteConnection = Nothing
        Dim lobjConnection As SQLiteConnection = Nothing
        Try
            ' Opens the template that cleanup later deletes from the startup path; the schema is
            ' run on it before any user copy is made.
            Assert.True(LocalDbUtility.OpenDatabase(lobjTemplate, lstrName, True))
            Using lobjCommand As SQLiteCommand = lobjTemplate.CreateCommand()
                ' The schema script is read from the folder of the assembly holding MarketWatch,
                ' so it has to be deployed beside that assembly.
                lobjCommand.CommandText = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(MarketWatch).Assembly.Location), "LocalMarketWatch.sql"))
                lobjCommand.ExecuteNonQuery()
            End Using
            ' The template is closed before OpenUserSpecificDatabase opens the user's copy.
            lobjTemplate.Close()
            Assert.True(LocalDbUtility.OpenUserSpecificDatabase(lobjConnection, plngUser, lstrName))
            pobjCase(lobjConnection)
        Finally
            ' The template may already be closed here; both connections are closed before their
            ' files are deleted.
            If lobjTemplate IsNot Nothing Then lobjTemplate.Close()
            If lobjConnection IsNot Nothing Then lobjConnection.Close()
            ' Removes the template and the screens database from the startup path whether the case
            ' passed or failed.
            For Each lstrFile As String In {lstrName, Constants.General.DATABASE_SCREENS}
                File.Delete(Path.Combine(Application.StartupPath, lstrFile & ".db"))
            Next
            Dim lstrUserFolder As String = Path.Combine(Application.StartupPath, CStr(plngUser))
            ' The user's folder is named by the user id and is removed with everything in it.
            If Directory.Exists(lstrUserFolder) Then Directory.Delete(lstrUserFolder, True)
        End Try
    End Sub

    ' A renamed watch list is stored under its new name and is listed among the user's lists.
    <Fact>
    Public Sub RenamedMarketWatchIsListedUnderItsNewNameForItsUser()
        WithWatchDatabase(424244, Sub(pobjConnection)
                                      Dim lobjWatch As New MarketWatch With {.Name = "SPREAD", .UserId = 424244, .NoOfLegs = 2}
                                      Assert.True(MarketWatch.AddMarketWatch(pobjConnection, lobjWatch))
                                      lobjWatch.Name = "CALENDAR"
                                      Assert.True(MarketWatch.EditMarketWatch(pobjConnection, lobjWatch))
                                      ' GetMarketWatches for the user is indexed with the watch's
                                      ' Id to find the renamed entry.
                                      Assert.Equal("CALENDAR", MarketWatch.GetMarketWatches(pobjConnection, 424244)(lobjWatch.Id).Name)
                                  End Sub)
    End Sub

    ' Once the list's last row is deleted and the tokens saved, the row layout holds no rows.
    <Fact>
    Public Sub RowLayoutIsEmptyAfterTheLastRowIsDeleted()
        WithWatchDatabase(424245, Sub(pobjConnection)
                                      Dim lobjWatch As New MarketWatch With {.Name = "PAIR", .UserId = 424245, .NoOfLegs = 2}
                                      Assert.True(MarketWatch.AddMarketWatch(pobjConnection, lobjWatch))
                                      Dim lobjController As New MarketWatchController(424245, pobjConnection, lobjWatch.Id)
                                      Dim lobjToken As MarketWatchToken = Token(0, 0, 500)
                                      lobjToken.MarketWatchId = lobjWatch.Id
                                      lobjController.MarketWatchTokens = New MarketWatchTokensCollection From {lobjToken}
                                      Assert.True(lobjController.SaveMarketWatchTokens())
                                      ' After one token is saved, the layout holds exactly one
                                      ' row.
                                      Assert.Single(lobjController.MWTokensRowWise)
                                      ' Deleting row 0 is followed by saving an empty collection,
                                      ' and the layout is checked only after that save.
                                      Assert.True(lobjController.DeleteMarketWatchRow(lobjWatch.Id, 0))
                                      lobjController.MarketWatchTokens = New MarketWatchTokensCollection
                                      ' This save's result is not asserted; only the layout after
                                      ' it is.
                                      lobjController.SaveMarketWatchTokens()
                                      Assert.Empty(lobjController.MWTokensRowWise)
                                  End Sub)
    End Sub

    ' A saved column moved to another position keeps that position when the fields are saved again.
    <Fact>
    Public Sub MovedColumnKeepsItsNewPositionWhenSavedAgain()
        WithWatchDatabase(424246, Sub(pobjConnection)
                                      ' No watch is added in this case; the field rows use
                                      ' MarketWatchId 7 directly.
                                      Dim lobjField As New MarketWatchField With {.MarketWatchId = 7, .FieldId = 12, .Selected = True}
                                      Dim lobjFields As New MarketWatchFieldsCollection From {lobjField}
                                      Assert.True(MarketWatchField.AddFields(pobjConnection, lobjFields, True))
                                      ' Position changes on the same object the collection holds,
                                      ' so EditFields sees the new value.
                                      lobjField.Position = 9
                                      Assert.True(MarketWatchField.EditFields(pobjConnection, lobjFields))
                                      ' The fields read for watch 7 are indexed with 0 and field
                                      ' id 12 to reach the saved field.
                                      Assert.Equal(9, MarketWatchField.GetFields(pobjConnection, 7, Nothing)(0, 12).Position)
                                  End Sub)
    End Sub
End Class
