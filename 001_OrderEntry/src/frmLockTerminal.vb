' Serves two modes: unlocking a locked terminal by matching the typed password against the stored
' one, or, when TransactionPwdValidation is set before loading, sending a transaction password to
' the server. In unlock mode a correct password sets a flag so the Closing handler returns OK; any
' other close asks for confirmation and logs the user out, returning Abort. In validation mode the
' Closing handler does nothing and Cancel is hidden. CloseExpilitly sets the same flag and only
' hides the form.
Option Strict Off
Option Explicit On 

Imports System.ComponentModel
Imports GUI

Public Class frmLockTerminal

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set by a successful unlock or by CloseExpilitly; the Closing handler reads it to return OK
    ''' instead of prompting for logout.
    ''' </summary>
    Private closeCallProgram As Boolean
    Private pwdValidation As Boolean = False

    ''' <summary>
    ''' Must be set before the form loads, because the Load handler reads it once to retitle the
    ''' form and hide Cancel.
    ''' </summary>
    Public WriteOnly Property TransactionPwdValidation() As Boolean
        Set(ByVal value As Boolean)
            pwdValidation = value
        End Set
    End Property

    Private Sub frmLockTerminal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If pwdValidation = True Then
            MyBase.MyText = "Validate Transaction Password"
            btnCancel.Visible = False
        End If
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        ' In validation mode the form closes after any non-blank entry, whether or not the server
        ' accepted the password.
        If pwdValidation Then
            If txtPassword.Text.Trim <> "" Then
                AuthenticateTransactionPassword()
                Me.Close()
            Else
                CommonDialog.MyMessage.Show("Your new Password Cannot Be Same as the Old Password", ApplicationData.gaoConstString, Me.Text, CommonDialog.CustomDialogIcons.Error)
                Me.txtPassword.Focus()
            End If
        ElseIf ApplicationData.pupPassword = txtPassword.Text.Trim Then
            closeCallProgram = True ' allow close
            ApplicationData.blnSignedIn = False ' no automatic signout when close
            Me.Close()
            ' after close initiating call program will get a natural logout
        Else
            CommonDialog.MyMessage.Show("Sorry, the system is locked because the password provided is incorrect and you may go ahead and try again.", ApplicationData.gaoConstString, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Me.txtPassword.Focus()
        End If
    End Sub

    Private Sub AuthenticateTransactionPassword()
        ' Only the first slot of each six-element array is filled; the rest stay Nothing.
        Dim psFields() As String = New String(5) {}
        Dim psData() As String = New String(5) {}
        Dim oResponse As String
        psFields(0) = "TransactionPassword"
        psData(0) = txtPassword.Text.Trim
        Try
            oResponse = ApplicationData.JSONRequest("SetTransactionPassword", psFields, psData, False, Nothing, False, "")
            ' A response starting with "0" means success; otherwise the text from the third
            ' character on is shown, so "1|Invalid" displays "Invalid".
            If oResponse.Substring(0, 1) <> "0" Then
                CommonDialog.MyMessage.Show(oResponse.Substring(2, (oResponse.Length - 2)), ApplicationData.gaoConstString, Me.Text, CommonDialog.CustomDialogIcons.Error)
            Else
                ApplicationData.TransactionPasword = txtPassword.Text.Trim
            End If
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, ApplicationData.gaoConstString, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLockTerminal_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Validation mode lets the close proceed without setting a DialogResult.
        If pwdValidation Then
        ElseIf closeCallProgram = False Then
            If CommonDialog.MyMessage.Show("Are you sure you want to Logout ?", ApplicationData.gaoConstString, Me.Text, CommonDialog.CustomDialogButtons.OKCancel, CommonDialog.CustomDialogIcons.Warning) = CommonDialog.CustomDialogResults.OK Then
                e.Cancel = False
                ' Abort tells the calling program the user chose to log out rather than unlock.
                Me.Hide()
                Call ApplicationData.Capture.LogOut(3, "", False)
                Me.DialogResult = DialogResult.Abort
            Else
                ' Declining keeps the terminal locked and returns focus to the password box.
                e.Cancel = True
                Me.txtPassword.Focus()
            End If
        Else ' if self closed
            Me.DialogResult = DialogResult.OK ' if the return value is 1, return to the program
        End If
    End Sub

    ''' <summary>
    ''' Hides rather than closes, so a later close of this form returns OK instead of prompting for
    ''' logout.
    ''' </summary>
    Public Sub CloseExpilitly()
        closeCallProgram = True
        Me.Hide()
    End Sub
End Class
