Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The user administration windows of the ribbon (formulas, preferred exchanges, exchange
''' identifiers, roles and users, exchange limits, 6A/7A entries), each opened by the handler that
''' the ribbon calls in the logged-in program, against the stand-in trading server.
''' </summary>
Public Class useradminTests

    ''' <summary>The cells of a list, one line a row, tab-separated.</summary>
    Private Shared Function Rows(ByVal pobjList As ListView) As List(Of String)
        Return pobjList.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(vbTab, i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
    End Function

    ''' <summary>Presses a button after the current tick, so that the message it shows can be answered.</summary>
    Private Shared Sub Press(ByVal pobjButton As Button)
        pobjButton.BeginInvoke(New System.Action(AddressOf pobjButton.PerformClick))
    End Sub

    ' A formula the user saved on the server is listed by the formula list as it opens; chosen and
    ' deleted there, it is gone from the server.
    <Fact>
    Public Sub TheFormulaListListsTheServersFormulasAndDeletesOne()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjListed As List(Of String) = Nothing
        Dim lstrAfter As String = Nothing
        lobjUser.Add("a formula saved and the formula list", Function(m)
                                                                  ProgramRun.Post(Constants.UserConstants.URL_ADD_Formula, Constants.Formula.f_Name, "SPREAD", Constants.Formula.f_FormuLa, "1$LTP-2$LTP",
                                                                                  Constants.Formula.f_Field3, "1$LTP-2$LTP", Constants.Formula.f_NoofleGs, "2", Constants.UserConstants.PARAMUSERBACKOFFICEID, "DEMO")
                                                                  Return ProgramRun.Menu("mntListFormula_Click")(m)
                                                              End Function)
        lobjUser.Add("the formula listed", Function(m)
                                               Dim lfrmList As frmListFormula = ProgramRun.Open(Of frmListFormula)()
                                               If lfrmList Is Nothing OrElse lfrmList.ctlInheritedList.Items.Count = 0 Then Return False
                                               lobjListed = Rows(lfrmList.ctlInheritedList)
                                               lfrmList.ctlInheritedList.Items(0).Selected = True
                                               Press(lfrmList.cmdDelete)
                                               Return True
                                           End Function)
        lobjUser.Add("the list emptied", Function(m)
                                             If ProgramRun.Open(Of frmListFormula)().ctlInheritedList.Items.Count > 0 Then Return False
                                             lstrAfter = ProgramRun.Post(Constants.UserConstants.URL_LIST_Formula)
                                             Return True
                                         End Function)
        lobjUser.Run()
        Assert.Contains("SPREAD" & vbTab & "1$LTP-2$LTP", lobjListed.Single())
        Assert.Equal(5, New RecordSplitter.RecordHelper(lstrAfter).numberOfRecords())
    End Sub

    ' The preferred exchanges show the server's (ZALVITRO for every market at first); the equity
    ' one changed to NSE and saved (the window's message box says so) is what the window shows when
    ' it opens again.
    <Fact>
    Public Sub APreferredExchangeSavedIsShownAgain()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjFirst As String() = Nothing, lstrAgain As String = Nothing
        Dim lfrmFirst As frmUserPrefExch = Nothing
        lobjUser.Add("the preferred exchanges", ProgramRun.Menu("mntUserPrefExch_Click"))
        lobjUser.Add("the window", Function(m)
                                       lfrmFirst = ProgramRun.Open(Of frmUserPrefExch)()
                                       If lfrmFirst Is Nothing Then Return False
                                       lobjFirst = {lfrmFirst.cboEquityExch.Text, lfrmFirst.cboDervExch.Text, lfrmFirst.cboCurrencyExch.Text}
                                       lfrmFirst.cboEquityExch.Text = Constants.General.EX_NSE
                                       Press(lfrmFirst.btnSave)
                                       Return True
                                   End Function)
        lobjUser.WaitForMessage(1)
        lobjUser.Add("the window opened again", Function(m)
                                                    lfrmFirst.Close()
                                                    Return ProgramRun.Menu("mntUserPrefExch_Click")(m)
                                                End Function)
        lobjUser.Add("its equity exchange", Function(m)
                                                Dim lfrmAgain As frmUserPrefExch = ProgramRun.Open(Of frmUserPrefExch)()
                                                If lfrmAgain Is Nothing OrElse lfrmAgain Is lfrmFirst Then Return False
                                                lstrAgain = lfrmAgain.cboEquityExch.Text
                                                Return True
                                            End Function)
        lobjUser.Run()
        Assert.Equal({Constants.General.EX_ZALVITRO, Constants.General.EX_ZALVITRO, Constants.General.EX_ZALVITRO}, lobjFirst)
        Assert.Equal(Constants.General.EX_NSE, lstrAgain)
    End Sub

    ' The administrator adds a user's identifier at NSE: the window builds it from the pin code,
    ' branch, terminal, program and vendor codes, the server keeps it and the window lists it.
    <Fact>
    Public Sub AnExchangeIdentifierAddedIsListed()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjListed As List(Of String) = Nothing
        AddAnExchangeIdentifier(lobjUser)
        lobjUser.Add("the identifier listed", Function(m)
                                                  Dim lfrmWindow As frmUserExchangeIdentifier = ProgramRun.Open(Of frmUserExchangeIdentifier)()
                                                  If lfrmWindow.ctlExchangeIdentifier.Items.Count = 0 Then Return False
                                                  lobjListed = Rows(lfrmWindow.ctlExchangeIdentifier)
                                                  Return True
                                              End Function)
        Dim lobjMessages As List(Of String) = lobjUser.Run("ADMIN", "admin123")
        Dim lstrIdentifier As String = "400001123045" & Constants.General.PROGRAM_CODE_ONE & Constants.General.NSE_VENDOR_CODE
        Assert.Contains(lstrIdentifier & " of DEMO saved", lobjMessages(0))
        Assert.Equal("1" & vbTab & "DEMO" & vbTab & Constants.General.EX_NSE_VALUE & vbTab & Constants.General.MKT_EQUITY_VALUE, String.Join(vbTab, lobjListed.Single().Split(CChar(vbTab)).Take(4)))
        Assert.Contains(lstrIdentifier & vbTab & "T9" & vbTab & "B7", lobjListed.Single())
    End Sub

    ' An identifier added at NSE and opened again with Edit shows each code in its own box: the
    ' terminal and the vendor code come back where the user typed them.
    <Fact>
    Public Sub AnExchangeIdentifierEditedShowsTheCodesItWasBuiltFrom()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjShown As String() = Nothing
        AddAnExchangeIdentifier(lobjUser)
        lobjUser.Add("the identifier edited", Function(m)
                                                  Dim lfrmWindow As frmUserExchangeIdentifier = ProgramRun.Open(Of frmUserExchangeIdentifier)()
                                                  If lfrmWindow.ctlExchangeIdentifier.Items.Count = 0 Then Return False
                                                  lfrmWindow.ctlExchangeIdentifier.Items(0).Selected = True
                                                  Press(lfrmWindow.btnEdit)
                                                  Return True
                                              End Function)
        lobjUser.Add("its codes", Function(m)
                                      Dim lfrmWindow As frmUserExchangeIdentifier = ProgramRun.Open(Of frmUserExchangeIdentifier)()
                                      If lfrmWindow.txtPincode.Text.Length = 0 Then Return False
                                      lobjShown = {lfrmWindow.txtPincode.Text, lfrmWindow.txtBrCode.Text, lfrmWindow.txtTerminalID.Text, lfrmWindow.txtPrgCode.Text, lfrmWindow.txtVenderCode.Text}
                                      Return True
                                  End Function)
        lobjUser.Run("ADMIN", "admin123")
        Assert.Equal({"400001", "123", "045", Constants.General.PROGRAM_CODE_ONE, Constants.General.NSE_VENDOR_CODE}, lobjShown)
    End Sub

    ' A role made on the server is found by its name and has no users of the login id typed; the
    ' user found by login id and added to it and saved is what the server lists as its users then.
    ' After the save, and after Cancel, Add and Save wait for the next role lookup: no message.
    <Fact>
    Public Sub AUserAddedToARoleIsListedAsItsUser()
        Dim lobjUser As New ProgramRun.User()
        Dim lobjUsers As List(Of String) = Nothing
        Dim lfrmWindow As frmRoleUsers = Nothing
        lobjUser.Add("a role and the roles and users", Function(m)
                                                            ProgramRun.Post(Constants.RoleActionBean.SERVLET_ADD_ROLE, Constants.RoleBean.f_Name, "Dealers", Constants.AccesscontrolConstants.PARAMROWCOUNT, "0")
                                                            Return ProgramRun.Menu("mntRolesAndUsers_Click")(m)
                                                        End Function)
        lobjUser.Add("the role found and its users asked for", Function(m)
                                                                   lfrmWindow = ProgramRun.Open(Of frmRoleUsers)()
                                                                   If lfrmWindow Is Nothing Then Return False
                                                                   lfrmWindow.txtFindRoles.Text = "deal"
                                                                   lfrmWindow.btnFindRoles.PerformClick()
                                                                   lfrmWindow.lvwSelectedRoles.Items(0).Selected = True
                                                                   lfrmWindow.txtSearchUserForSelectedRole.Text = "demo"
                                                                   lfrmWindow.radLoginID.Checked = True
                                                                   Press(lfrmWindow.btnFindUserForRole)
                                                                   Return True
                                                               End Function)
        lobjUser.WaitForMessage(1)
        lobjUser.Add("the user found, added and saved", Function(m)
                                                            lfrmWindow.txtSearchUsersForEdit.Text = "demo"
                                                            lfrmWindow.radUserLoginID.Checked = True
                                                            lfrmWindow.btnSearchUsersForEdit.PerformClick()
                                                            lfrmWindow.lvwSelectedUsers.Items(0).Selected = True
                                                            lfrmWindow.btnAdd.PerformClick()
                                                            Press(lfrmWindow.btnSave)
                                                            Return True
                                                        End Function)
        lobjUser.WaitForMessage(2)
        lobjUser.Add("add pressed after the save", Function(m)
                                                       Press(lfrmWindow.btnAdd)
                                                       Return True
                                                   End Function)
        lobjUser.Add("the role's users asked for again", Function(m)
                                                             Press(lfrmWindow.btnFindUserForRole)
                                                             Return True
                                                         End Function)
        lobjUser.Add("the role's users listed, then cancel and add pressed", Function(m)
                                                                                 If lfrmWindow.lvwAssociatedUsers.Items.Count = 0 AndAlso lobjUser.Messages.Count = 2 Then Return False
                                                                                 lobjUsers = lfrmWindow.lvwAssociatedUsers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                                                                                 lfrmWindow.btnCancel.PerformClick()
                                                                                 Press(lfrmWindow.btnAdd)
                                                                                 Return True
                                                                             End Function)
        lobjUser.Add("save pressed after the cancel", Function(m)
                                                          Press(lfrmWindow.btnSave)
                                                          Return True
                                                      End Function)
        lobjUser.Add("a tick for the window to answer", Function(m) True)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Equal(2, lobjMessages.Count)
        Assert.Contains("Dealers", lobjMessages(0))
        Assert.Equal({"DEMO"}, lobjUsers)
    End Sub

    ''' <summary>
    ''' The user opens the exchange identifiers and adds one for DEMO at NSE's equity market, of
    ''' pincode 400001, branch 123 and terminal 045, and waits for the server's answer.
    ''' </summary>
    Private Shared Sub AddAnExchangeIdentifier(ByVal pobjUser As ProgramRun.User)
        pobjUser.Add("the exchange identifiers", ProgramRun.Menu("mntUserExchangeIdentifier_Click"))
        pobjUser.Add("a new identifier", Function(m)
                                             Dim lfrmWindow As frmUserExchangeIdentifier = ProgramRun.Open(Of frmUserExchangeIdentifier)()
                                             If lfrmWindow Is Nothing Then Return False
                                             lfrmWindow.btnAdd.PerformClick()
                                             lfrmWindow.txtUserId.Text = "DEMO"
                                             gobjUtilityEMS.SetExchangeId(lfrmWindow.cmbExchange, Constants.General.EX_NSE_VALUE)
                                             gobjUtilityEMS.SetMarketId(lfrmWindow.cmbMarket, Constants.General.MKT_EQUITY_VALUE)
                                             lfrmWindow.txtBrokerId.Text = "B7"
                                             lfrmWindow.txtTraderID.Text = "T9"
                                             lfrmWindow.txtPincode.Text = "400001"
                                             lfrmWindow.txtBrCode.Text = "123"
                                             lfrmWindow.txtTerminalID.Text = "045"
                                             Press(lfrmWindow.btnSave)
                                             Return True
                                         End Function)
        pobjUser.WaitForMessage(1)
    End Sub

    ''' <summary>The trading member window of the exchange limits that the ribbon opens.</summary>
    Private Shared Function MemberLimits() As frmExchTrdMemLimtMod
        Dim lfrmLimits As frmCMExchangeLimit = ProgramRun.Open(Of frmCMExchangeLimit)()
        If lfrmLimits Is Nothing Then Return Nothing
        Return lfrmLimits.tbpTradingMember.Controls.OfType(Of frmExchTrdMemLimtMod)().Single()
    End Function

    ' A new limit without a member code is refused by the window itself, with its prompt.
    <Fact>
    Public Sub ALimitWithoutAMemberCodeIsRefusedByTheWindow()
        Dim lobjUser As New ProgramRun.User()
        lobjUser.Add("the exchange limits", ProgramRun.Menu("mntExchangeLimit_Click"))
        lobjUser.Add("a new limit without a member", Function(m)
                                                         If MemberLimits() Is Nothing Then Return False
                                                         MemberLimits().txtNewLimit.Text = "500000"
                                                         Press(MemberLimits().btnNewLimit)
                                                         Return True
                                                     End Function)
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains(frmExchTrdMemLimtMod.strPrompClientCode, lobjMessages.Single())
    End Sub

    ' A member who used more than the total, shown in units: the negative remaining limit is shown
    ' in lakhs when the box is ticked, and in units again when it is cleared.
    <Fact>
    Public Sub ANegativeRemainingLimitGoesToLakhsAndBack()
        Using lfrmLimits As New frmExchTrdMemLimtMod()
            lfrmLimits.IsInLakhs = False
            lfrmLimits.setRemLimit("1000000", "1500000")
            lfrmLimits.IsInLakhs = True
            Assert.Equal(-5D, CDec(lfrmLimits.txtRemLimt.Text))
            lfrmLimits.IsInLakhs = False
            Assert.Equal(-500000D, CDec(lfrmLimits.txtRemLimt.Text))
        End Using
    End Sub

    ' A 6A/7A entry of a ZALVITRO equity scrip of the masters' archive: the window sends the scrip's token,
    ' quantity, value, custodian and client, and shows the server's reply.
    <Fact>
    Public Sub A6A7AEntryIsSentWithTheScripsToken()
        Dim lobjUser As New ProgramRun.User(True)
        lobjUser.Add("the 6A/7A entry", ProgramRun.Menu("mntAdd6A7A_Click"))
        lobjUser.Add("the entry", Function(m)
                                      Dim lfrmEntry As frm6A_7A = ProgramRun.Open(Of frm6A_7A)()
                                      If lfrmEntry Is Nothing Then Return False
                                      lfrmEntry.ctlSymbols.Text = "ACME"
                                      lfrmEntry.ctlBackOfficeID.SetTxtBackOfficeId = "DEMO"
                                      lfrmEntry.txtCustodian.Text = "CUST1"
                                      lfrmEntry.txtVolume.Text = "100"
                                      lfrmEntry.txtContractValue.Text = "25000"
                                      lfrmEntry.radBuy.Checked = True
                                      Press(lfrmEntry.btnADD)
                                      Return True
                                  End Function)
        lobjUser.WaitForMessage(1)
        Dim lobjMessages As List(Of String) = lobjUser.Run()
        Assert.Contains("6A/7A entry 1: " & frm6A_7A.TransactionType.Market_Buy & " 100 of 500 worth 25000.00 for DEMO through custodian CUST1", lobjMessages(0))
    End Sub

End Class
