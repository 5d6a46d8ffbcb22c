''' <summary>
''' Members that the files of frmDownloadTouchLineScripts use and no file declares.
''' </summary>
Partial Class frmDownloadTouchLineScripts

    Friend Const ApplicationName As String = "ApplicationName"

    Friend BOLTPlusAutoTraderObjectCollection As Object

    Friend Const CErrorGetTouchLine As String = "CErrorGetTouchLine"

    Friend Const CTouchLineCompleted As String = "CTouchLineCompleted"

    Friend Const ECMBMARKETWATCH As String = "ECMBMARKETWATCH"

    Friend Const EDOWNLOADTOUCHLINE As String = "EDOWNLOADTOUCHLINE"

    Friend Const EDOWNLOADTOUCHLINEBUTTON As String = "EDOWNLOADTOUCHLINEBUTTON"

    Friend Const EFont As String = "EFont"

    Friend Const EFrmDownloadTouchLineScripts As String = "EFrmDownloadTouchLineScripts"

    Friend Const ETOUCHLINEFILE As String = "ETOUCHLINEFILE"

    Friend mEmpty As Object

    Friend Function SendStatusRequest(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Const TOUCHLINEFILENAME As String = "TOUCHLINEFILENAME"

    Friend Const URLTOUCHLINE As String = "URLTOUCHLINE"

    ''' <summary>
    ''' The marker after which the touchline download's reply holds the scrips. Its text is not in
    ''' the tree: a placeholder made from its name.
    ''' </summary>
    Friend Const EOF As String = "EOF"

End Class
