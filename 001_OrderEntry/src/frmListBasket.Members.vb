''' <summary>
''' Members that the files of frmListBasket use and no file declares.
''' </summary>
Partial Public Class frmListBasket

    Friend Shared Sub ExitApplication(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared g_blnIsExitPending As Object

    Friend Shared g_clsExchangeListBasket As Object

    Friend Shared g_ClsScriptTable As Object

    Friend Shared g_clsUserSession As Object

    Friend Shared g_lstOpenForms As Object

    Friend Shared Sub ResizeColumn(ByVal ParamArray args() As Object)
    End Sub

End Class
