''' <summary>
''' A useful link of the links menu, shown in a browser window with the link's name as its title.
''' Where no browser control can be made, the link opens in the system's browser instead.
''' </summary>
Public Class frmUseFullLinks
    Inherits GUI.cmpForm

    Private ReadOnly mstrUrl As String

    Public Sub New(ByVal pstrUrl As String, ByVal pstrTitle As String)
        mstrUrl = pstrUrl
        Name = "frmUseFullLinks"
        MyText = pstrTitle
        ClientSize = New Size(800, 560)
    End Sub

    Private Sub frmUseFullLinks_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            Dim lobjBrowser As New WebBrowser With {.Dock = DockStyle.Fill}
            Controls.Add(lobjBrowser)
            lobjBrowser.BringToFront()
            lobjBrowser.Navigate(mstrUrl)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("frmUseFullLinks: " & ex.Message)
            Process.Start(mstrUrl)
            BeginInvoke(New MethodInvoker(AddressOf Close))
        End Try
    End Sub

End Class
