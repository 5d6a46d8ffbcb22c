Partial Public Class frmDeptOrderEntryPanel

    ''' <summary>
    ''' The panel keeps its place and size: a minimized panel comes back where and as large as it
    ''' last was.
    ''' </summary>
    Private Sub frmDeptOrderEntryPanel_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then
            If Not dlgSize.IsEmpty Then
                WindowState = FormWindowState.Normal
                Location = dlgLocation
                Size = dlgSize
            End If
        ElseIf WindowState = FormWindowState.Normal Then
            dlgLocation = Location
            dlgSize = Size
        End If
    End Sub

End Class
