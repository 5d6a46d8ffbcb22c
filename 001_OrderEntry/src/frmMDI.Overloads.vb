''' <summary>
''' The main window as the order book calls it: its key map with the window the key came from, and
''' its broadcast line for a message that names no side.
''' </summary>
Partial Class frmMDI
    Public Function CallKeyMappedFunction(ByRef e As System.Windows.Forms.KeyEventArgs, ByVal sender As Object) As Boolean
        Return CallKeyMappedFunction(e)
    End Function

    Public Sub OrderSentShowBroadCastMsgNew(ByVal pstrMessage As String)
        OrderSentShowBroadCastMsg(pstrMessage, String.Empty)
    End Sub
End Class
