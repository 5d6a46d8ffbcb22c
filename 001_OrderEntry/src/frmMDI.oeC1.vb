''' <summary>The key map of the main window as the order book calls it, with the window the key came from.</summary>
Partial Class frmMDI
    Public Function CallKeyMappedFunction(ByRef e As System.Windows.Forms.KeyEventArgs, ByVal sender As Object) As Boolean
        Return CallKeyMappedFunction(e)
    End Function
End Class
