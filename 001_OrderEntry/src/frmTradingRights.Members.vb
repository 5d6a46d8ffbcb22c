''' <summary>
''' Members that the files of frmTradingRights use and no file declares.
''' </summary>
Partial Public Class frmTradingRights

    Friend Shared FormController As Object

End Class
