''' <summary>
''' Members that the files of frmAddBasketOrders use and no file declares.
''' </summary>
Partial Public Class frmAddBasketOrders

    Friend AdminUserIdColumn As Object

    Friend Sub BasketName(ByVal ParamArray args() As Object)
    End Sub

    Friend BasketOrderFlag As Object

    Friend BasketRefNoColumn As Object

    Friend DFL_BackOffice As Object

    Friend f_Delivery As Object

    Friend f_ScriptDetail As Object

    Friend f_TotalBasketOrders As Object

    Friend General_Key As Object

    Friend GetBasketNames As Object

    Friend GetBasketOrderDetail As Object

    Friend GetBasketTrades As Object

    Friend Sub HandleRestrictedClose(ByVal ParamArray args() As Object)
    End Sub

    Friend ias_BackOfficeID As Object

    Friend ias_BuySell As Object

    Friend ias_CanNotPlaceOrderForOwnId As Object

    Friend ias_IncorrectQuantity As Object

    Friend ias_NoAmount As Object

    Friend ias_PlaceOrder As Object

    Friend ias_ScriptNotExists As Object

    Friend ias_SelectBasketOrder As Object

    Friend ias_Success As Object

    Friend IsAllowClientOrder As Object

    Friend IsCloseRestricted As Object

    Friend ObjUserBean As Object

    Friend OpenFormsList As Object

    Friend OpenStatus As Object

    Friend PlaceBasketOrders As Object

    Friend Const PRO As String = "PRO"

    Friend Const PRO_BACKOFFICE_ID As String = "PRO_BACKOFFICE_ID"

    Friend Pro_No As Object

    Friend Function ResourcesMessagesString(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend ScriptEngineObj As Object

    Friend ScriptSeperator As Object

    Friend Sub SetControlFontSize(ByVal ParamArray args() As Object)
    End Sub

    Friend Const SUCCESS_FLAG As String = "SUCCESS_FLAG"

    Friend TokenSeperator As Object

    Friend Const USER_KEY As String = "USER_KEY"

    Friend UtilityLoginObj As Object

    Friend ValueSeperator As Object

    Friend Yes_Value As Object

End Class
