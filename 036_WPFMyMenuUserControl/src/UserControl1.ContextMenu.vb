Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1

    ''' <summary>
    ''' Called by the main window's load with its start-up folder: the folder under which the quick
    ''' access files are written, and the model context menu of the quick links, whose one entry
    ''' removes the link it was opened on.
    ''' </summary>
    Public Sub CreateContexMenu(ByVal pstrOutputFolder As String)
        _outputFolder = pstrOutputFolder
        _contextMenu.Items.Clear()
        Dim lobjRemove As New RibbonMenuItem
        lobjRemove.Name = StringTable.RemoveLinkMenuName()
        lobjRemove.Header = StringTable.RemoveLinkMenuHeader()
        AddHandler lobjRemove.Click, AddressOf mnuRemoveQuickLink_Click
        _contextMenu.Items.Add(lobjRemove)
    End Sub

End Class
