''' <summary>
''' Members that the files of frmMDI use and no file declares.
''' </summary>
Partial Class frmMDI

    Friend Function OpenNetPosition(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function OpenOrderList(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function OpenUserSettings(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Function ShowMarketMovement(Optional ByVal p1 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend WithEvents tmrLock As New System.Windows.Forms.Timer

End Class
