Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The report, export, limits, funds and administration jobs of the main window, each started as the
''' ribbon starts it (the handler that InitializeMenu wires) in the logged-in program, against the
''' stand-in trading server.
''' </summary>
Public Class adminTests

    ''' <summary>
    ''' Plays the user's steps in the main window. Each step runs outside the timer's tick, so that
    ''' the message boxes it opens can be answered meanwhile, and is run again on later ticks until
    ''' it returns True. A modal window is handed to the answer (when it returns False) or closed
    ''' with its first button; the texts of each are kept.
    ''' </summary>
    Private Class Player
        Public ReadOnly Messages As New List(Of String)
        Public Answer As Func(Of Form, Boolean) = Function(f) False
        ''' <summary>What a step threw; the steps after it are dropped.</summary>
        Public Failure As Exception
        Private ReadOnly mobjSteps As New Queue(Of Func(Of frmMDI, Boolean))
        Private mblnBusy As Boolean

        Public Sub New(ParamArray pobjSteps As Func(Of frmMDI, Boolean)())
            For Each lobjStep In pobjSteps
                mobjSteps.Enqueue(lobjStep)
            Next
        End Sub

        Public Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            Dim lobjModal As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Modal)
            If lobjModal IsNot Nothing Then
                If Not Answer(lobjModal) Then
                    Messages.Add(String.Join(" ", ProgramRun.Texts(lobjModal)))
                    ProgramRun.Buttons(lobjModal).First().PerformClick()
                End If
                Return False
            End If
            If mblnBusy Then Return False
            If mobjSteps.Count = 0 Then Return True
            mblnBusy = True
            pobjMain.BeginInvoke(New System.Action(
                Sub()
                    Try
                        If mobjSteps.Peek()(pobjMain) Then mobjSteps.Dequeue()
                    Catch ex As Exception
                        Failure = ex
                        mobjSteps.Clear()
                    Finally
                        mblnBusy = False
                    End Try
                End Sub))
            Return False
        End Function
    End Class

    ''' <summary>A control of a window by its name (a field, or the property of a WithEvents field).</summary>
    Private Shared Function Field(Of T)(ByVal pobjForm As Object, ByVal pstrName As String) As T
        Const lintAll As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
        Dim lobjProperty As PropertyInfo = pobjForm.GetType().GetProperty(pstrName, lintAll)
        If lobjProperty IsNot Nothing Then Return CType(lobjProperty.GetValue(pobjForm), T)
        Return CType(pobjForm.GetType().GetField(pstrName, lintAll).GetValue(pobjForm), T)
    End Function

    ''' <summary>The cells of a list, one line a row, tab-separated.</summary>
    Private Shared Function Rows(ByVal pobjList As ListView) As List(Of String)
        Return pobjList.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(vbTab, i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
    End Function

    ' The report centre (the client report of the ribbon) shows the audit of the logins that the
    ' server returns for the login id asked for: the session of this login among them.
    <Fact>
    Public Sub TheReportCentreListsTheLoginsTheServerReturns()
        Dim lobjShown As New List(Of String)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntClientReport_Click"),
                Function(m)
                    Dim lfrmReport As ElreLio.frmreports = ProgramRun.Open(Of ElreLio.frmreports)()
                    If lfrmReport Is Nothing Then Return False
                    Field(Of TextBox)(lfrmReport, "txtLoginId").Text = "demo"
                    Field(Of Button)(lfrmReport, "Cmpbtnview").PerformClick()
                    ' The rows of the table the viewer's grid is bound to (Mono's grid makes its rows late).
                    Dim lobjGrid As DataGridView = Field(Of Control)(lfrmReport, "ReportViewer1").Controls.OfType(Of DataGridView)().First()
                    For Each lobjRow As DataRow In DirectCast(lobjGrid.DataSource, DataTable).Rows
                        lobjShown.Add(String.Join("|", lobjRow.ItemArray.Select(Function(c) Convert.ToString(c))))
                    Next
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
        End Using
        Assert.True(lobjShown.Count = 1, String.Join(" ; ", lobjShown))
        Dim lstrShown As String = lobjShown(0)
        Assert.StartsWith("DEMO,1001," & Constants.UserBean.USER_TYPE_NORMAL, lstrShown)
        Assert.Contains(큕.Globals.gobjLoginDetails.LoginKeyValue, lstrShown)
    End Sub

    ' An IP address range added through its maintenance window is listed from the server, and the
    ' ribbon's export to Excel writes the rows the list shows.
    <Fact>
    Public Sub AnAddedIPAddressIsListedAndExportedToExcel()
        Dim lobjListed As List(Of String) = Nothing
        Dim lstrBook As String = Path.Combine(Path.GetTempPath(), "IP Addresses.txt")
        File.Delete(lstrBook)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntUserIpAddress_Click"),
                Function(m)
                    Dim lfrmList As frmListIPAddress = ProgramRun.Open(Of frmListIPAddress)()
                    If lfrmList Is Nothing Then Return False
                    lfrmList.cmdAdd.PerformClick()
                    Return True
                End Function,
                Function(m)
                    Dim lfrmMaintain As frmMaintainIPAddress = ProgramRun.Open(Of frmMaintainIPAddress)()
                    If lfrmMaintain Is Nothing Then Return False
                    Dim lstrBoxes As String() = {"txtIP11", "txtIP12", "txtIP13", "txtIP14", "txtIP21", "txtIP22", "txtIP23", "txtIP24", "txtUser"}
                    Dim lstrValues As String() = {"10", "1", "1", "1", "10", "1", "1", "9", "1001"}
                    For lintBox As Integer = 0 To lstrBoxes.Length - 1
                        Field(Of TextBox)(lfrmMaintain, lstrBoxes(lintBox)).Text = lstrValues(lintBox)
                    Next
                    Field(Of Button)(lfrmMaintain, "cmdSave").PerformClick()
                    Return True
                End Function,
                Function(m)
                    lobjListed = Rows(ProgramRun.Open(Of frmListIPAddress)().ctlInheritedList)
                    ProgramRun.Open(Of frmListIPAddress)().Activate()
                    Return True
                End Function,
                ProgramRun.Menu("Export2Xls"),
                Function(m) File.Exists(lstrBook))
            Dim lblnExported As Boolean
            lobjPlayer.Answer = Function(f)
                                    If Not TypeOf f Is ExportData.frmExport Then Return False
                                    If Not lblnExported Then
                                        lblnExported = True
                                        Field(Of RadioButton)(f, "rbExcel").Checked = True
                                        Field(Of Button)(f, "btnExport").PerformClick()
                                    End If
                                    Return True
                                End Function
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Contains("IP Address updated successfully!", String.Join(" ", lobjPlayer.Messages))
        End Using
        Dim lstrRow As String = Assert.Single(lobjListed)
        Assert.Contains("10.1.1.1" & vbTab & "10.1.1.9", lstrRow)
        Assert.Contains("10.1.1.1" & vbTab & "10.1.1.9", File.ReadAllText(lstrBook))
        Assert.Contains("DEMO", File.ReadAllLines(lstrBook)(0))
    End Sub

    ' The ribbon's export to Excel with no window open in the main window finds no list: nothing is
    ' exported and nothing fails.
    <Fact>
    Public Sub TheExportToExcelWithNoWindowOpenExportsNothing()
        Dim lblnWindowOpen As Boolean = True
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                Function(m)
                    lblnWindowOpen = m.ActiveMdiChild IsNot Nothing
                    Return True
                End Function,
                ProgramRun.Menu("Export2Xls"))
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Empty(lobjPlayer.Messages)
        End Using
        Assert.False(lblnWindowOpen)
    End Sub

    ' A range refused by the maintenance window's own check (its start above its end) with user id
    ' 999 typed, then corrected, with the id corrected to 1001: the range is saved for user 1001.
    <Fact>
    Public Sub AnIPAddressRangeIsSavedForTheUserIdTypedLast()
        Dim lobjListed As List(Of String) = Nothing
        Using New ProgramRun.StandInSetup()
            Dim Save As Func(Of String, String, Func(Of frmMDI, Boolean)) =
                Function(pstrLast, pstrUser) Function(m)
                                                 Dim lfrmMaintain As frmMaintainIPAddress = ProgramRun.Open(Of frmMaintainIPAddress)()
                                                 If lfrmMaintain Is Nothing Then Return False
                                                 Dim lstrBoxes As String() = {"txtIP11", "txtIP12", "txtIP13", "txtIP14", "txtIP21", "txtIP22", "txtIP23", "txtIP24", "txtUser"}
                                                 Dim lstrValues As String() = {"10", "1", "1", "5", "10", "1", "1", pstrLast, pstrUser}
                                                 For lintBox As Integer = 0 To lstrBoxes.Length - 1
                                                     Field(Of TextBox)(lfrmMaintain, lstrBoxes(lintBox)).Text = lstrValues(lintBox)
                                                 Next
                                                 Field(Of Button)(lfrmMaintain, "cmdSave").PerformClick()
                                                 Return True
                                             End Function
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntUserIpAddress_Click"),
                Function(m)
                    Dim lfrmList As frmListIPAddress = ProgramRun.Open(Of frmListIPAddress)()
                    If lfrmList Is Nothing Then Return False
                    lfrmList.cmdAdd.PerformClick()
                    Return True
                End Function,
                Save("1", "999"),
                Save("9", "1001"),
                Function(m)
                    If ProgramRun.Open(Of frmMaintainIPAddress)() IsNot Nothing Then Return False
                    lobjListed = Rows(ProgramRun.Open(Of frmListIPAddress)().ctlInheritedList)
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Equal(2, lobjPlayer.Messages.Count)
            Assert.Contains("Beginning of address cannot be higher", lobjPlayer.Messages(0))
        End Using
        Assert.Contains(vbTab & "1001" & vbTab & "10.1.1.5" & vbTab & "10.1.1.9", Assert.Single(lobjListed))
    End Sub

    ' A user's account at a depository or a bank, saved through its window, is read back from the
    ' server by the window's "get account number" button.
    <Theory>
    <InlineData("MaintainDPAccountToolStripMenuItem_Click", GetType(frmDPAccount), "cmbDPs", "txtDPAccountNumber", "IN300001")>
    <InlineData("MaintainBankAccountToolStripMenuItem_Click", GetType(frmBankAccount), "cmbBanks", "txtBankAccountNumber", "0012345678")>
    Public Sub AnAccountSavedIsReadBackFromTheServer(ByVal pstrHandler As String, ByVal pobjWindow As Type, ByVal pstrInstitutions As String, ByVal pstrNumber As String, ByVal pstrAccount As String)
        Dim lstrRead As String = Nothing
        Dim lobjWindow As Func(Of Form) = Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType() Is pobjWindow)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu(pstrHandler),
                Function(m)
                    Dim lfrmAccount As Form = lobjWindow()
                    If lfrmAccount Is Nothing Then Return False
                    Field(Of TextBox)(lfrmAccount, "txtBackOfficeId").Text = "DEMO"
                    Field(Of ComboBox)(lfrmAccount, pstrInstitutions).SelectedIndex = 1
                    If pobjWindow Is GetType(frmDPAccount) Then Field(Of ComboBox)(lfrmAccount, "cboDPSystem").SelectedIndex = 0
                    Field(Of TextBox)(lfrmAccount, pstrNumber).Text = pstrAccount
                    Field(Of Button)(lfrmAccount, "btnAction").PerformClick()
                    Return True
                End Function,
                Function(m)
                    Dim lfrmAccount As Form = lobjWindow()
                    Field(Of TextBox)(lfrmAccount, pstrNumber).Text = ""
                    Field(Of Button)(lfrmAccount, "btnGetAccNo").PerformClick()
                    lstrRead = Field(Of TextBox)(lfrmAccount, pstrNumber).Text
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Contains("Account of DEMO saved", String.Join(" ", lobjPlayer.Messages))
        End Using
        Assert.Equal(pstrAccount, lstrRead)
    End Sub

    ' The user search, left without a user, clears the account number shown: the next save is a new
    ' account's and asks for its number, so the account saved before keeps its number.
    <Fact>
    Public Sub AnAccountIsNotSavedEmptyAfterTheUserSearch()
        Dim lstrRead As String = Nothing
        Dim lobjWindow As Func(Of frmDPAccount) = Function() Application.OpenForms.OfType(Of frmDPAccount)().FirstOrDefault(Function(f) f.Visible)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("MaintainDPAccountToolStripMenuItem_Click"),
                Function(m)
                    Dim lfrmAccount As frmDPAccount = lobjWindow()
                    If lfrmAccount Is Nothing Then Return False
                    Field(Of TextBox)(lfrmAccount, "txtBackOfficeId").Text = "DEMO"
                    Field(Of ComboBox)(lfrmAccount, "cmbDPs").SelectedIndex = 1
                    Field(Of TextBox)(lfrmAccount, "txtDPAccountNumber").Text = "IN300001"
                    Field(Of Button)(lfrmAccount, "btnAction").PerformClick()
                    Return True
                End Function,
                Function(m)
                    Field(Of Button)(lobjWindow(), "btnFind").PerformClick()
                    Return True
                End Function,
                Function(m)
                    Dim lfrmSearch As Search.frmUserSearch = Application.OpenForms.OfType(Of Search.frmUserSearch)().FirstOrDefault(Function(f) f.Visible)
                    If lfrmSearch Is Nothing Then Return False
                    Field(Of Button)(lfrmSearch, "cmdCancel").PerformClick()
                    Field(Of Button)(lobjWindow(), "btnAction").PerformClick()
                    Return True
                End Function,
                Function(m)
                    Dim lfrmAccount As frmDPAccount = lobjWindow()
                    Field(Of Button)(lfrmAccount, "btnGetAccNo").PerformClick()
                    lstrRead = Field(Of TextBox)(lfrmAccount, "txtDPAccountNumber").Text
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Contains("Please enter the DP Account Number.", String.Join(" ", lobjPlayer.Messages))
        End Using
        Assert.Equal("IN300001", lstrRead)
    End Sub

    ' A role added through the roles window with the actions it allows is found again by its name.
    <Fact>
    Public Sub ARoleAddedIsFoundByItsName()
        Dim lobjFound As List(Of String) = Nothing
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntRolesAndActions_Click"),
                Function(m)
                    Dim lfrmRoles As frmUserRoles = ProgramRun.Open(Of frmUserRoles)()
                    If lfrmRoles Is Nothing Then Return False
                    Field(Of Button)(lfrmRoles, "btnAddRole").PerformClick()
                    Field(Of TextBox)(lfrmRoles, "txtRoleName").Text = "Dealers"
                    Field(Of Button)(lfrmRoles, "btnAddAllowActions").PerformClick()
                    Field(Of Button)(lfrmRoles, "btnSaveRoleActions").PerformClick()
                    Return True
                End Function,
                Function(m)
                    Dim lfrmRoles As frmUserRoles = ProgramRun.Open(Of frmUserRoles)()
                    Field(Of TextBox)(lfrmRoles, "txtRole").Text = "deal"
                    Field(Of Button)(lfrmRoles, "btnFindRoles").PerformClick()
                    lobjFound = Field(Of ListView)(lfrmRoles, "lstRoles").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Contains("Role Dealers saved", String.Join(" ", lobjPlayer.Messages))
        End Using
        Assert.Equal({"Dealers"}, lobjFound)
    End Sub

    ' The rights limits list is made (its back-office switch read from the program's setting) and
    ' asks the server for the limits, with no message of a failure.
    <Fact>
    Public Sub TheRightsLimitsListOpensAndAsksTheServer()
        Dim lblnOpen As Boolean
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntRightsLimits_Click"),
                Function(m)
                    lblnOpen = ProgramRun.Open(Of frmListRightLimits)() IsNot Nothing
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
            Assert.Empty(lobjPlayer.Messages)
        End Using
        Assert.True(lblnOpen)
    End Sub

    ' The group search lists the server's groups whose name holds the text typed.
    <Fact>
    Public Sub TheGroupSearchListsTheGroupsThatMatch()
        Dim lobjFound As List(Of String) = Nothing
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("mntUserGroupLevel_Click"),
                Function(m)
                    Dim lfrmGroups As frmSearchGroups = ProgramRun.Open(Of frmSearchGroups)()
                    If lfrmGroups Is Nothing Then Return False
                    Field(Of TextBox)(lfrmGroups, "txtGroup").Text = "deal"
                    Field(Of Button)(lfrmGroups, "btnSearch").PerformClick()
                    lobjFound = Field(Of ListBox)(lfrmGroups, "lstGroups").Items.Cast(Of Groups)().Select(Function(g) g.Text).ToList()
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
        End Using
        Assert.Equal({"Dealers", "Branch Dealers"}, lobjFound)
    End Sub

    ' The messages window of a user (the main window's OpenMessages, which the key map calls) prints
    ' its whole log: a message with an empty line in it goes on over the next page, as a page of
    ' two lines holds only the line before the empty one and the empty line.
    <Fact>
    Public Sub TheMessagesLogPrintsOnPastAnEmptyLine()
        Dim lintPages As Integer
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player(
                ProgramRun.Menu("OpenMessages"),
                Function(m)
                    Dim lfrmMessages As GUI.frmClientMessages = ProgramRun.Open(Of GUI.frmClientMessages)()
                    If lfrmMessages Is Nothing Then Return False
                    lfrmMessages.AddMessages("first" & vbCrLf & vbCrLf & "third")
                    ' The pages as PrintDocument.Print asks them (Mono prints nothing without a printer).
                    Using lobjPage As New System.Drawing.Bitmap(400, 100), lobjGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(lobjPage)
                        Dim lobjMargins As New System.Drawing.Rectangle(0, 0, 400, CInt(Int(2 * lfrmMessages.lstClientMessages.Font.GetHeight(lobjGraphics))))
                        Dim lobjArgs As System.Drawing.Printing.PrintPageEventArgs
                        Do
                            lobjArgs = New System.Drawing.Printing.PrintPageEventArgs(lobjGraphics, lobjMargins, lobjMargins, Nothing)
                            GetType(System.Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lfrmMessages.mobjPrintDocument, {lobjArgs})
                            lintPages += 1
                        Loop While lobjArgs.HasMorePages AndAlso lintPages < 5
                    End Using
                    Return True
                End Function)
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf lobjPlayer.Tick)
            If lobjPlayer.Failure IsNot Nothing Then Throw lobjPlayer.Failure
        End Using
        Assert.Equal(2, lintPages)
    End Sub

End Class
