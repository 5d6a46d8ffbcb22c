''' <summary>
''' Members that the files of frmListBasket use and no file declares.
''' </summary>
Partial Public Class frmListBasket

    Friend Shared Sub ExitApplication(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared g_blnIsExitPending As Object

    ''' <summary>The session's exchanges, markets and segments, whose ids the symbol lookup takes.</summary>
    Friend Shared ReadOnly Property g_clsExchangeListBasket As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjUtilityEMS
        End Get
    End Property

    ''' <summary>The scripts of the masters, where the symbols of a basket are looked up.</summary>
    Friend Shared ReadOnly Property g_ClsScriptTable As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjBusinessLogic.ScriptDetails
        End Get
    End Property

    ''' <summary>The login of the session, whose user the baskets belong to.</summary>
    Friend Shared ReadOnly Property g_clsUserSession As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Shared g_lstOpenForms As Object

    ''' <summary>The controls of the panel in the font size given, as the basket order window sets its own.</summary>
    Friend Shared Sub ResizeColumn(ByVal pobjContainer As Control, ByVal psngSize As Single)
        frmAddBasketOrders.SetControlFontSize(pobjContainer, psngSize)
    End Sub

End Class
