''' <summary>
''' Members that the files of frmFastOrderEntryPanel use and no file declares.
''' </summary>
Partial Class frmFastOrderEntryPanel

    Friend NotInheritable Class AccountsConfiguration
        Public Const UserId As String = "UserId"
    End Class

    Friend NotInheritable Class AppConstants
        Public Const BUY As String = "BUY"
        Public Const ERROR_PLACING_ORDER As String = "ERROR_PLACING_ORDER"
        Public Const OPEN_LOADER As String = "OPEN_LOADER"
    End Class

    Friend NotInheritable Class AppGlobal
        Public Const EnableOldScalpUIvalue As String = "EnableOldScalpUIvalue"
        Public Shared gFormOrderEntryWindowsManager As Object
    End Class

    Friend Const ApplicationTitle As String = "ApplicationTitle"

    ''' <summary>Asks the user a yes/no question over the panel.</summary>
    Friend Function ApplicationYesNoMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrCaption As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrText, pstrCaption, penmButtons, penmIcon)
    End Function

    Friend arrStrControlValues As Object() = New Object(99) {}

    Friend Sub AssignToolTip()
    End Sub

    Friend blnIsScanner As Boolean

    Friend BOLT As Object

    Friend BOLTMessages As Object

    Friend WithEvents btnBuySell As New GUI.cmpButton

    Friend Sub BtnEnableDisable(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend WithEvents btnOrderConfirm As New GUI.cmpButton

    Friend WithEvents btnProClient As New GUI.cmpButton

    Friend WithEvents btnTicket As New GUI.cmpButton

    Friend WithEvents ButtonControl As New GUI.cmpTextbox

    Friend ReadOnly Property cbDelivery As System.Windows.Forms.CheckBox
        Get
            Return chkDelivery
        End Get
    End Property

    Friend ReadOnly Property cboOrderType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    Friend Sub cboPANNumber_SelectedIndexChanged(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend WithEvents cbPANCustomerSelection As New GUI.cmpCombobox

    Friend NotInheritable Class CentralIntegration
        Public Shared CentralUserInfo As Object
    End Class

    Friend Sub CheckDelivery(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend chkIndCW As Boolean

    Friend Sub chkProClient_CheckedChanged(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend WithEvents cknRul As New GUI.cmpCheckbox

    Friend ClientSocket As Object

    Friend WithEvents cmbAssetType As New GUI.cmpCheckbox

    Friend WithEvents cmbBODP As New GUI.cmpCombobox

    Friend ReadOnly Property cmbClientType As System.Windows.Forms.ComboBox
        Get
            Return cboClientType
        End Get
    End Property

    Friend WithEvents cmbDisclosed As New GUI.cmpCombobox

    Friend WithEvents cmbOrderRetention As New GUI.cmpCombobox

    Friend WithEvents cmbOrderType As New GUI.cmpCombobox

    Friend WithEvents cmbOrderTypeButtonsDTF As New GUI.cmpCombobox

    Friend WithEvents cmbOType As New GUI.cmpCombobox

    Friend WithEvents cmbProClient As New GUI.cmpCombobox

    Friend connectingAsClient As Boolean

    Friend connectingAsClientPS As Form

    Friend connectingAsServer As Boolean

    Friend Const CurrencyPrice As String = "CurrencyPrice"

    Friend Const DECIMAL_FOUR As String = "DECIMAL_FOUR"

    Friend Const DECIMAL_MEDIUM As String = "DECIMAL_MEDIUM"

    Friend Const DECIMAL_ZERO As String = "DECIMAL_ZERO"

    Friend Sub DefaultControlSettings()
    End Sub

    Friend NotInheritable Class DefaultsSettings
        Public Const Separator As String = "Separator"
    End Class

    Friend WithEvents DisclosedQtyDTF As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property ExchangeMaster As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend fastInstrument As Object

    Friend FastOrderEntryMessages As Object

    Friend fnGetDeliveryIndicator As Object

    Friend g_DicOrderTypes As Object() = New Object(99) {}

    Friend g_ResourceManager As Object

    Friend gblnPreventProOrder As Boolean

    Friend Function GetBlankPrice() As Object
        Return Nothing
    End Function

    Friend Function GetCurrencyBlankPrice() As Object
        Return Nothing
    End Function

    Friend Function GetDetailsOfTxtPriceKeyDown() As Object
        Return Nothing
    End Function

    Friend Function GetNamesCash() As Object
        Return Nothing
    End Function

    Friend Function GetValuesCash() As Object
        Return Nothing
    End Function

    Friend gExchangeMaster As Object

    Friend gMaxOrderValueAmount As Object

    Friend gObjUserInfo As Object

    Friend gradV2Orderentry As Object() = New Object(99) {}

    Friend WithEvents grpOrderEntry As New GUI.cmpGroupBox

    Friend gScripMaster As Object

    Friend gUser As Object

    Friend Const HIPHON As String = "HIPHON"

    Friend InformationBroadcastSocket As Object

    Friend Sub InitControl()
    End Sub

    Friend intCurrentExchange As Integer

    Friend intCurrentMarket As Integer

    Friend IsAllowedBO As Boolean

    Friend IsAllowedCO As Boolean

    Friend isUserOfBroker As Boolean

    Friend Function IsWatchListOrderEntry() As Boolean
        Return Nothing
    End Function

    Friend NotInheritable Class KeyMapSettings
        Public Shared COSymbolLength As Object
        Public Shared EQSymbolLength As Object
        Public Shared ExchangeManager As Object
    End Class

    Friend NotInheritable Class LoginUser
        Public Const LoginKeyValue As String = "LoginKeyValue"
        Public Const UserId As String = "UserId"
    End Class

    Friend m_BookType As Object

    Friend m_BrokerageWindow As Object

    Friend m_DefaultAccID As Object

    Friend m_DefaultBOID As Object

    Friend m_FreshInfo As Object

    Friend m_ModificationInfo As Object

    Friend m_NullInfo As Object

    Friend m_SettlorCode As Object

    Friend m_SocketStatus As Object

    Friend m_specialFlag As Object

    Friend m_stringSeparator As Object

    Friend MainMenuMW As Object

    Friend maxOrderValue As Object

    Friend mstrBackOfficeId As String = String.Empty

    Friend mstrCANCEL_ON_LOGOUT As String = String.Empty

    Friend mstrGOOD_FOR_A_DAY As String = String.Empty

    Friend mstrGOOD_TILL_CANCEL As String = String.Empty

    Friend mstrHyphen As String = String.Empty

    Friend mstrPRO As String = String.Empty

    Friend mstrPRO_INTERNAL_ORDER_ENTRY As String = String.Empty

    Friend mstrRETAIN_CLIENT As String = String.Empty

    Friend mstrUnderscore As String = String.Empty

    Friend Const NA As String = "NA"

    Friend Const NON_OPTION_TYPE As String = "NON_OPTION_TYPE"

    Friend Sub OrderConfirm()
    End Sub

    Friend NotInheritable Class OrderModes
        Public Const Edit As String = "Edit"
        Public Const [New] As String = "New"
    End Class

    Friend Const PERIOD_DOT As String = "."

    Friend WithEvents PriceTextBoxRate As New GUI.cmpTextbox

    Friend Function ProcessOrderCashNRDWithSocket() As Object
        Return Nothing
    End Function

    Friend WithEvents QuantityTextBox As New GUI.cmpTextbox

    Friend WithEvents rdgBuy_Proff As New GUI.cmpCheckbox

    Friend Sub readResponse(ByVal pstrResponse As String)
    End Sub

    Friend Sub ResetNRD()
    End Sub

    Friend Sub ScalpVisibility(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
    End Sub

    Friend Sub SetControlProperties(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetControlsEnabled(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub setFocusOnControl()
    End Sub

    Friend Sub SetFocusOut()
    End Sub

    Friend Function SetFormDetails() As Object
        Return Nothing
    End Function

    Friend Sub SetOrderTypes()
    End Sub

    Friend Sub SetRetainClient()
    End Sub

    Friend NotInheritable Class Settings
        Public Const IsTodateExpiry As String = "IsTodateExpiry"
        Public Const IsTodateStrikePrice As String = "IsTodateStrikePrice"
    End Class

    Friend Sub SetupUserData()
    End Sub

    Friend Sub SetVisibilityForTabControl(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Function ShowMagicInstantly(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    Friend Sub ShowMessageBox(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing)
    End Sub

    ''' <summary>A field of the fixed-width order message: the value, filled with spaces to the width.</summary>
    Friend Function strfill(ByVal pobjValue As Object, ByVal pintWidth As Integer) As String
        Return OrderEntry.BuySellCashControl.GetPaddedString(pobjValue, pintWidth)
    End Function

    Friend WithEvents txrPrice As New GUI.cmpTextbox

    Friend WithEvents txtBackOfficeId As New GUI.cmpTextbox

    Friend WithEvents txtClientType As New GUI.cmpTextbox

    Friend WithEvents txtComboQty As New GUI.cmpTextbox

    Friend WithEvents txtCOPrice As New GUI.cmpTextbox

    Friend ReadOnly Property txtDisclosedQty As System.Windows.Forms.TextBox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend WithEvents txtLongQty As New GUI.cmpTextbox

    Friend WithEvents txtPercent As New GUI.cmpTextbox

    Friend Sub txtPrice_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Friend WithEvents txtPriceButtonsDTF As New GUI.cmpTextbox

    Friend ReadOnly Property txtQty As System.Windows.Forms.TextBox
        Get
            Return txtVolume
        End Get
    End Property

    Friend ReadOnly Property txtQuantity As System.Windows.Forms.TextBox
        Get
            Return txtVolume
        End Get
    End Property

    Friend ReadOnly Property txtTrig As System.Windows.Forms.TextBox
        Get
            Return txtTriggerPrice
        End Get
    End Property

    Friend WithEvents txtTriggerPriceButtonsDTF As New GUI.cmpTextbox

    Friend WithEvents txtTrigPrice As New GUI.cmpTextbox

    Friend ubtAccountId As Object

    Friend WithEvents ucLoginBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents ucPriceOrderTypeQualifiersReservedOrder As New Control

    Friend WithEvents UserAccountInfoFast As New GUI.cmpTextbox

    Friend Function validateForProtPercentage(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Boolean
        Return Nothing
    End Function

    Friend Function ValidFormData() As Object
        Return Nothing
    End Function

    Friend Const SPACE As String = " "

    ''' <summary>The decimal point that a typed price gets when it has none.</summary>
    Friend Const [DECIMAL] As String = "."

    ''' <summary>
    ''' The market watch as the fast entry's checks read it: the broadcast quotes, and its message
    ''' texts, which are not in the tree (each is a placeholder made from its own name).
    ''' </summary>
    Private NotInheritable Class MarketWatch
        Public Shared ReadOnly Property MarketWatchHash As MarketQuotes
            Get
                Return MarketQuotes.Instance
            End Get
        End Property
        Friend NotInheritable Class LanguageConstants
            Public Const MsgEmptyBackOfficeID As String = "MsgEmptyBackOfficeID"
            Public Const MsgErrInSelectingPriceCash As String = "MsgErrInSelectingPriceCash"
            Public Const MsgErrInSelectingPriceContract As String = "MsgErrInSelectingPriceContract"
            Public Const MsgErrInverifyingCashOrder As String = "MsgErrInverifyingCashOrder"
            Public Const MsgQtyMulBlot As String = "MsgQtyMulBlot"
            Public Const MsgTokenNotValid As String = "MsgTokenNotValid"
            Public Const MsgValidVolume As String = "MsgValidVolume"
            Public Const MsgVolume As String = "MsgVolume"
        End Class
    End Class

End Class
