' Shows a news item in the ItemBrowser control, either as a web page or as wrapped HTML text, and
' hides the control again on Escape. OpenReportInBrowser makes the control visible first and hides
' it only if loading throws.
Imports System.IO
Public Class Browser

    Public Sub OpenReportInBrowser(ByVal pstrURL As String)
        Me.Visibility = System.Windows.Visibility.Visible
        Try
            ' A Nothing argument throws here and lands in the Catch, which hides the control and
            ' shows the error text.
            If pstrURL.Length = 0 Then
                ItemBrowser.NavigateToString("No information found")
                Exit Sub
            End If

            If pstrURL.Trim.ToUpper.StartsWith("HTTP") OrElse pstrURL.Trim.ToUpper.StartsWith("WWW") Then
                Dim strTarget As String = pstrURL.Trim
                If strTarget.ToUpper.StartsWith("WWW") Then strTarget = "http://" & strTarget
                ItemBrowser.Navigate(strTarget)
            Else
                ' This check is case-sensitive: text containing font is drawn in goldenrod,
                ' anything else in black.
                If pstrURL.Contains("font") Then
                    pstrURL = "<html><body color=#FFFFFF bgcolor=#e0e0e0><font color=goldenrod>" & pstrURL & "</font></body></head>"
                Else
                    pstrURL = "<html><body color=#FFFFFF bgcolor=#e0e0e0><font color=black>" & pstrURL & "</font></body></head>"
                End If
                ItemBrowser.NavigateToString(pstrURL)
            End If

        Catch e As Exception
            Me.Visibility = System.Windows.Visibility.Hidden
            System.Windows.MessageBox.Show(e.Message)
        End Try

    End Sub

    Private Sub ItemBrowser_KeyDown(sender As System.Object, e As System.Windows.Input.KeyEventArgs) Handles ItemBrowser.KeyDown
        If e.Key = System.Windows.Input.Key.Escape Then
            ' File.Delete raises no error when 1.htm does not exist.
            File.Delete(AppDomain.CurrentDomain.BaseDirectory & "/1.htm")
            Me.Visibility = System.Windows.Visibility.Hidden
        End If
    End Sub

    Private Sub UserControl_Loaded(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

    End Sub
End Class
