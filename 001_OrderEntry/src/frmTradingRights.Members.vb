''' <summary>
''' Members that the files of frmTradingRights use and no file declares.
''' </summary>
Partial Public Class frmTradingRights

    Friend FormController As Object

End Class
