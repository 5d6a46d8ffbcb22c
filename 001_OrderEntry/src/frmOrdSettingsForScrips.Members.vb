''' <summary>
''' Members that the files of frmOrdSettingsForScrips use and no file declares.
''' </summary>
Partial Class frmOrdSettingsForScrips

    Friend Const C_CorrectString As String = "C_CorrectString"

    Friend Const C_DQ As String = "C_DQ"

    Friend Const C_Expiry_Date As String = "C_Expiry_Date"

    Friend Const C_Order_Settiings_Scrips_Grid_column As String = "C_Order_Settiings_Scrips_Grid_column"

    Friend Const C_PRICE As String = "C_PRICE"

    Friend Const C_SERIES As String = "C_SERIES"

    Friend Const C_SYMBOL As String = "C_SYMBOL"

    Friend Const ConstEmptyDefSett As String = "ConstEmptyDefSett"

    Friend Const ConstInstrumentErr As String = "ConstInstrumentErr"

    Friend Const ConstInvalidPrice As String = "ConstInvalidPrice"

    Friend Const ConstInvalidQty As String = "ConstInvalidQty"

    Friend Const ConstMStxtDefaultDisclosedQty As String = "ConstMStxtDefaultDisclosedQty"

    Friend Const ConstScripCodeErr As String = "ConstScripCodeErr"

    Friend Const DoMsg As String = "DoMsg"

    Friend NotInheritable Class GetClientDetails
        Public Const UserId As String = "UserId"
    End Class

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property GetContractDetails As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend gobjGetMarketWatchHistoryDetails As Object

    Friend gobjOrderDBFoCd As Object

    Friend gobjOrderDBOtherExchanges As Object

    Friend mblnIsNSECD As Boolean

    Friend mblnIsNSEFO As Boolean

    Friend mobjInteractive As Object

    Friend mstrDiscQtyGRTQty As String = String.Empty

    Friend mstrOrdererroronsettings As String = String.Empty

    Friend mstrProtectionpercentage As String = String.Empty

    Friend ScriptDetails As Object

    Friend strVerticalBar As String = String.Empty

    Friend UtilityFillScript As Object() = New Object(99) {}

    Friend UtilityValidateScript As Object() = New Object(99) {}

End Class
