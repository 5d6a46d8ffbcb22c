' Tests colour rules stored in SQLite. The first case builds a screen-fields template with
' FormMaster and ColorSettings tables. Through the user's copy, ColorController saves, reads back
' and edits a rule for form 5, frmOrders; the template and the user folder are then deleted. The
' second case writes to a standalone database through ColorInfo's shared methods under a German
' culture and reads the font back. Both cases restore what they change in Finally blocks, the
' thread culture included.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Finisar.SQLite
Imports MyColorConfiguration
Imports Utilities
Imports Xunit

Public Class ColorControllerTests

    ' A colour setting of a screen saved through the controller, read back from the user's
    ' screen-fields database by a new controller, then changed and read back again.
    <Fact>
    Public Sub ColourIsSavedAndReadBackFromTheDatabase()
        Const llngUser As Long = 987656
        Dim lstrTemplate As String = Constants.General.DATABASE_USER_SCREEN_FIELDS
        Dim lobjTemplate As SQLiteConnection = Nothing
        Try
            ' The template gets its tables before any controller runs; controllers made later work
            ' on the user's folder, which cleanup deletes.
            Assert.True(LocalDbUtility.OpenDatabase(lobjTemplate, lstrTemplate, True))
            Using lobjCommand As SQLiteCommand = lobjTemplate.CreateCommand()
                ' FormMaster maps FormId 5 to frmOrders, and GetInfo finds rules by form name. So
                ' frmOrders finds the rule, while frmTrades, with no row, finds none.
                lobjCommand.CommandText = "CREATE TABLE FormMaster (FormId INTEGER, FormName TEXT, Description TEXT); " & _
                    "CREATE TABLE ColorSettings (ID INTEGER, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT, " & _
                    "ComparisonCondition TEXT, BackColor TEXT, ForeColor TEXT, Font TEXT, ControlName TEXT, Priority INTEGER, " & _
                    "ColumnId TEXT, ShowInfo TEXT, IsListView TEXT); " & _
                    "INSERT INTO FormMaster VALUES (5, 'frmOrders', 'Order book')"
                lobjCommand.ExecuteNonQuery()
            End Using
            ' Closed before ColorController opens the database on its own.
            lobjTemplate.Close()

            Dim lobjController As New ColorController(llngUser)
            Dim lobjInfo As New ColorInfo With {.FormId = 5, .Description = "Buy orders", .ColumnIdentifier = "Side",
                .CompareValue = "BUY", .ComparisonCondition = Constants.General.EQUAL, .BackColor = Color.Red,
                .ForeColor = Color.White, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 9, FontStyle.Bold, GraphicsUnit.Pixel),
                .ControlName = "lvwOrders", .Priority = 1, .IsListView = True}
            ' AddInfo is given Nothing for the collection here, while the second case passes an
            ' empty collection.
            Assert.True(lobjController.AddInfo(lobjInfo, Nothing))

            ' A new controller reads from the database, so the asserts check stored values rather
            ' than the object just added.
            Dim lobjSaved As ColorInfoCollection = New ColorController(llngUser).GetInfo("frmOrders")
            Assert.Equal(1, lobjSaved.Count)
            Dim lobjRead As ColorInfo = CType(lobjSaved(0), ColorInfo)
            Assert.Equal(Color.Red.ToArgb(), lobjRead.BackColor.ToArgb())
            Assert.Equal(Color.White.ToArgb(), lobjRead.ForeColor.ToArgb())
            ' The description comes back upper-cased: "Buy orders" reads as "BUY ORDERS".
            Assert.Equal("BUY ORDERS", lobjRead.Description)
            Assert.True(lobjRead.IsListView)
            Assert.Equal(FontStyle.Bold, lobjRead.Font.Style)

            ' The object read back is changed in place and passed to EditInfo; a further new
            ' controller must then read Blue.
            lobjRead.BackColor = Color.Blue
            Assert.True(lobjController.EditInfo(lobjRead))
            Assert.Equal(Color.Blue.ToArgb(), CType(New ColorController(llngUser).GetInfo("frmOrders")(0), ColorInfo).BackColor.ToArgb())
            ' A form name with no FormMaster row gives Nothing, not an empty collection.
            Assert.Null(New ColorController(llngUser).GetInfo("frmTrades"))
        Finally
            If lobjTemplate IsNot Nothing Then lobjTemplate.Close()
            File.Delete(Path.Combine(Application.StartupPath, lstrTemplate & ".db"))
            ' Directory.Delete throws when the folder is missing, so this cleanup counts on the
            ' controller having made the user folder.
            Directory.Delete(Path.Combine(Application.StartupPath, llngUser.ToString()), True)
        End Try
    End Sub

    ' A rule's bold italic font of 9.5 pixels, saved under a culture that writes a decimal comma,
    ' comes back from the colour settings table with both styles and its size.
    <Fact>
    Public Sub BoldItalicFractionalFontIsReadBackUnderCommaCulture()
        Const lstrDatabase As String = "ColourFontTest"
        Dim lobjDb As SQLiteConnection = Nothing
        ' Keeps the thread's culture so the Finally block can restore it for later tests on this
        ' thread.
        Dim lobjCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Assert.True(LocalDbUtility.OpenDatabase(lobjDb, lstrDatabase, True))
            Using lobjCommand As SQLiteCommand = lobjDb.CreateCommand()
                ' Only ColorSettings is created; ColorInfo's shared methods work on this
                ' connection without FormMaster.
                lobjCommand.CommandText = "CREATE TABLE ColorSettings (ID INTEGER, FormId TEXT, Description TEXT, ColumnIdentifier TEXT, CompareValue TEXT, " & _
                    "ComparisonCondition TEXT, BackColor TEXT, ForeColor TEXT, Font TEXT, ControlName TEXT, Priority INTEGER, " & _
                    "ColumnId TEXT, ShowInfo TEXT, IsListView TEXT)"
                lobjCommand.ExecuteNonQuery()
            End Using
            ' Under de-DE, 9.5 formats as "9,5"; the asserts require the stored font text to come
            ' back as 9.5 with both styles.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Dim lobjInfo As New ColorInfo With {.FormId = 5, .Description = "Sells", .ColumnIdentifier = "Side",
                .CompareValue = "SELL", .ComparisonCondition = Constants.General.EQUAL, .ControlName = "lvwOrders", .Priority = 1,
                .Font = New Font(SystemFonts.DefaultFont.FontFamily, 9.5F, FontStyle.Bold Or FontStyle.Italic, GraphicsUnit.Pixel)}
            Assert.True(ColorInfo.AddInfo(lobjDb, lobjInfo, New ColorInfoCollection()))

            ' GetColorInfo reads the table's rules, and the single row is the rule just added.
            Dim lobjFont As Font = CType(ColorInfo.GetColorInfo(lobjDb)(0), ColorInfo).Font
            Assert.NotNull(lobjFont)
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, lobjFont.Style)
            Assert.Equal(9.5F, lobjFont.Size)
        Finally
            ' The culture is restored first, then the database is closed and its file deleted.
            Threading.Thread.CurrentThread.CurrentCulture = lobjCulture
            If lobjDb IsNot Nothing Then lobjDb.Close()
            File.Delete(Path.Combine(Application.StartupPath, lstrDatabase & ".db"))
        End Try
    End Sub

End Class
