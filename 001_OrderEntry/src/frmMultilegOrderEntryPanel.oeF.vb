''' <summary>
''' Members of the multi-leg order entry that the main window uses and no file declares.
''' </summary>
Partial Public Class frmMultilegOrderEntryPanel

    ''' <summary>The order's modification: the submit button reads Modify.</summary>
    Friend Sub ChangeLabeltoModify()
        btnSubmit.Text = MultilegModes.Modify
    End Sub

End Class
