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
