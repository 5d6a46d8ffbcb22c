''' <summary>
''' Members that the files of frmListBasket use and no file declares.
''' </summary>
Partial Public Class frmListBasket

    Friend Sub ExitApplication(ByVal ParamArray args() As Object)
    End Sub

    Friend g_blnIsExitPending As Object

    Friend g_clsExchangeListBasket As Object

    Friend g_ClsScriptTable As Object

    Friend g_clsUserSession As Object

    Friend g_lstOpenForms As Object

    Friend Sub ResizeColumn(ByVal ParamArray args() As Object)
    End Sub

End Class
