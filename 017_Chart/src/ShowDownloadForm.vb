Partial Class frmChartsExe
    ''' <summary>Opens the history download, when it is in the build.</summary>
    Private Sub ShowDownloadForm()
        MessageBox.Show("The history download is not in this build.", mstrTitle)
    End Sub
End Class
