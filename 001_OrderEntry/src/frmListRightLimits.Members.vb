''' <summary>
''' Members that the files of frmListRightLimits use and no file declares.
''' </summary>
Partial Public Class frmListRightLimits

    Friend Const FONT_NAME As String = "FONT_NAME"

    Friend Shared GlobalCode As Object

    Friend Const MDI_TRADING_LIMIT_SETTING As String = "MDI_TRADING_LIMIT_SETTING"

End Class
