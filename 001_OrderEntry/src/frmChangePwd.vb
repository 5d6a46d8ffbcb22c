' Runs a change-password dialog that sends the old, new and confirm passwords to the server and
' reports the outcome through the shared mstrResult code: Chr(1) for success, Chr(0) for a failed
' attempt, Chr(2) for exit or cancel. The shared ShowTransPwd flag is read at load and passed to
' ChangedStatus, which decides whether the trans-password panel shows. The panel's visibility then
' picks which branch of btnSubmit_Click runs. With the panel shown, the trans password is changed
' first and the login password only after that call succeeds. Otherwise only the login password is
' checked against REG_EXP_PASSWORD and sent, encrypted when 큕.Globals.gintEncryptionFlag is 1, and
' the Closing handler reads mstrResult to let a close go ahead, ask for confirmation or hold it
' back once.
Imports BoltPlusOnIReports.MyGloble
Imports System.Text.RegularExpressions
Imports System.ComponentModel
Imports CommonDialog
Imports Constants


Public Class frmChangePwd
    ''' <summary>
    ''' Set only through IsOpenAsDialog. When True, requests carry the USERFLAG item, failed server
    ''' calls are logged, and closing without success asks for confirmation.
    ''' </summary>
    Dim mbIsOpenAsDialog As Boolean
    ''' <summary>
    ''' Shared, so the value outlives the form and callers can read it after the form closes.
    ''' Activated resets it to Chr(2) each time the form is activated.
    ''' </summary>
    Public Shared mstrResult As String
    ''' <summary>
    ''' Must be set before the form loads, because Load passes it to ChangedStatus only once.
    ''' </summary>
    Public Shared ShowTransPwd As Boolean
    ''' <summary>
    ''' Number of days shown in the success message, filled in Load.
    ''' </summary>
    Dim intAge As Int32

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property IsOpenAsDialog() As Boolean
        Set(ByVal Value As Boolean)
            mbIsOpenAsDialog = Value
        End Set
    End Property

    Private Sub btnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmit.Click
        Dim strLoginStatus As String = ""
        Dim arrLoginStatus() As String = Nothing
        ' Seven slots each. Only the first four or five are filled, and the ReDim calls below
        ' reset every slot to Nothing before each later request.
        Dim arrItems(6) As String
        Dim arrItemsValue(6) As String
        'the cursor srfShape into wait srfShape
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' The panel's visibility, not ShowTransPwd, chooses the branch. So after
        ' ChangedStatus(False) hides the panel, a retry takes the login-only path below.
        If pnlTransPwd.Visible = True Then

            ' Empty checks run on trimmed text and stop at the first blank box, so a password made
            ' only of spaces counts as missing. The later comparisons and sends use the untrimmed
            ' text.
            If txtOldPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please enter Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                mstrResult = Chr(0)
                txtOldPwd.Focus()
                Exit Sub

            ElseIf txtNewPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please enter new Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                mstrResult = Chr(0)
                txtNewPwd.Focus()
                Exit Sub
            ElseIf txtConfirmPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please confirm new Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                mstrResult = Chr(0)
                txtConfirmPwd.Focus()
                Exit Sub
            ElseIf txtOldTransPwd.Text.Trim.Length = 0 Then
                ' Unlike the login checks, these three trans checks leave mstrResult as it was.
                Call MyMessage.Show("Please enter Trans Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                txtOldTransPwd.Focus()
                Exit Sub
            ElseIf txtNewTransPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please enter new Trans Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                txtNewTransPwd.Focus()
                Exit Sub

            ElseIf txtConfirmTransPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please confirm new Trans Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                txtConfirmTransPwd.Focus()
                Exit Sub
            ElseIf Not (txtNewPwd.Text = txtConfirmPwd.Text) Then
                Call MyMessage.Show("New Login Password does not match the Confirm Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                mstrResult = Chr(0)
                txtNewPwd.Clear()
                txtConfirmPwd.Clear()
                txtNewPwd.Focus()
                txtConfirmPwd.Focus()
                Exit Sub
            Else
                ' Trans passwords are compared as typed and sent, like the login passwords above.
                If Not (txtNewTransPwd.Text = txtConfirmTransPwd.Text) Then
                    Call MyMessage.Show("New Trans Password does not match the Confirm Trans Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                    mstrResult = Chr(0)
                    Exit Sub
                End If
                Try
                    ' The trans request sends the three named items plus an empty fourth name and
                    ' value, paired with the three trans boxes.
                    arrItems(0) = ChangePassword.OLD_PASSWORD
                    arrItems(1) = ChangePassword.NEW_PASSWORD
                    arrItems(2) = ChangePassword.CONFIRM_PASSWORD
                    arrItems(3) = ""
                    arrItemsValue(0) = txtOldTransPwd.Text.ToString()
                    arrItemsValue(1) = txtNewTransPwd.Text.ToString()
                    arrItemsValue(2) = txtConfirmTransPwd.Text.ToString()
                    arrItemsValue(3) = ""
                    strLoginStatus = GetDataFromServer(ChangePassword.SERVLET_NAME_TRANS_PASSWORD, arrItems, arrItemsValue, False, Nothing, False, "")
                    ' The reply is split on '|'. Field 0 is compared to General.SUCCESS_FLAG, and
                    ' on failure field 1 is appended to the error text, so a failing reply is
                    ' expected to carry a second field.
                    arrLoginStatus = strLoginStatus.Split("|"c)
                Catch ex As Exception
                    ' A failed trans call is logged in either dialog mode, and the login password
                    ' is then not attempted.
                    Call LogError(Me.Text, ERR_PROCESS_CHANGE_PASSWORD, ex)
                    Exit Sub
                End Try
                If arrLoginStatus(0) <> General.SUCCESS_FLAG Then
                    Call MyMessage.Show(ERR_PROCESS_CHANGE_TRANS_PASSWORD & arrLoginStatus(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                    mstrResult = Chr(0)
                Else
                    Try
                        ' Shrinking to six slots resets every item, so nothing from the trans
                        ' request carries into this one.
                        ReDim arrItems(5)
                        ReDim arrItemsValue(5)
                        arrItems(0) = ChangePassword.OLD_PASSWORD
                        arrItems(1) = ChangePassword.NEW_PASSWORD
                        arrItems(2) = ChangePassword.CONFIRM_PASSWORD
                        ' Outside dialog mode, slot 3 keeps a Nothing name while its value is
                        ' still MEMBER.
                        If mbIsOpenAsDialog Then arrItems(3) = ChangePassword.USERFLAG
                        arrItemsValue(0) = txtOldPwd.Text.ToString()
                        arrItemsValue(1) = txtNewPwd.Text.ToString()
                        arrItemsValue(2) = txtConfirmPwd.Text.ToString()
                        arrItemsValue(3) = ChangePassword.MEMBER
                        strLoginStatus = GetDataFromServer(ChangePassword.SERVLET_NAME_PASSWORD, arrItems, arrItemsValue, False, Nothing, False, "")
                        arrLoginStatus = strLoginStatus.Split("|"c)
                    Catch ex As Exception
                        ' Outside dialog mode, a failed call returns without logging, without a
                        ' message and without changing mstrResult.
                        If (mbIsOpenAsDialog = False) Then
                            Exit Sub
                        Else
                            mstrResult = Chr(0)
                            Call LogError(Me.Text, ERR_PROCESS_CHANGE_PASSWORD, ex)
                            Exit Sub
                        End If

                    End Try
                    'the cursor srfShape into default srfShape
                    Me.Cursor = Cursors.Default
                    If arrLoginStatus(0) <> General.SUCCESS_FLAG Then
                        ' Hiding the trans panel here means the trans password, already changed,
                        ' is not sent again. The next Submit goes through the login-only branch,
                        ' which also runs ValidateChar and may encrypt.
                        Call ChangedStatus(False)
                        Call MyMessage.Show(ERR_PROCESS_CHANGE_PASSWORD & arrLoginStatus(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                        mstrResult = Chr(0)
                    Else
                        Call ChangedStatus(True)
                        ' The stored global keeps the trimmed new password, even though the
                        ' untrimmed text was sent.
                        gstrPassword = txtNewPwd.Text.Trim
                        ' intAge comes from Load, so with no setting the message shows 14.
                        Call MyMessage.Show(INF_CHANE_PWD_AFTER & intAge.ToString & INF_CHANE_PWD_AFTER_CONCLUSION, gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                        ' Setting Chr(1) before Close lets the Closing handler pass without a
                        ' prompt.
                        mstrResult = Chr(1)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Me.Close()
                    End If
                End If
            End If

            Exit Sub

        Else
            If txtOldPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please enter Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                mstrResult = Chr(0)
                txtOldPwd.Focus()
                Exit Sub

            ElseIf txtNewPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please enter new Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                mstrResult = Chr(0)
                txtNewPwd.Focus()
                Exit Sub
            ElseIf txtConfirmPwd.Text.Trim.Length = 0 Then
                Call MyMessage.Show("Please confirm new Login Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                mstrResult = Chr(0)
                txtConfirmPwd.Focus()
                Exit Sub
            ElseIf ValidateChar(txtNewPwd.Text.ToString) = False Then

                Call MyMessage.Show(ERR_VALIDATE_PASSWORD, gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                mstrResult = Chr(0)
                txtNewPwd.Focus()
                Exit Sub
            Else
                If Not (txtNewPwd.Text = txtConfirmPwd.Text) Then
                    Call MyMessage.Show("New Login Password does not match the Confirm Password.", gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                    mstrResult = Chr(0)
                    txtNewPwd.Clear()
                    txtConfirmPwd.Clear()
                    txtNewPwd.Focus()
                    txtConfirmPwd.Focus()
                    Exit Sub
                Else

                    Try
                        ' Resized to seven slots again, so a retry starts from empty items.
                        ReDim arrItems(6)
                        ReDim arrItemsValue(6)
                        arrItems(0) = ChangePassword.OLD_PASSWORD
                        arrItems(1) = ChangePassword.NEW_PASSWORD
                        arrItems(2) = ChangePassword.CONFIRM_PASSWORD
                        If mbIsOpenAsDialog Then arrItems(3) = ChangePassword.USERFLAG

                        ' With flag 1, each box is trimmed and passed through
                        ' EncryptDecrypt.InternalEncrypt. Any other flag sends the raw, untrimmed
                        ' text.
                        If 큕.Globals.gintEncryptionFlag = 1 Then
                            Dim strEncrypted, strDecrypted As String
                            Dim intIndex As Integer = 0
                            Dim arrList(2) As String
                            Dim arrListEncrypted(2) As String
                            Dim arrListDecrypted(2) As String

                            arrList(0) = Trim(txtOldPwd.Text)
                            arrList(1) = Trim(txtNewPwd.Text)
                            arrList(2) = Trim(txtConfirmPwd.Text)

                            ' intIndex advances in both branches, so each encrypted result lands
                            ' in the same slot as its source box.
                            For Each sConvert As String In arrList
                                If sConvert.Length > 0 Then
                                    strEncrypted = EncryptDecrypt.InternalEncrypt(sConvert)
                                    arrListEncrypted(intIndex) = strEncrypted
                                    intIndex = intIndex + 1
                                Else
                                    arrListEncrypted(intIndex) = ""
                                    intIndex = intIndex + 1
                                End If
                            Next

                            intIndex = 0
                            For Each sConvert As String In arrListEncrypted
                                If sConvert.Length > 0 Then
                                    strDecrypted = EncryptDecrypt.InternalDecrypt(sConvert)
                                    arrListDecrypted(intIndex) = strDecrypted
                                    intIndex = intIndex + 1
                                End If
                            Next
                            arrItemsValue(0) = arrListEncrypted(0)
                            arrItemsValue(1) = arrListEncrypted(1)
                            arrItemsValue(2) = arrListEncrypted(2)
                        Else
                            arrItemsValue(0) = txtOldPwd.Text.ToString()
                            arrItemsValue(1) = txtNewPwd.Text.ToString()
                            arrItemsValue(2) = txtConfirmPwd.Text.ToString()
                        End If

                        arrItemsValue(3) = ChangePassword.MEMBER
                        ' Slot 4 sends the flag itself as text, for example CStr(1) gives "1". The
                        ' request therefore carries the same flag that chose the branch above.
                        arrItems(4) = ChangePassword.securityFlag
                        arrItemsValue(4) = CStr(큕.Globals.gintEncryptionFlag)
                        strLoginStatus = GetDataFromServer(ChangePassword.SERVLET_NAME_PASSWORD, arrItems, arrItemsValue, False, Nothing, False, "")
                        arrLoginStatus = strLoginStatus.Split("|"c)
                    Catch ex As Exception
                        If (mbIsOpenAsDialog = False) Then
                            Exit Sub
                        Else
                            mstrResult = Chr(0)
                            Call LogError(Me.Text, ERR_PROCESS_CHANGE_PASSWORD, ex)
                            Exit Sub
                        End If

                    End Try
                    'the cursor srfShape into default srfShape
                    Me.Cursor = Cursors.Default
                    ' Same reply handling as the dialog branch above. A failure here also hides
                    ' the trans panel, and success stores the trimmed password and closes with
                    ' Chr(1).
                    If arrLoginStatus(0) <> General.SUCCESS_FLAG Then
                        Call ChangedStatus(False)
                        Call MyMessage.Show(ERR_PROCESS_CHANGE_PASSWORD & arrLoginStatus(1).ToString(), gstrMyTitle, Me.Text, CustomDialogIcons.IconWarning)
                        mstrResult = Chr(0)
                    Else
                        Call ChangedStatus(True)

                        gstrPassword = txtNewPwd.Text.Trim
                        Call MyMessage.Show(INF_CHANE_PWD_AFTER & intAge.ToString & INF_CHANE_PWD_AFTER_CONCLUSION, gstrMyTitle, Me.Text, CustomDialogIcons.IconInformation)
                        mstrResult = Chr(1)
                        System.Windows.Forms.Cursor.Current = Cursors.Default
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub
    '*****************************************************************************
    'Function Name          :   ValidateChar()
    'Description            :   This function validate the Password
    'Parameters             :   ByVal password As String
    'Return Type            :   Boolean
    '*****************************************************************************
    Public Function ValidateChar(ByVal password As String) As Boolean

        ' A new Regex is built from REG_EXP_PASSWORD on each call. IsMatch returns True when the
        ' pattern matches anywhere in the text, unless the pattern itself is anchored.
        Dim pattern As String = REG_EXP_PASSWORD
        Dim regex As New Regex(pattern)
        Return regex.IsMatch(password)
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Chr(2) marks an exit. Closing then goes straight through in non-dialog mode and asks for
        ' confirmation in dialog mode.
        mstrResult = Chr(2)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows or hides the trans-password panel and resizes the form to fit. The form is 407 wide
    ''' with the panel and 217 without, height 175 either way, and TableLayoutPanel2 moves to x 289
    ''' or 92 at y 99.
    ''' </summary>
    Private Sub ChangedStatus(ByVal enable As Boolean)
        txtConfirmTransPwd.Enabled = enable
        txtNewTransPwd.Enabled = enable
        txtOldTransPwd.Enabled = enable
        pnlTransPwd.Visible = enable
        If enable = True Then
            Me.Width = 407
            Me.Height = 175
            TableLayoutPanel2.Location = New System.Drawing.Point(289, 99)
        Else
            Me.Width = 217
            Me.Height = 175
            TableLayoutPanel2.Location = New System.Drawing.Point(92, 99)
        End If
    End Sub

    Private Sub frmChangePwd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Any other code, such as Chr(0) after a failed attempt, becomes Chr(2) and this close is
        ' cancelled. So the first close after a failure is swallowed, and the next close goes
        ' through the branch below.
        If mstrResult <> Chr(2) AndAlso mstrResult <> Chr(1) Then
            mstrResult = Chr(2)
            e.Cancel = True
        Else
            ' In dialog mode, leaving without success needs a Yes. Yes returns DialogResult.Abort
            ' to the caller, and No keeps the form open.
            If mbIsOpenAsDialog = True AndAlso mstrResult <> Chr(1) Then

                If MyMessage.Show("Are you sure to cancel?", gstrMyTitle, Me.Text, CustomDialogButtons.YesNo, CustomDialogIcons.IconConfirm) = CustomDialogResults.No Then
                    e.Cancel = True
                Else
                    Me.DialogResult = DialogResult.Abort
                End If
            End If
        End If
    End Sub
    Private Sub frmChangePwd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim appSettings As New System.Configuration.AppSettingsReader
        Try
            ' Reads IstrNoOfDays from appSettings. A missing, unreadable or zero value falls back
            ' to 14.
            intAge = CType(appSettings.GetValue("IstrNoOfDays", GetType(System.Int32)), Integer)
            If intAge = 0 Then intAge = 14
        Catch ex As Exception
            intAge = 14
        End Try

        ' Must run before MaximumSize is taken, because ChangedStatus sets the width that becomes
        ' the cap.
        Call ChangedStatus(ShowTransPwd)

        SetValuesToControl(CmpPanel1, 8.25D)

        ' Caps the form at its loaded size, so it cannot be enlarged past the layout chosen above.
        Me.MaximumSize = Me.Size

    End Sub

    Private Sub frmChangePwd_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Resets the code on every activation, so a Chr(0) from a failed attempt lasts only until
        ' the form is next activated.
        mstrResult = Chr(2)
    End Sub
End Class
