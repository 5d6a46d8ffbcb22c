''' <summary>
''' Members that the files of MultiLegOrderEntryControl use and no file declares.
''' </summary>
Partial Class MultiLegOrderEntryControl

    Friend Const BOLT_USER_VALUE As String = "BOLT_USER_VALUE"

    Friend WithEvents btnbrwsebtn As New GUI.cmpCombobox

    Friend clstrNoEQD As Object

    Friend WithEvents cmbScrip As New GUI.cmpCombobox

    Friend Const COMMON_CONTRACT As String = "COMMON_CONTRACT"

    Friend WithEvents DisclosedVolume As New GUI.cmpTextbox

    Friend Enum enumLMMFEDealerHoliday
        HOLIDAY
    End Enum

    Friend WithEvents ExchangeControl As New GUI.cmpCombobox

    Friend WithEvents ExpBtnCashBrowse As New GUI.cmpCombobox

    Friend WithEvents ExpBtnDerBrowse As New GUI.cmpTextbox

    Friend WithEvents ExpCutControl As New GUI.cmpCombobox

    Friend Const fColon As String = ":"

    Friend Const fDeciDeciZero As String = "fDeciDeciZero"

    Friend Const fDeciZero As String = "fDeciZero"

    Friend Const fDOT As String = "."

    Friend Const fDotDeciDeciZero As String = "fDotDeciDeciZero"

    Friend Const fDotDeciZero As String = "fDotDeciZero"

    Friend Const fINT_ZERO As String = "0"

    Friend Const fLTP As String = "fLTP"

    Friend Const fMinus As String = "-"

    Friend Const fNEWLINECHARS As String = "fNEWLINECHARS"

    Friend Const fPipe As String = "|"

    Friend Const fScripName As String = "fScripName"

    Friend Const fSpreadSuffix As String = "fSpreadSuffix"

    Friend Const fSpreadSymbol As String = "fSpreadSymbol"

    Friend Const fSTR_Empty As String = ""

    Friend Const fSymbol As String = "fSymbol"

    Friend Const fSymbolRoot As String = "fSymbolRoot"

    Friend Const fToken As String = "fToken"

    Friend Const fUnderScore As String = "_"

    Friend Const fZero As String = "0"

    Friend WithEvents GetCombTransactionType As New GUI.cmpTextbox

    Friend WithEvents GetTxtInstrumentMinQty As New GUI.cmpTextbox

    Friend Function GetTxtInstrumentPortFolBrokerId() As Object
        Return Nothing
    End Function

    Friend WithEvents GetTxtInstrumentPrice As New GUI.cmpTextbox

    Friend WithEvents GetTxtInstrumentQty As New GUI.cmpTextbox

    Friend gStrMesUp As String = String.Empty

    Friend gStrRateUp As String = String.Empty

    Friend isCDSChangeFromScreens As Boolean

    Friend isCUSChangeFromScreens As Boolean

    Friend isDERChangeFromScreens As Boolean

    Friend Const ISIN_CODE As String = "ISIN_CODE"

    ''' <summary>The market maker's notice of a check (a holiday) on a market:id:exchange key; the client holds no such notices, so none.</summary>
    Friend Function LMMBid(ByVal penmCheck As enumLMMFEDealerHoliday, ByVal pblnForBid As Boolean, ByVal pstrExchangeMarket As String) As String
        Return String.Empty
    End Function

    Friend NotInheritable Class Market_Commodities
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Currency
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Derivative
        Public Const Market As String = "Market"
    End Class

    Friend NotInheritable Class Market_Indices
        Public Const Market As String = "Market"
    End Class

    Friend Const MKT_INDICES As String = "MKT_INDICES"

    Friend objLoginDetail As Object

    Friend objUserDetail As Object

    Friend WithEvents Quantity As New GUI.cmpTextbox

    Friend Sub SendToServer(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents Symbolbtnbrowse As New GUI.cmpTextbox

    Friend WithEvents SymbolControl1 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl2 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl3 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl4 As New GUI.cmpCombobox

    Friend WithEvents SymbolControl5 As New GUI.cmpCombobox

    Friend WithEvents SymbolControl6 As New GUI.cmpTextbox

    Friend WithEvents SymbolControl7 As New GUI.cmpTextbox

    Friend WithEvents TriggerControl As New GUI.cmpTextbox

    Friend WithEvents txtPrice As New GUI.cmpTextbox

    Friend WithEvents txtQuantity As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property UtilityMember As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend UtilityScriptMember As Object

    Friend Const UtilityUniserialVersionName As String = "UtilityUniserialVersionName"

End Class
