Imports System.Windows.Forms
Imports InheritedList
Imports Xunit

Public Class InheritedListTests

    ' A server reply: status|message|rows|columns|totals row, then names, types, widths,
    ' positions, then the rows.
    Private Const REPLY As String = "0||3|3|-1~SYMBOL|QTY|PRICE~S|N|N~80|60|60~0|1|2~" &
                                    "INFY|20|1500.5~ACC|5|99.25~TCS|100|3200"

    ' InheritedList shows the rows of a reply and sorts them when a column header is clicked:
    ' a numeric column numerically, largest first, reversed by a second click; a text column
    ' alphabetically.
    <Fact>
    Public Sub ListShowsTheRowsAndSortsOnAColumnClick()
        Using lobjForm As New Form, lobjList As New InheritedList.InheritedList
            lobjForm.Controls.Add(lobjList)
            lobjForm.Show()
            lobjList.SetMessage(REPLY)
            Assert.Equal({"SYMBOL", "QTY", "PRICE"}, (From c As ColumnHeader In lobjList.Columns Select c.Text).ToArray)
            Assert.Equal({"INFY", "ACC", "TCS"}, Cells(lobjList, 0))

            ClickColumn(lobjList, 1)
            Assert.Equal({"100", "20", "5"}, Cells(lobjList, 1))
            ClickColumn(lobjList, 1)
            Assert.Equal({"5", "20", "100"}, Cells(lobjList, 1))
            ClickColumn(lobjList, 0)
            Assert.Equal({"ACC", "INFY", "TCS"}, Cells(lobjList, 0))
        End Using
    End Sub

    ' A colour rule of the list's form colours the rows it matches, also when its priority
    ' lies past the number of rules (one rule with priority 3).
    <Fact>
    Public Sub ColourRuleWithAHighPriorityColoursTheMatchingRow()
        Const llngUser As Long = 987657
        Dim lstrTemplate As String = Constants.General.DATABASE_USER_SCREEN_FIELDS
        Dim lobjTemplate As Finisar.SQLite.SQLiteConnection = Nothing
        Try
            Assert.True(Utilities.LocalDbUtility.OpenDatabase(lobjTemplate, lstrTemplate, True))
            Using lobjCommand As Finisar.SQLite.SQLiteCommand = lobjTemplate.CreateCommand()
                lobjCommand.CommandText = "CREATE TABLE FormMaster (FormId INTEGER, FormName TEXT, Description TEXT); " &
                    "CREATE TABLE ColorSettings (ID INTEGER, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT, " &
                    "ComparisonCondition TEXT, BackColor TEXT, ForeColor TEXT, Font TEXT, ControlName TEXT, Priority INTEGER, " &
                    "ColumnId TEXT, ShowInfo TEXT, IsListView TEXT); " &
                    "INSERT INTO FormMaster VALUES (5, 'frmOrders', 'Order book')"
                lobjCommand.ExecuteNonQuery()
            End Using
            lobjTemplate.Close()
            Dim lobjRule As New MyColorConfiguration.ColorInfo With {.FormId = 5, .Description = "Acc", .ColumnIdentifier = "SYMBOL",
                .CompareValue = "ACC", .ComparisonCondition = "=", .BackColor = Drawing.Color.Red, .ForeColor = Drawing.Color.White,
                .Font = Control.DefaultFont, .ControlName = "lvwOrders", .Priority = 3, .IsListView = True}
            Assert.True(New MyColorConfiguration.ColorController(llngUser).AddInfo(lobjRule, New MyColorConfiguration.ColorInfoCollection))
            InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(llngUser)

            Using lobjForm As New Form With {.Name = "frmOrders"}, lobjList As New InheritedList.InheritedList
                lobjForm.Controls.Add(lobjList)
                lobjForm.Show()
                lobjList.SetMessage(REPLY)
                Assert.Equal(Drawing.Color.Red.ToArgb, lobjList.Items(1).SubItems(0).BackColor.ToArgb)
                Assert.NotEqual(Drawing.Color.Red.ToArgb, lobjList.Items(0).SubItems(0).BackColor.ToArgb)
            End Using
        Finally
            InheritedList.InheritedList.ListColorController = Nothing
            If lobjTemplate IsNot Nothing Then lobjTemplate.Close()
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, lstrTemplate & ".db"))
            IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, llngUser.ToString()), True)
        End Try
    End Sub

    ' The fast list (the order, trade and position books) makes its columns from the reply,
    ' compiles its row type from the column names and shows the rows' values in the cells.
    <Fact>
    Public Sub FastListShowsTheRowsOfAReply()
        ' The list looks its columns' types up in the screens database, made on the way.
        Dim lstrScreens As String = IO.Path.Combine(Application.StartupPath, Constants.General.DATABASE_SCREENS & ".db")
        Dim lstrUser As String = IO.Path.Combine(Application.StartupPath, "0")
        Dim lblnMade As Boolean = Not IO.File.Exists(lstrScreens) AndAlso Not IO.Directory.Exists(lstrUser)
        Using lobjForm As New Form, lobjList As New InheritedVirtualListfast
            lobjForm.Controls.Add(lobjList)
            lobjForm.Show()
            lobjList.SetMessage(REPLY)
            Assert.Equal({"SYMBOL", "QTY", "PRICE"}, (From c As ColumnHeader In lobjList.Columns Select c.Text).ToArray)
            Assert.Equal(3, lobjList.GetItemCount())
            Assert.Equal({"INFY", "ACC", "TCS"}, Cells(lobjList, 0))
            Assert.Equal({"20", "5", "100"}, Cells(lobjList, 1))
        End Using
        If lblnMade Then
            IO.File.Delete(lstrScreens)
            IO.Directory.Delete(lstrUser, True)
        End If
    End Sub

    Private Shared Sub ClickColumn(ByVal pobjList As ListView, ByVal pintColumn As Integer)
        GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(pobjList, {New ColumnClickEventArgs(pintColumn)})
    End Sub

    Private Shared Function Cells(ByVal pobjList As ListView, ByVal pintColumn As Integer) As String()
        Return (From lintRow In Enumerable.Range(0, pobjList.Items.Count) Select pobjList.Items(lintRow).SubItems(pintColumn).Text).ToArray
    End Function
End Class
