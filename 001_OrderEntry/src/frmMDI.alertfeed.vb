''' <summary>
''' The main window's routine of the alerts fired from the broadcast that no file held.
''' </summary>
Partial Public Class frmMDI

    ''' <summary>
    ''' A feed message as a record whose first field is its message code, as the alerts controller
    ''' reads it (UserAlertsController.GetKey): whatever stands between the code and the first
    ''' field separator (the message reader's own separator) is left out.
    ''' </summary>
    Private Function FeedRecord(ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs) As String
        Dim lstrMessage As String = pobjMessageArrivedEventArgs.MessageString
        If lstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR) < 0 Then Return lstrMessage
        Return pobjMessageArrivedEventArgs.MessageCode & lstrMessage.Substring(lstrMessage.IndexOf(Constants.StockConstants.COLUMNSEPARATOR))
    End Function

End Class
