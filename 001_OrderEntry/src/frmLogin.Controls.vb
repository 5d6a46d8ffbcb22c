Imports System.Security
Imports GUI

''' <summary>
''' The login controls and the request state that the login procedure reads: the login id, the
''' passwords, the member code and the two choices, on the login tab, and the names and values of
''' the login request.
''' </summary>
Partial Public Class frmLogin

    ''' <summary>
    ''' The names of the version check and login requests, by slot: member code, login id, password,
    ''' transaction password, version, the nine highest local script sequence ids, two-factor flag,
    ''' machine id, encryption flag, device info; the last two slots take the session key and the
    ''' thick-client flag that every request carries.
    ''' </summary>
    Private mstrParamNames() As String = {"MemberCode", "LoginId", "Password", "TransactionPassword", "Version",
        "MaxSeqId1", "MaxSeqId2", "MaxSeqId3", "MaxSeqId4", "MaxSeqId5", "MaxSeqId6", "MaxSeqId7", "MaxSeqId8", "MaxSeqId9",
        "TwoFactor", "MachineId", "Encryption", "DeviceInfo", "LoginKey", "ThickClient"}
    Private mstrParamValues() As String

    ''' <summary>
    ''' The passwords as typed, kept out of the text of the boxes' strings.
    ''' </summary>
    Private mobjPassword As New SecureString()
    Private mobjTransactionPassword As New SecureString()
    Private mstrPasswordText As String
    Private mstrTransactionPasswordText As String

    ''' <summary>
    ''' Set before a close that must not wait for the login.
    ''' </summary>
    Private IsLoginClosed As Boolean

    Friend WithEvents lblLoginId As GUI.cmpLabel
    Friend WithEvents pnlChoices As System.Windows.Forms.Panel

    ''' <summary>
    ''' Builds the login tab: login id and password, transaction password, member code (shown only
    ''' where the broker asks for it), remember me, download the script master, and the login and
    ''' exit buttons.
    ''' </summary>
    Private Sub InitializeLoginControls()
        pnlUserIdPassword = New Panel() With {.Dock = DockStyle.Top, .Height = 56}
        lblLoginId = New cmpLabel() With {.Text = "Login Id", .Location = New Point(12, 8), .AutoSize = True}
        txtLoginId = New cmpTextbox() With {.Name = "txtLoginId", .Location = New Point(150, 5), .Width = 200, .TabIndex = 0}
        lblPassword = New cmpLabel() With {.Text = "Password", .Location = New Point(12, 34), .AutoSize = True}
        txtPassword = New cmpTextbox() With {.Name = "txtPassword", .Location = New Point(150, 31), .Width = 200, .UseSystemPasswordChar = True, .TabIndex = 1}
        pnlUserIdPassword.Controls.AddRange(New Control() {lblLoginId, txtLoginId, lblPassword, txtPassword})

        pnlTransactionPassword = New Panel() With {.Dock = DockStyle.Top, .Height = 28}
        lblTransPassword = New cmpLabel() With {.Text = "Transaction Password", .Location = New Point(12, 6), .AutoSize = True}
        txtTransactionPassword = New cmpTextbox() With {.Name = "txtTransactionPassword", .Location = New Point(150, 3), .Width = 200, .UseSystemPasswordChar = True, .TabIndex = 2}
        pnlTransactionPassword.Controls.AddRange(New Control() {lblTransPassword, txtTransactionPassword})

        pnlMemberCode = New Panel() With {.Dock = DockStyle.Top, .Height = 28, .Visible = False}
        lblBrokerId = New cmpLabel() With {.Text = "Member Code", .Location = New Point(12, 6), .AutoSize = True}
        txtMemberCode = New cmpTextbox() With {.Name = "txtMemberCode", .Location = New Point(150, 3), .Width = 200, .TabIndex = 3}
        pnlMemberCode.Controls.AddRange(New Control() {lblBrokerId, txtMemberCode})

        pnlChoices = New Panel() With {.Dock = DockStyle.Top, .Height = 48}
        chkRememberMe = New cmpCheckbox() With {.Name = "chkRememberMe", .Text = "Remember me", .Location = New Point(150, 2), .AutoSize = True, .TabIndex = 4}
        chkDownloadScripMaster = New cmpCheckbox() With {.Name = "chkDownloadScripMaster", .Text = "Download script master", .Location = New Point(150, 24), .AutoSize = True, .TabIndex = 5}
        pnlChoices.Controls.AddRange(New Control() {chkRememberMe, chkDownloadScripMaster})

        pnlButtons = New Panel() With {.Dock = DockStyle.Top, .Height = 34}
        btnLogin = New cmpButton() With {.Name = "btnLogin", .Text = "Login", .Location = New Point(150, 4), .Width = 95, .TabIndex = 6}
        btnExit1 = New cmpButton() With {.Name = "btnExit1", .Text = "Exit", .Location = New Point(255, 4), .Width = 95, .TabIndex = 7}
        pnlButtons.Controls.AddRange(New Control() {btnLogin, btnExit1})

        ' Added in reverse, so that the panels docked at the top stand in the order built above.
        TabLogin.Controls.AddRange(New Control() {pnlButtons, pnlChoices, pnlMemberCode, pnlTransactionPassword, pnlUserIdPassword})
        pnlButtons.BringToFront()
        ' The page's connection settings (ReConnectSettings) stand behind the login fields.
        ReConnectSettings.SendToBack()
        TabControl1.SelectedTab = TabLogin
        Me.AcceptButton = btnLogin
        InitializeSidePageControls()
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPassword.TextChanged
        mobjPassword = ToSecureString(txtPassword.Text)
    End Sub

    Private Sub txtTransactionPassword_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTransactionPassword.TextChanged
        mobjTransactionPassword = ToSecureString(txtTransactionPassword.Text)
    End Sub

    Private Shared Function ToSecureString(ByVal pstrText As String) As SecureString
        Dim objSecure As New SecureString()
        For Each chr As Char In pstrText
            objSecure.AppendChar(chr)
        Next
        Return objSecure
    End Function

    ''' <summary>
    ''' Leaving the login ends the program, as the main window is of no use without it.
    ''' </summary>
    Private Sub btnExit1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit1.Click
        Dim objOwner As Form = Me.Owner
        큕.Globals.IsLoginCancelled = True
        IsLoginClosed = True
        Me.Close()
        ' The main window's load goes on after its login closes: the program ends when that window
        ' has shown, so that it is not disposed while it loads.
        If objOwner IsNot Nothing Then
            AddHandler objOwner.Shown, Sub(pobjSender As Object, pobjArgs As EventArgs) Application.Exit()
        Else
            Application.Exit()
        End If
    End Sub

End Class
