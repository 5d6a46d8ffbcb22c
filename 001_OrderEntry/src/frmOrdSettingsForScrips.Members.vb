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
            ' Returns the shared UtilityEMS instance on each access. The form keeps no copy of its
            ' own.
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>
    ''' These fields are typed As Object, so calls on them are late bound and throw
    ''' NullReferenceException until they are assigned.
    ''' </summary>
    Friend gobjGetMarketWatchHistoryDetails As Object

    Friend gobjOrderDBFoCd As Object

    Friend gobjOrderDBOtherExchanges As Object

    ''' <summary>
    ''' Both flags start False until code sets them.
    ''' </summary>
    Friend mblnIsNSECD As Boolean

    Friend mblnIsNSEFO As Boolean

    Friend mobjInteractive As Object

    ''' <summary>
    ''' These strings start as String.Empty rather than Nothing, so Length and other string methods
    ''' can be called on them before anything is assigned.
    ''' </summary>
    Friend mstrDiscQtyGRTQty As String = String.Empty

    Friend mstrOrdererroronsettings As String = String.Empty

    Friend mstrProtectionpercentage As String = String.Empty

    Friend ScriptDetails As Object

    Friend strVerticalBar As String = String.Empty

    ''' <summary>The contract chosen in the selector, from the scrip tables of the exchange.</summary>
    Friend Function UtilityFillScript(ByVal pobjSelector As Global.ContractSelector.ContractSelector, ByVal pintExchangeId As Integer) As Utilities.IScript
        ' The market id comes from the selector itself, and the other keys are the selector's
        ' symbol, instrument, expiry, actual strike and option type. The result can be Nothing
        ' when the tables hold no match, which is exactly what the validation below tests for.
        Return Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScript(pintExchangeId, pobjSelector.MarketId, pobjSelector.Symbol, pobjSelector.InstrumentName, pobjSelector.ExpiryDate, pobjSelector.ActualStrikePrice, pobjSelector.OptionType)
    End Function

    ''' <summary>Whether the scrip tables hold the contract chosen in the selector.</summary>
    Friend Function UtilityValidateScript(ByVal pobjSelector As Global.ContractSelector.ContractSelector, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As Boolean
        ' Unlike UtilityFillScript, the market id comes from the caller, so the selector's
        ' contract can be checked against a market other than the one it shows.
        Return Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetScript(pintExchangeId, pintMarketId, pobjSelector.Symbol, pobjSelector.InstrumentName, pobjSelector.ExpiryDate, pobjSelector.ActualStrikePrice, pobjSelector.OptionType) IsNot Nothing
    End Function

End Class
