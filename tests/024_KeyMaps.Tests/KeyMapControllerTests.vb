' Checks a key-map round trip. A default KeyMapping.db is placed in a folder named 2 under the
' startup path. A controller for a test user finds the F8 mapping of frmMDI, moves it to
' Control+F7 and saves it. A second controller, made after CloseAllDatabases, must find the new
' key and not the old one. The user's folder is always removed afterwards; the defaults folder is
' removed only when the test created it.
Imports System.IO
Imports System.Windows.Forms
Imports KeyMaps
Imports Xunit

Public Class KeyMapControllerTests

    ' A user's first KeyMapController copies the shipped default key map; a key moved to another
    ' action's key through SaveFormKeyMapping is read back by the next controller and resolves to
    ' that action, and the old key no longer does.
    <Fact>
    Public Sub SavedKeyMappingIsReadBackAndResolvesToItsAction()
        Const llngUser As Long = 987601
        Dim lstrDefaults As String = Path.Combine(Application.StartupPath, "2")
        ' Records whether the defaults folder existed beforehand, so the Finally block deletes
        ' only a folder this test made.
        Dim lblnOwnDefaults As Boolean = Not Directory.Exists(lstrDefaults)
        Try
            Directory.CreateDirectory(lstrDefaults)
            ' Overwrites any KeyMapping.db already there with the one beside the test assembly, so
            ' the F8 mapping the asserts rely on is known.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "2", "KeyMapping.db"), Path.Combine(lstrDefaults, "KeyMapping.db"), True)

            Dim lobjController As New KeyMapController(llngUser, "Trader")
            Dim lobjMapping As FormKeyMapping = lobjController.GetFormKeyCombination("frmMDI", Keys.F8)
            Assert.Equal("Trade Book", lobjController.ActionMasterCollection.ActionMaster(lobjMapping.ActionCode).Name)
            lobjMapping.KeyCode = "Control+F7"
            lobjMapping.KeyData = Keys.Control Or Keys.F7
            lobjController.SaveFormKeyMapping(lobjMapping)
            ' The first controller's databases are closed before a second controller opens the
            ' same user's files.
            lobjController.CloseAllDatabases()

            Dim lobjReread As New KeyMapController(llngUser, "Trader")
            Dim lobjSaved As FormKeyMapping = lobjReread.GetFormKeyCombination("frmMDI", Keys.Control Or Keys.F7)
            Assert.NotNull(lobjSaved)
            Assert.Equal("Control+F7", lobjSaved.KeyCode)
            ' FormHash holds one Hashtable per form name, keyed by KeyData and holding
            ' ActionMaster values, so the moved key must be a key there.
            Dim lobjAction As ActionMaster = CType(CType(lobjReread.FormHash("frmMDI"), Hashtable)(lobjSaved.KeyData), ActionMaster)
            Assert.Equal("Trade Book", lobjAction.Name)
            Assert.StartsWith("OpenTradeBook", lobjAction.FunctionName)
            Assert.Null(lobjReread.GetFormKeyCombination("frmMDI", Keys.F8))
            lobjReread.CloseAllDatabases()
        Finally
            ' The user's own folder under the startup path is named by the user id.
            If Directory.Exists(Path.Combine(Application.StartupPath, llngUser.ToString())) Then Directory.Delete(Path.Combine(Application.StartupPath, llngUser.ToString()), True)
            If lblnOwnDefaults Then Directory.Delete(lstrDefaults, True)
        End Try
    End Sub
End Class
