''' <summary>
''' Members that the files of frmAddBasketOrders use and no file declares.
''' </summary>
Partial Public Class frmAddBasketOrders

    Friend Shared AdminUserIdColumn As Object

    ''' <summary>The basket name field of an order (the order's own field name).</summary>
    Friend Shared ReadOnly Property BasketName As String
        Get
            Return Constants.OrderBean.f_BasketName
        End Get
    End Property

    Friend Shared BasketOrderFlag As Object

    Friend Shared BasketRefNoColumn As Object

    Friend Shared DFL_BackOffice As Object

    Friend Shared f_Delivery As Object

    Friend Shared f_ScriptDetail As Object

    Friend Shared f_TotalBasketOrders As Object

    Friend Shared General_Key As Object

    Friend Shared GetBasketNames As Object

    Friend Shared GetBasketOrderDetail As Object

    Friend Shared GetBasketTrades As Object

    Friend Shared Sub HandleRestrictedClose(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared ias_BackOfficeID As Object

    Friend Shared ias_BuySell As Object

    Friend Shared ias_CanNotPlaceOrderForOwnId As Object

    Friend Shared ias_IncorrectQuantity As Object

    Friend Shared ias_NoAmount As Object

    Friend Shared ias_PlaceOrder As Object

    Friend Shared ias_ScriptNotExists As Object

    Friend Shared ias_SelectBasketOrder As Object

    Friend Shared ias_Success As Object

    Friend Shared IsAllowClientOrder As Object

    Friend Shared IsCloseRestricted As Object

    Friend Shared ObjUserBean As Object

    Friend Shared OpenFormsList As Object

    Friend Shared OpenStatus As Object

    Friend Shared PlaceBasketOrders As Object

    Friend Const PRO As String = "PRO"

    Friend Const PRO_BACKOFFICE_ID As String = "PRO_BACKOFFICE_ID"

    Friend Shared Pro_No As Object

    Friend Shared Function ResourcesMessagesString(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared ScriptEngineObj As Object

    Friend Shared ScriptSeperator As Object

    Friend Shared Sub SetControlFontSize(ByVal ParamArray args() As Object)
    End Sub

    Friend Const SUCCESS_FLAG As String = "SUCCESS_FLAG"

    Friend Shared TokenSeperator As Object

    Friend Const USER_KEY As String = "USER_KEY"

    Friend Shared UtilityLoginObj As Object

    Friend Shared ValueSeperator As Object

    Friend Shared Yes_Value As Object

    ''' <summary>The red, green and blue parts of the intraday/delivery check box's text colour.</summary>
    Friend Const CheckBoxForeColorRed As Byte = 0
    Friend Const CheckBoxForeColorGreen As Byte = 0
    Friend Const CheckBoxForeColorBlue As Byte = 0

End Class
