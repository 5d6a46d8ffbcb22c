Imports System.Diagnostics
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The user settings, auction and deposit jobs of the main window, each started as
''' the ribbon starts it (the handler that InitializeMenu wires) in the logged-in program, against
''' the stand-in trading server.
''' </summary>
Public Class settingsTests

    ''' <summary>
    ''' Plays the user's steps, each named by what it waits for and tried on the program's thread
    ''' (outside the timer's tick) until it returns True; a step that waits longer than 90 seconds
    ''' ends the run and is named in Failure. A message that opens meanwhile is read (its texts go to
    ''' Messages) and answered with its first button.
    ''' </summary>
    Private Class Player
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>Takes a modal window that is the job's own (True), or leaves it to be read and closed (False).</summary>
        Public Answer As Func(Of Form, Boolean) = Function(f) False
        Public Failure As String
        Private ReadOnly mobjSteps As New Queue(Of KeyValuePair(Of String, Func(Of frmMDI, Boolean)))
        Private ReadOnly mobjClock As New Stopwatch()
        Private mblnBusy As Boolean

        Public Sub [Step](ByVal pstrWaitsFor As String, ByVal pobjStep As Func(Of frmMDI, Boolean))
            mobjSteps.Enqueue(New KeyValuePair(Of String, Func(Of frmMDI, Boolean))(pstrWaitsFor, pobjStep))
        End Sub

        Public Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            If mobjSteps.Count = 0 AndAlso Not mblnBusy Then Return True
            If mobjClock.Elapsed.TotalSeconds > 90 AndAlso mobjSteps.Count > 0 Then
                Failure = "waited 90 s for: " & mobjSteps.Peek().Key & "; messages: " & String.Join(" / ", Messages)
                mobjSteps.Clear()
                ' A modal window the step left open ends with it.
                For Each lobjForm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                    lobjForm.Close()
                Next
                Return False
            End If
            Dim lobjModal As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
            If lobjModal IsNot Nothing Then
                If Not Answer(lobjModal) Then
                    ' Mono's message box draws its text itself (its field msgbox_text), the program's own shows it in labels.
                    Dim lobjText As Reflection.FieldInfo = lobjModal.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Messages.Add(String.Join(" ", {lobjModal.Text, If(lobjText Is Nothing, "", CStr(lobjText.GetValue(lobjModal)))}.Concat(ProgramRun.Texts(lobjModal))).Trim())
                    ProgramRun.Buttons(lobjModal).First().PerformClick()
                End If
                Return False
            End If
            If mblnBusy OrElse mobjSteps.Count = 0 Then Return False
            If Not mobjClock.IsRunning Then mobjClock.Start()
            mblnBusy = True
            pobjMain.BeginInvoke(New System.Action(
                Sub()
                    Try
                        If mobjSteps.Peek().Value(pobjMain) Then
                            mobjSteps.Dequeue()
                            mobjClock.Reset()
                        End If
                    Catch ex As Exception
                        Failure = mobjSteps.Peek().Key & ": " & ex.ToString()
                        mobjSteps.Clear()
                    Finally
                        mblnBusy = False
                    End Try
                End Sub))
            Return False
        End Function

        ''' <summary>Logs in as DEMO, plays the steps and fails the test with the step that did not come.</summary>
        Public Sub Run()
            ' As in the program's own process, the user's settings database is the one this run's login opens.
            If gobjSQLLiteUserScreenFieldsCon IsNot Nothing Then gobjSQLLiteUserScreenFieldsCon.Close()
            ProgramRun.LogIn("DEMO", "demo123", False, AddressOf Tick)
            Assert.True(Failure Is Nothing AndAlso mobjSteps.Count = 0, If(Failure, "the run ended before: " & If(mobjSteps.Count > 0, mobjSteps.Peek().Key, "")))
        End Sub
    End Class

    ' The user settings (the ribbon's settings) show the user's settings; a save with the maximum
    ' order quantity left empty is caught by the window; a save of the change (the concise market
    ' by price, fast order entry, the option calculator's interest rate) sets what the program
    ' reads, keeps it in the user's settings database, and the window shows it when it opens again.
    <Fact>
    Public Sub AUserSettingIsSavedAndReadBack()
        Dim lobjShown As New List(Of Boolean)
        Dim lblnFastOrderEntry As Boolean = gblnShowFastOrderEntryPanel
        Dim lintStage As Integer = 0
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Answer = Function(f)
                                    Dim lfrmSettings As frmUserSettings = TryCast(f, frmUserSettings)
                                    If lfrmSettings Is Nothing Then Return False
                                    If lintStage = 0 Then
                                        lobjShown.Add(lfrmSettings.chkShowConciseMbp.Checked)
                                        lfrmSettings.chkShowConciseMbp.Checked = Not lobjShown(0)
                                        lobjShown.Add(lfrmSettings.chkFastOrderEntry.Checked = lblnFastOrderEntry)
                                        lfrmSettings.chkFastOrderEntry.Checked = Not lblnFastOrderEntry
                                        lfrmSettings.txtInterestRate.Text = "7"
                                        lfrmSettings.txtDividendRate.Text = "1"
                                        lfrmSettings.txtOrderValue.Text = "100000"
                                        lintStage = 1
                                        lfrmSettings.BeginInvoke(New System.Action(AddressOf lfrmSettings.butOK.PerformClick))
                                    ElseIf lintStage = 1 AndAlso lobjPlayer.Messages.Count = 1 Then
                                        lobjShown.Add(frmMarketByPrice.ShowConciseMBP)
                                        lfrmSettings.txtmaxqty.Text = "10000"
                                        lintStage = 2
                                        lfrmSettings.BeginInvoke(New System.Action(AddressOf lfrmSettings.butOK.PerformClick))
                                    ElseIf lintStage = 3 Then
                                        lobjShown.Add(lfrmSettings.chkShowConciseMbp.Checked)
                                        lintStage = 4
                                        lfrmSettings.BeginInvoke(New System.Action(AddressOf lfrmSettings.butCancel.PerformClick))
                                    End If
                                    Return True
                                End Function
            lobjPlayer.Step("the user settings, saved and closed", ProgramRun.Menu("mntUserSettings_Click"))
            Dim lstrKept, lstrFastKept As String
            lobjPlayer.Step("the user settings again", Function(m)
                                                           lstrKept = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPConcise, "")
                                                           lstrFastKept = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FastOrderEntry, "")
                                                           lintStage = 3
                                                           Return ProgramRun.Menu("mntUserSettings_Click")(m)
                                                       End Function)
            lobjPlayer.Run()
            ' Shown, not saved while the maximum quantity was empty, shown as saved when opened again.
            Assert.Equal({False, True, False, True}, lobjShown.ToArray())
            Assert.StartsWith(frmUserSettings.MSG_CSTM, lobjPlayer.Messages(0))
            Assert.Contains("Enter a value.", lobjPlayer.Messages(0))
            Assert.Equal(frmUserSettings.MSG_CSTM & " " & frmUserSettings.AppMsg_Settings, lobjPlayer.Messages.Last())
            Assert.True(frmMarketByPrice.ShowConciseMBP)
            Assert.Equal(7, gintIntrestRate)
            Assert.True(CBool(lstrKept))
            Assert.Equal(Not lblnFastOrderEntry, gblnShowFastOrderEntryPanel)
            Assert.Equal(Not lblnFastOrderEntry, CBool(lstrFastKept))
        End Using
    End Sub

    ' The order settings of a key that the user's settings database holds no row of yet are
    ' inserted there when saved.
    <Fact>
    Public Sub NewOrderSettingsAreInsertedIntoTheUsersDatabase()
        Dim lstrDatabase As String = IO.Path.GetTempFileName()
        Dim lstrKey As String = "1^1^" & Constants.General.BUY_VALUE
        Dim larrValues As String() = Enumerable.Repeat(UserSettings.DefaultOrderSettingValue, 31).ToArray()
        larrValues(0) = "1" : larrValues(1) = lstrKey
        If gstrOrdSettings Is Nothing Then gstrOrdSettings = New Hashtable()
        gstrOrdSettings(lstrKey) = larrValues
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(settingsTests).Assembly.Location), "DATABASE_USER_SCREEN_FIELDS.db"), lstrDatabase, True)
        Try
            Using lobjConnection As New Finisar.SQLite.SQLiteConnection("Data Source=" & lstrDatabase & ";New=False")
                lobjConnection.Open()
                Assert.True(UserSettings.SetOrderSettingsForKey(lobjConnection, 1001, lstrKey))
                Dim lobjCommand As Finisar.SQLite.SQLiteCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT SETTING_CODE FROM KEYTOORDSETTINGTRANSACTIONCODE WHERE SETTING_DESC = '" & lstrKey & "'"
                Assert.Equal("1", CStr(lobjCommand.ExecuteScalar()))
            End Using
        Finally
            gstrOrdSettings.Remove(lstrKey)
            IO.File.Delete(lstrDatabase)
        End Try
    End Sub

    ' A connection profile kept as Local LAN over multicast (direct broadcast) stays so while the
    ' user settings, which read the profile, are open and closed.
    <Fact>
    Public Sub TheUserSettingsKeepTheProfilesMulticastChoice()
        Dim lobjShown As New List(Of Boolean)
        Using New ProgramRun.StandInSetup()
            Dim lstrSettings As String = IO.Path.Combine(Application.StartupPath, "settings.txt")
            Dim lstrPorts As String = IO.Path.Combine(Application.StartupPath, "ports.txt")
            Dim lstrOldSettings As String = IO.File.ReadAllText(lstrSettings)
            Dim lstrOldPorts As String = IO.File.ReadAllText(lstrPorts)
            Try
                IO.File.WriteAllText(lstrSettings, lstrOldSettings.Replace("MULTICAST=N", "MULTICAST=Y"))
                IO.File.WriteAllText(lstrPorts, lstrOldPorts.Replace("BROADCASTMODE=TCP", "BROADCASTMODE=MULTICAST"))
                Dim lobjPlayer As New Player()
                lobjPlayer.Answer = Function(f)
                                        Dim lfrmSettings As frmUserSettings = TryCast(f, frmUserSettings)
                                        If lfrmSettings Is Nothing Then Return False
                                        If lobjShown.Count = 1 Then
                                            lobjShown.Add(gblnDirectBroadcastConfigured)
                                            lfrmSettings.BeginInvoke(New System.Action(AddressOf lfrmSettings.butCancel.PerformClick))
                                        End If
                                        Return True
                                    End Function
                lobjPlayer.Step("the user settings, opened and closed", Function(m)
                                                                            lobjShown.Add(gblnDirectBroadcastConfigured)
                                                                            Return ProgramRun.Menu("mntUserSettings_Click")(m)
                                                                        End Function)
                lobjPlayer.Run()
            Finally
                IO.File.WriteAllText(lstrSettings, lstrOldSettings)
                IO.File.WriteAllText(lstrPorts, lstrOldPorts)
            End Try
        End Using
        Assert.Equal({True, True}, lobjShown.ToArray())
    End Sub

    ' The relay's settings beside the program, with a comment among its keys as such files often
    ' have: the relay's start (SaveMulticastSettings) gives each segment's multicast interface this
    ' machine's address.
    <Fact>
    Public Sub TheRelaysStartSetsItsInterfacesPastACommentInItsSettings()
        Dim lstrConfig As String = IO.Path.Combine(Application.StartupPath, "DirectController.exe.config")
        Dim lstrValues As String()
        IO.File.WriteAllText(lstrConfig, "<?xml version=""1.0"" encoding=""utf-8""?>" & vbLf & "<configuration>" & vbLf & "  <appSettings>" & vbLf &
                                         "    <!-- the interface of each segment -->" & vbLf &
                                         String.Concat({"BSEEQ", "ZALVITRODerivative", "ZALVITROCurrency", "ZALVITROCommodity"}.Select(Function(k) "    <add key=""" & k & "MultiCastInterfaceIP"" value=""192.0.2.7"" />" & vbLf)) &
                                         "  </appSettings>" & vbLf & "</configuration>" & vbLf)
        Try
            modMDI.SaveMulticastSettings()
            Dim lobjConfig As New Xml.XmlDocument()
            lobjConfig.Load(lstrConfig)
            lstrValues = lobjConfig.SelectNodes("configuration/appSettings/add").Cast(Of Xml.XmlElement)().Select(Function(e) e.GetAttribute("value")).ToArray()
        Finally
            IO.File.Delete(lstrConfig)
        End Try
        Assert.Equal(4, lstrValues.Length)
        Assert.DoesNotContain("192.0.2.7", lstrValues)
        Assert.Single(lstrValues.Distinct())
    End Sub

    ' The multicast settings (the connection settings' button in the user settings) refuse a port
    ' that no socket can have, and say so, before anything is saved.
    <Fact>
    Public Sub TheMulticastSettingsRefuseAPortOutOfRange()
        Dim lintStage, lintMessages As Integer
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Answer = Function(f)
                                    Dim lfrmSettings As frmUserSettings = TryCast(f, frmUserSettings)
                                    Dim lfrmMulticast As frmMulticastSettings = TryCast(f, frmMulticastSettings)
                                    If lfrmSettings IsNot Nothing AndAlso lintStage = 0 Then
                                        lintStage = 1
                                        lfrmSettings.BeginInvoke(New System.Action(Sub() GetType(ConnectionSettings).GetMethod("btnMulticastSettnings_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lfrmSettings.txtConn, {lfrmSettings.txtConn.btnMulticastSettnings, EventArgs.Empty})))
                                    ElseIf lfrmMulticast IsNot Nothing AndAlso lintStage = 1 Then
                                        lfrmMulticast.ckbEQMulticast.Checked = True
                                        lfrmMulticast.txtEQMulticastIP.Text = "239.1.1.1"
                                        lfrmMulticast.txtEQMulticastPort.Text = "70000"
                                        lfrmMulticast.txtClientListenIP.Text = "127.0.0.1"
                                        lfrmMulticast.txtClientListenPort.Text = "9000"
                                        lintStage = 2 : lintMessages = lobjPlayer.Messages.Count
                                        lfrmMulticast.BeginInvoke(New System.Action(AddressOf lfrmMulticast.btnUpdate.PerformClick))
                                    ElseIf lfrmMulticast IsNot Nothing AndAlso lintStage = 2 AndAlso lobjPlayer.Messages.Count > lintMessages Then
                                        lintStage = 3
                                        lfrmMulticast.BeginInvoke(New System.Action(AddressOf lfrmMulticast.btnCancel.PerformClick))
                                    ElseIf lfrmSettings IsNot Nothing AndAlso lintStage = 3 Then
                                        lintStage = 4
                                        lfrmSettings.BeginInvoke(New System.Action(AddressOf lfrmSettings.butCancel.PerformClick))
                                    End If
                                    Return lfrmSettings IsNot Nothing OrElse lfrmMulticast IsNot Nothing
                                End Function
            lobjPlayer.Step("the user settings' multicast settings, tried and closed", ProgramRun.Menu("mntUserSettings_Click"))
            lobjPlayer.Run()
            Assert.Contains(MsgBoxConstants.EQ_Port_Invalid, lobjPlayer.Messages.Last())
        End Using
    End Sub

    ' The deposit list (the ribbon's user deposit, open as the setting of the deposit screens is on)
    ' lists from the server the deposit that the administration added for the account asked for.
    <Fact>
    Public Sub TheDepositListListsTheAccountsDepositFromTheServer()
        Dim lobjRows As New List(Of String)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the deposit added for DEMO", Function(m) ProgramRun.Post(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, Constants.UserDepositBean.f_UsBackOfficeId, "DEMO",
                                                                         Constants.UserDepositBean.f_Deposit, "250000").StartsWith("0|"))
            lobjPlayer.Step("the ribbon's user deposit", ProgramRun.Menu("UserDepositToolStripMenuItem_Click"))
            lobjPlayer.Step("the deposit list, found for DEMO", Function(m)
                                                                    Dim lfrmList As frmListUserDeposit = ProgramRun.Open(Of frmListUserDeposit)()
                                                                    If lfrmList Is Nothing Then Return False
                                                                    lfrmList.BackOfficeId = "DEMO"
                                                                    lfrmList.btnFind.PerformClick()
                                                                    Return True
                                                                End Function)
            lobjPlayer.Step("the deposit's row in the list", Function(m)
                                                                 Dim lfrmList As frmListUserDeposit = ProgramRun.Open(Of frmListUserDeposit)()
                                                                 For Each lobjItem As ListViewItem In lfrmList.ctlInheritedList.Items
                                                                     lobjRows.Add(String.Join("|", lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text)))
                                                                 Next
                                                                 Return lobjRows.Count > 0
                                                             End Function)
            lobjPlayer.Run()
        End Using
        Assert.True(lobjRows.Count = 1 AndAlso lobjRows(0).StartsWith("1|DEMO|") AndAlso lobjRows(0).EndsWith("|250000.00"), String.Join(" // ", lobjRows))
    End Sub

    ' The deposit list's Add opens the deposit window for the account asked for: a new deposit (the
    ' account's box open to change, nothing asked of the server), its load showing no error.
    <Fact>
    Public Sub TheDepositListsAddOpensANewDepositOfTheAccount()
        Dim lfrmDeposit As frmUserDeposit = Nothing
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the ribbon's user deposit", ProgramRun.Menu("UserDepositToolStripMenuItem_Click"))
            lobjPlayer.Step("the deposit list's Add for DEMO", Function(m)
                                                                   Dim lfrmList As frmListUserDeposit = ProgramRun.Open(Of frmListUserDeposit)()
                                                                   If lfrmList Is Nothing Then Return False
                                                                   lfrmList.BackOfficeId = "DEMO"
                                                                   lfrmList.btnAdd.PerformClick()
                                                                   Return True
                                                               End Function)
            lobjPlayer.Step("the deposit window", Function(m)
                                                      lfrmDeposit = ProgramRun.Open(Of frmUserDeposit)()
                                                      Return lfrmDeposit IsNot Nothing
                                                  End Function)
            lobjPlayer.Step("a moment for a message of its load", Function(m)
                                                                      Application.DoEvents()
                                                                      Return True
                                                                  End Function)
            lobjPlayer.Run()
            Assert.Empty(lobjPlayer.Messages)
            Assert.True(lfrmDeposit.Id = CLng(Constants.General.ADD_MODE) AndAlso lfrmDeposit.txtAssignedUser.Enabled)
            Assert.Equal("DEMO", lfrmDeposit.txtAssignedUser.SubUserBackOfficeId)
        End Using
    End Sub

    ' The EGR auction list asks the server for the auctions of its exchange and market when it
    ' opens, and shows the server's answer (the stand-in runs no auction); another exchange chosen
    ' in its list and Find ask for that exchange's auctions.
    <Fact>
    Public Sub TheAuctionListShowsTheServersAnswerForItsExchangeAndMarket()
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the ribbon's EGR auctions", ProgramRun.Menu("EGROrderMatching_Click"))
            lobjPlayer.Step("the server's answer over the auction list", Function(m) ProgramRun.Open(Of frmListBSEEGRAuction)() IsNot Nothing AndAlso lobjPlayer.Messages.Count > 0)
            lobjPlayer.Step("the list's Find for NSE", Function(m)
                                                           Dim lfrmList As frmListBSEEGRAuction = ProgramRun.Open(Of frmListBSEEGRAuction)()
                                                           lfrmList.cboExchanges.SelectedItem = Constants.General.EX_NSE
                                                           lfrmList.cboFind.PerformClick()
                                                           Return True
                                                       End Function)
            lobjPlayer.Step("the server's answer for NSE", Function(m) lobjPlayer.Messages.Count > 1)
            lobjPlayer.Run()
            Assert.Contains(lobjPlayer.Messages, Function(t) t.Contains("No auction runs on exchange " & Constants.General.EX_ZALVITRO_VALUE & ", market " & Constants.General.MKT_EGR_VALUE))
            Assert.Contains("No auction runs on exchange " & Constants.General.EX_NSE_VALUE & ", market " & Constants.General.MKT_EGR_VALUE, lobjPlayer.Messages(1))
        End Using
    End Sub

    ' The auction order window sends the offer typed (account, quantity, price) for its auction and
    ' shows the server's answer; an empty account is caught by the window before anything is sent.
    <Fact>
    Public Sub TheAuctionOrderWindowSendsTheOfferAndCatchesAnEmptyAccount()
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the ribbon's NSE auctions", ProgramRun.Menu("NSEOrderMatching_Click"))
            lobjPlayer.Step("the auction order window, saved with no account", Function(m)
                                                                                       Dim lfrmAuction As frmModifyAuction = ProgramRun.Open(Of frmModifyAuction)()
                                                                                       If lfrmAuction Is Nothing Then Return False
                                                                                       lfrmAuction.txtQtyDisplay.Text = "5"
                                                                                       lfrmAuction.txtPriceDisplay.Text = "101"
                                                                                       lfrmAuction.btnSave.PerformClick()
                                                                                       Return True
                                                                                   End Function)
            lobjPlayer.Step("the window's message on the empty account", Function(m) lobjPlayer.Messages.Count > 0)
            lobjPlayer.Step("the offer saved with the account", Function(m)
                                                                    Dim lfrmAuction As frmModifyAuction = ProgramRun.Open(Of frmModifyAuction)()
                                                                    lfrmAuction.ctlBackOfficeId.SetTxtBackOfficeId = "DEMO"
                                                                    lfrmAuction.btnSave.PerformClick()
                                                                    Return True
                                                                End Function)
            lobjPlayer.Step("the server's answer", Function(m) lobjPlayer.Messages.Count > 1)
            lobjPlayer.Run()
            Assert.Equal(2, lobjPlayer.Messages.Count)
            Assert.EndsWith(frmModifyAuction.NO_SUBUSER, lobjPlayer.Messages(0))
            Assert.EndsWith("No auction 0 runs on the exchange", lobjPlayer.Messages(1))
        End Using
    End Sub

    ' The payments book (the ribbon's payments) lists from the server, as it opens, the user's
    ' bank transactions: the deposit that the administration paid into the user's account.
    <Fact>
    Public Sub ThePaymentsBookListsTheUsersBankTransactionFromTheServer()
        Dim lobjRows As New List(Of String)
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the deposit paid into DEMO's account", Function(m) ProgramRun.Post(Constants.UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, Constants.UserDepositBean.f_UsBackOfficeId, "DEMO",
                                                                                  Constants.UserDepositBean.f_Deposit, "75000").StartsWith("0|"))
            lobjPlayer.Step("the ribbon's payments", ProgramRun.Menu("mntPayments_Click"))
            lobjPlayer.Step("the transaction's row in the payments book", Function(m)
                                                                              Dim lfrmBook As frmListBankTransactions = ProgramRun.Open(Of frmListBankTransactions)()
                                                                              If lfrmBook Is Nothing Then Return False
                                                                              For Each lobjItem As ListViewItem In lfrmBook.listView.Items
                                                                                  lobjRows.Add(String.Join("|", lobjItem.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text)))
                                                                              Next
                                                                              Return lobjRows.Count > 0
                                                                          End Function)
            lobjPlayer.Run()
        End Using
        Assert.True(lobjRows.Count = 1 AndAlso lobjRows(0).StartsWith("1|DEMO|") AndAlso lobjRows(0).EndsWith("|75000.00"), String.Join(" // ", lobjRows))
    End Sub

    ' The payments book opens for a time window with every filter blank, as its plain open does:
    ' a blank exchange, market or token is no contract.
    <Fact>
    Public Sub ThePaymentsBookOpensForATimeWindowWithBlankFilters()
        Using New ProgramRun.StandInSetup()
            Dim lobjPlayer As New Player()
            lobjPlayer.Step("the ribbon's payments", ProgramRun.Menu("mntPayments_Click"))
            lobjPlayer.Step("the payments book opened for the day", Function(m)
                                                                         Dim lfrmBook As frmListBankTransactions = ProgramRun.Open(Of frmListBankTransactions)()
                                                                         If lfrmBook Is Nothing Then Return False
                                                                         lfrmBook.OpenPayBook("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", Date.Today, Date.Now)
                                                                         Return lfrmBook.Visible
                                                                     End Function)
            lobjPlayer.Run()
        End Using
    End Sub

End Class
