' Settings window for proxy credentials stored in NewsPlusSettings.txt beside the executable, one
' value per line: user name, password passed through EncryptDecrypt.InternalEncrypt, and domain.
' Loading reads the file back into the fields. Saving validates the entries, updates the shared
' Proxy values, clears MainWindow.IsCredentialErrorOccured and rewrites the file. Escape closes
' the window and Enter saves.
#Region " Imports section "
Imports Constants
Imports System.Windows
Imports System.IO
Imports System.Windows.Controls
Imports System.Windows.Input
#End Region
Partial Public Class Setting

#Region " Form_Load method "
    Private Sub frmSetting_Loaded(ByVal sender As Object, _
                                  ByVal e As System.Windows.RoutedEventArgs) _
                                  Handles Me.Loaded
        txtUsername.Focus()


        If System.IO.File.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusSettings.txt") Then
            Dim strDecryptedText As String
            Dim lstString() As String = System.IO.File.ReadAllLines(System.AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusSettings.txt")
            ' Decryption runs only when a second line exists, because ElementAt(1) throws on a
            ' shorter file.
            If lstString.Length >= 2 Then
                strDecryptedText = EncryptDecrypt.InternalDecrypt(lstString.ElementAt(1))
                lstString(1) = strDecryptedText
            End If
            ' Only two- or three-line files fill the form, and a two-line file leaves the domain
            ' blank; any other length leaves every field empty.
            If lstString.Length = 3 Then
                txtUsername.Text = lstString(0)
                PasswordBox1.Password = lstString(1)
                txtDomain.Text = lstString(2)

            ElseIf lstString.Length = 2 Then
                txtUsername.Text = lstString(0)
                PasswordBox1.Password = lstString(1)

            End If
        End If
    End Sub
#End Region
   
#Region " btnSave_Click event handler "
    Private Sub btnSave_Click(ByVal sender As System.Object, _
                              ByVal e As System.Windows.RoutedEventArgs) _
                              Handles btnSave.Click
        Try
            Dim dt(2) As String
            ' The branches are checked in order and the first match wins. A domain with an empty
            ' user name and password hits the third branch ("Enter User ID"); with both empty and
            ' no domain, the fifth applies. Saving thus needs a non-blank user name and password,
            ' and the password is checked trimmed but stored as typed.
            If txtUsername.Text.Trim().Length = 0 AndAlso PasswordBox1.Password.Trim().Length > 0 Then
                MessageBox.Show("Enter User ID", AppTitle)
                Return
            ElseIf txtUsername.Text.Trim().Length > 0 AndAlso PasswordBox1.Password.Trim().Length = 0 Then
                MessageBox.Show("Enter Password", AppTitle)
                Return
            ElseIf txtDomain.Text.Trim().Length > 0 AndAlso txtUsername.Text.Trim().Length = 0 Then
                MessageBox.Show("Enter User ID", AppTitle)
                Return
            ElseIf txtDomain.Text.Trim().Length > 0 AndAlso PasswordBox1.Password.Trim().Length = 0 Then
                MessageBox.Show("Enter Password", AppTitle)
                Return
            ElseIf txtUsername.Text.Trim().Length = 0 AndAlso PasswordBox1.Password.Trim().Length = 0 Then
                MessageBox.Show("Enter Username and Password", AppTitle)
                Return
            End If
            ProxyUserName = txtUsername.Text.Trim()
            Proxypassword = PasswordBox1.Password
            ProxyDomain = txtDomain.Text.Trim()

            dt(0) = txtUsername.Text.Trim()
            dt(1) = PasswordBox1.Password

            dt(2) = txtDomain.Text.Trim()


            ' Clearing this flag lets ReadXmlDocument show the 407 credential prompt again if the
            ' new credentials are also rejected.
            MainWindow.IsCredentialErrorOccured = False
            Dim strEncryptPassword As String

            strEncryptPassword = EncryptDecrypt.InternalEncrypt(dt(1))
            dt(1) = strEncryptPassword
            ' All three entries are written even when the domain is empty, so after a save the
            ' file always has three lines and the loader takes its three-line branch.
            System.IO.File.WriteAllLines(System.AppDomain.CurrentDomain.BaseDirectory & "/NewsPlusSettings.txt", dt)


            MessageBox.Show("Data Saved Successfully.", AppTitle)

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppTitle)
        End Try
    End Sub
#End Region

#Region " btnClose_Click event handler "
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.Windows.RoutedEventArgs) _
                               Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

#Region " Form_KeyDown event handler "
    Private Sub frmSetting_KeyDown(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Input.KeyEventArgs) _
                                   Handles Me.KeyDown
        If e.Key = Key.Escape Then
            Me.Close()
        ElseIf e.Key = Key.Enter Then
            ' The handler reads neither sender nor e, so passing Nothing runs the same validation
            ' and save as a click.
            btnSave_Click(Nothing, Nothing)
        End If
    End Sub
#End Region

End Class 'frmSetting
