''' <summary>
''' Opens the product's admin or user manual, and closes on Escape or the close button. Each
''' download button passes a target from MyConst.mdlPublic to Process.Start. A failure is not thrown
''' on; it is shown in a CommonDialog.MyMessage error box with the exception text. Escape is caught
''' both in KeyPress, by character, and in KeyDown, by key code.
''' </summary>
Public Class frmDownloadProductHelp

    Private Sub btnDownloadAdminManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadAdminManual.Click
        Try
            System.Diagnostics.Process.Start(MyConst.mdlPublic.gcProductAdminManual)
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Could not perform the request. " & exp.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnDownloadUserManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadUserManual.Click
        Try
            System.Diagnostics.Process.Start(MyConst.mdlPublic.gcProductUserManual)
        Catch exp As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show("Could not perform the request. " & exp.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmDownloadProductHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmDownloadProductHelp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            ' Marking the key handled keeps the Escape character from being processed further once
            ' the form closes.
            e.Handled = True
            Me.Close()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmDownloadProductHelp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyDown runs before KeyPress for the same key, so Escape is first seen here by key code.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
