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

    ''' <summary>The mark of an order that is part of a basket (its Field3).</summary>
    Friend Const BasketOrderFlag As String = "BasketOrderFlag"

    Friend Shared BasketRefNoColumn As Object

    ''' <summary>The back office id a pro order shows, the one it is sent under.</summary>
    Friend Const DFL_BackOffice As String = PRO_BACKOFFICE_ID

    Friend Shared ReadOnly f_Delivery As String = Constants.OrderBean.f_Delivery

    ''' <summary>The field names of the later scripts of a basket order, numbered from 2.</summary>
    Friend Shared ReadOnly f_ScriptDetail As String = Constants.OrderBean.f_ScriptDetail

    Friend Shared ReadOnly f_TotalBasketOrders As String = Constants.OrderBean.f_TotalBasketOrders

    ''' <summary>The field of the user's id.</summary>
    Friend Shared ReadOnly General_Key As String = Constants.UserBean.f_Id

    Friend Const GetBasketNames As String = General.GetBasketNames

    Friend Const GetBasketOrderDetail As String = General.GetBasketOrderDetail

    Friend Const GetBasketTrades As String = General.GetBasketTrades

    Friend Shared Sub HandleRestrictedClose(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>The keys of the window's messages in the program's resources.</summary>
    Friend Const ias_BackOfficeID As String = "ias_BackOfficeID"
    Friend Const ias_BuySell As String = "ias_BuySell"
    Friend Const ias_CanNotPlaceOrderForOwnId As String = "ias_CanNotPlaceOrderForOwnId"
    Friend Const ias_IncorrectQuantity As String = "ias_IncorrectQuantity"
    Friend Const ias_NoAmount As String = "ias_NoAmount"
    Friend Const ias_PlaceOrder As String = "ias_PlaceOrder"
    Friend Const ias_ScriptNotExists As String = "ias_ScriptNotExists"
    Friend Const ias_SelectBasketOrder As String = "ias_SelectBasketOrder"
    Friend Const ias_Success As String = "ias_Success"

    ''' <summary>Whether the user orders for clients as well as for himself (the login's pro client flag).</summary>
    Friend Shared ReadOnly Property IsAllowClientOrder As Boolean
        Get
            Return 큕.Globals.gblnProClient
        End Get
    End Property

    Friend Shared IsCloseRestricted As Object

    ''' <summary>The login of the session.</summary>
    Friend Shared ReadOnly Property ObjUserBean As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Shared OpenFormsList As Object

    Friend Const OpenStatus As String = General.STATUS_OPEN_VALUE

    Friend Const PlaceBasketOrders As String = General.PlaceBasketOrders

    Friend Const PRO As String = "PRO"

    Friend Const PRO_BACKOFFICE_ID As String = "PRO_BACKOFFICE_ID"

    Friend Const Pro_No As String = General.YESNO_N

    ''' <summary>
    ''' The message of the program's resources under the key; those resources are not in the tree,
    ''' so the key stands for its text.
    ''' </summary>
    Friend Shared Function ResourcesMessagesString(ByVal pstrKey As String) As String
        Return pstrKey
    End Function

    ''' <summary>The scripts of the masters.</summary>
    Friend Shared ReadOnly Property ScriptEngineObj As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjBusinessLogic.ScriptDetails
        End Get
    End Property

    ''' <summary>Separates the name from the symbol, series and quantity of a later script of a basket order.</summary>
    Friend Const ScriptSeperator As String = General.SCRIP_DETAILS_KEY_SEPARATOR

    ''' <summary>Sets the font size of every control in the container, and of the controls within them.</summary>
    Friend Shared Sub SetControlFontSize(ByVal pobjContainer As Control, ByVal psngSize As Single)
        For Each lobjControl As Control In pobjContainer.Controls
            lobjControl.Font = New Font(lobjControl.Font.FontFamily, psngSize, lobjControl.Font.Style)
            SetControlFontSize(lobjControl, psngSize)
        Next
    End Sub

    Friend Const SUCCESS_FLAG As String = General.SUCCESS_FLAG

    Friend Const TokenSeperator As String = General.KEY_SEPERATOR_CHR

    Friend Const USER_KEY As String = "USER_KEY"

    ''' <summary>The session's business logic, which holds its login.</summary>
    Friend Shared ReadOnly Property UtilityLoginObj As Utilities.BusinessLogic
        Get
            Return gobjBusinessLogic
        End Get
    End Property

    ''' <summary>Separates the symbol, series and quantity of a later script of a basket order.</summary>
    Friend Const ValueSeperator As String = General.VALUES_DELIMITER

    Friend Const Yes_Value As String = General.YESNO_Y

    ''' <summary>The red, green and blue parts of the intraday/delivery check box's text colour.</summary>
    Friend Const CheckBoxForeColorRed As Byte = 0
    Friend Const CheckBoxForeColorGreen As Byte = 0
    Friend Const CheckBoxForeColorBlue As Byte = 0

End Class
