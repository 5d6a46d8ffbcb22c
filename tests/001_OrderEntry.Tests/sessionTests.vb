Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The session, settings, password, download and help jobs of the main window, each from the
''' handler its menu item calls (or its key), against the stand-in trading server.
''' </summary>
Public Class sessionTests

    ''' <summary>
    ''' Plays the user one step a tick (a step returns False to be called again); a message box of
    ''' the program that opens meanwhile is read and closed with its first button first.
    ''' </summary>
    Private NotInheritable Class User
        Public ReadOnly Messages As New List(Of String)
        Public ReadOnly Steps As New List(Of Func(Of frmMDI, Boolean))
        Private mintStep As Integer

        Public ReadOnly Property Finished As Boolean
            Get
                Return mintStep >= Steps.Count
            End Get
        End Property

        Public Function Tick(ByVal pobjMain As frmMDI, ByVal pobjTexts As List(Of String)) As Boolean
            Dim lobjBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().FullName = "CommonDialog.CustomDialogWindow")
            If lobjBox IsNot Nothing Then
                Messages.Add(String.Join(" ", ProgramRun.Texts(lobjBox)))
                ProgramRun.Buttons(lobjBox).First().PerformClick()
                Return False
            End If
            If mintStep < Steps.Count AndAlso Steps(mintStep)(pobjMain) Then mintStep += 1
            Return Finished
        End Function

        Public Sub Run()
            Using New ProgramRun.StandInSetup()
                ProgramRun.LogIn("DEMO", "demo123", False, AddressOf Tick)
            End Using
        End Sub
    End Class

    ''' <summary>Calls the main window's handler of a menu item, as the ribbon does, after the current tick.</summary>
    Private Shared Function Menu(ByVal pstrHandler As String) As Func(Of frmMDI, Boolean)
        Return Function(m)
                   Dim lobjHandler = GetType(frmMDI).GetMethod(pstrHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing)
                   m.BeginInvoke(New System.Action(Sub() lobjHandler.Invoke(m, Nothing)))
                   Return True
               End Function
    End Function

    ''' <summary>Waits for the open window of the type, then does what the user does in it, after the current tick.</summary>
    Private Shared Function InWindow(Of T As Form)(ByVal pobjDo As Action(Of T)) As Func(Of frmMDI, Boolean)
        Return Function(m)
                   Dim lobjWindow As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                   If lobjWindow Is Nothing Then Return False
                   lobjWindow.BeginInvoke(New System.Action(Sub() pobjDo(lobjWindow)))
                   Return True
               End Function
    End Function

    ''' <summary>Waits until the n-th message has shown.</summary>
    Private Shared Function Shown(ByVal pobjUser As User, ByVal pintCount As Integer) As Func(Of frmMDI, Boolean)
        Return Function(m) pobjUser.Messages.Count >= pintCount
    End Function

    ''' <summary>Types the password into the lock window and presses its login button.</summary>
    Private Shared Function Unlock(ByVal pstrPassword As String) As Func(Of frmMDI, Boolean)
        Return InWindow(Of frmLockTerminal)(
            Sub(f)
                f.txtPassword.Text = pstrPassword
                f.btnLogin.PerformClick()
            End Sub)
    End Function

    ''' <summary>Waits until no window of the type is open.</summary>
    Private Shared Function Closed(Of T As Form)() As Func(Of frmMDI, Boolean)
        Return Function(m) Not Application.OpenForms.OfType(Of T)().Any(Function(f) f.Visible)
    End Function

    ' The login password is changed from the menu: the server refuses a wrong old password with
    ' its message, shown by the window, then takes the right one; the lock window then opens to
    ' the new password.
    <Fact>
    Public Sub ChangePasswordIsRefusedForAWrongOldPasswordThenChanged()
        Dim lobjUser As New User()
        Dim lobjFill = Function(pstrOld As String) InWindow(Of frmChangePwd)(
            Sub(f)
                f.txtOldPwd.Text = pstrOld
                f.txtNewPwd.Text = "fresh123"
                f.txtConfirmPwd.Text = "fresh123"
                f.btnSubmit.PerformClick()
            End Sub)
        lobjUser.Steps.AddRange({Menu("ChangePasswordToolStripMenuItem_Click"), lobjFill("wrong1"), Shown(lobjUser, 1), lobjFill("demo123"), Shown(lobjUser, 2),
                                 Closed(Of frmChangePwd)(), Menu("winLockTerminal_Click"), Unlock("fresh123"), Closed(Of frmLockTerminal)()})
        lobjUser.Run()
        Assert.True(lobjUser.Finished)
        Assert.Equal(2, lobjUser.Messages.Count)
        Assert.Contains("Old password is wrong", lobjUser.Messages(0))
        Assert.Contains("The password has been changed", lobjUser.Messages(1))
    End Sub

    ' The terminal locked from the menu stays locked after a wrong password, with the window's
    ' refusal, and opens to the login password; unlocked, it locks again from the menu (the unlock
    ' restarts the idle-lock timer and lets the terminal lock anew).
    <Fact>
    Public Sub TheLockedTerminalOpensOnlyToTheLoginPassword()
        Dim lobjUser As New User()
        lobjUser.Steps.AddRange({Menu("winLockTerminal_Click"), Unlock("wrong1"), Shown(lobjUser, 1), Unlock("demo123"), Closed(Of frmLockTerminal)(),
            Menu("winLockTerminal_Click"), Unlock("demo123"), Closed(Of frmLockTerminal)()})
        lobjUser.Run()
        Assert.True(lobjUser.Finished)
        Assert.Single(lobjUser.Messages)
        Assert.Contains("password provided is incorrect", lobjUser.Messages(0))
    End Sub

    ' The net position's key is changed from F9 to F6 in the key map settings: once the window
    ' closes, F6 pressed in the main window opens the net position, and F9 no longer does.
    <Fact>
    Public Sub AKeyChangedInTheKeyMapSettingsStartsItsJob()
        Dim lobjUser As New User()
        Dim lblnOpenedByF9, lblnOpenedByF6 As Boolean
        Dim lobjPositionShown = Function() Application.OpenForms.OfType(Of frmListNetPosition)().Any(Function(f) f.Visible)
        lobjUser.Steps.AddRange({Menu("KeyMappingToolStripMenuItem_Click"),
            InWindow(Of KeyMaps.frmFormMaster)(
                Sub(f)
                    CType(f.Controls.Find("lstFormMaster", True)(0), ListBox).SelectedIndex = 0
                    Dim lobjKeys = CType(f.Controls.Find("lstFormKeyMapping", True)(0), ListBox)
                    lobjKeys.SelectedIndex = lobjKeys.Items.Cast(Of KeyMaps.FormKeyMapping)().ToList().FindIndex(Function(k) k.KeyCode = "F9")
                    Dim lobjNewKey As Control = f.Controls.Find("txtNewShortcutKey", True)(0)
                    lobjNewKey.Focus()
                    lobjNewKey.Text = "F6"
                    lobjNewKey.Tag = Keys.F6
                    CType(f.Controls.Find("btnAssign", True)(0), Button).PerformClick()
                    CType(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                End Sub),
            Function(m) Not Application.OpenForms.OfType(Of KeyMaps.frmFormMaster)().Any(),
            Function(m) True, Function(m) True, Function(m) True, Function(m) True, Function(m) True,
            Function(m)
                m.frmMDI_KeyDown(m, New KeyEventArgs(Keys.F9))
                lblnOpenedByF9 = lobjPositionShown()
                m.frmMDI_KeyDown(m, New KeyEventArgs(Keys.F6))
                lblnOpenedByF6 = lobjPositionShown()
                Return True
            End Function})
        lobjUser.Run()
        Assert.Empty(lobjUser.Messages)
        Assert.False(lblnOpenedByF9)
        Assert.True(lblnOpenedByF6)
    End Sub

    ' The exchange status window from the menu lists the status of each exchange and market as
    ' the server keeps it.
    <Fact>
    Public Sub TheExchangeStatusListsEachExchangesMarkets()
        Dim lobjUser As New User()
        Dim lobjRows As New List(Of String)
        lobjUser.Steps.AddRange({Menu("SPStatusToolStripMenuItem_Click"),
            InWindow(Of frmStatus)(Sub(f) lobjRows.AddRange(f.ctlInheritedList.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(c) c.Text))))),
            Function(m) lobjRows.Count > 0})
        lobjUser.Run()
        Assert.True(lobjUser.Finished)
        Assert.Empty(lobjUser.Messages)
        Assert.Equal(11, lobjRows.Count)
        Assert.Contains(Constants.General.EX_NSE & " " & Constants.General.MKT_DERIVATIVE & " " & Constants.General.STATUS_OPEN, lobjRows)
    End Sub

    ' Feedback from the menu: an empty message is caught by the window; a typed one is sent, and
    ' the window closes when the server has taken it.
    <Fact>
    Public Sub FeedbackIsSentOnlyWithAMessage()
        Dim lobjUser As New User()
        Dim lobjSend = Function(pstrText As String) InWindow(Of frmFeedBack)(
            Sub(f)
                f.txtDetails.Text = pstrText
                f.btnSendFeedBack.PerformClick()
            End Sub)
        lobjUser.Steps.AddRange({Menu("mntFeedback_Click"), lobjSend("  "), Shown(lobjUser, 1), lobjSend("The order book is quick."), Closed(Of frmFeedBack)()})
        lobjUser.Run()
        Assert.True(lobjUser.Finished)
        Assert.Single(lobjUser.Messages)
        Assert.Contains("Please Type Message", lobjUser.Messages(0))
    End Sub

    ' The list of short cut keys from the menu shows the user's keys with their actions.
    <Fact>
    Public Sub TheShortCutKeysListTheUsersKeys()
        Dim lobjUser As New User()
        Dim lobjRows As New List(Of String)
        lobjUser.Steps.AddRange({Menu("OpenKeyMap_Click"),
            InWindow(Of KeyMaps.frmListShortCutKeys)(Sub(f) lobjRows.AddRange(CType(f.Controls.Find("ctlInheritedList", True)(0), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join(" ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))))),
            Function(m) True})
        lobjUser.Run()
        Assert.True(lobjUser.Finished)
        Assert.Empty(lobjUser.Messages)
        Assert.Contains("frmMDI Net Position F9", lobjRows)
    End Sub

End Class
