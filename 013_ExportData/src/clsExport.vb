''' <summary>
''' Opens the export screen for one or two lists of the active window: the lists and the window's
''' title are handed to frmExport before it is shown.
''' </summary>
Public Class clsExport
    Public Property FormName As String = VariableNames.STR_EMPTY
    Public Property CtlListView1 As Control
    Public Property CtlListView2 As Control

    Public Sub ShowForm()
        frmExport.FormName = FormName
        frmExport.ListViewCtl1 = CtlListView1
        frmExport.ListViewCtl2 = CtlListView2
        Using objForm As New frmExport()
            objForm.ShowDialog()
        End Using
    End Sub
End Class
