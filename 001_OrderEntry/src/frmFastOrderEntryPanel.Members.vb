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
        ''' <summary>The old scalping layout of the panel is not in use.</summary>
        Public Const EnableOldScalpUIvalue As Boolean = False
        ''' <summary>The main window, which takes the keys the panel does not use, and the focus back.</summary>
        Public Shared ReadOnly Property gFormOrderEntryWindowsManager As Object
            Get
                Return gfrmMDIMain
            End Get
        End Property
    End Class

    Friend Const ApplicationTitle As String = "ApplicationTitle"

    ''' <summary>Asks the user a yes/no question over the panel.</summary>
    Friend Function ApplicationYesNoMessageBox(ByVal pobjOwner As IWin32Window, ByVal pstrText As String, ByVal pstrCaption As String, ByVal penmButtons As MessageBoxButtons, ByVal penmIcon As MessageBoxIcon) As DialogResult
        Return MessageBox.Show(pobjOwner, pstrText, pstrCaption, penmButtons, penmIcon)
    End Function

    ''' <summary>The limits of the cash checks: the order preferences of the panel's order.</summary>
    Friend ReadOnly Property arrStrControlValues As String()
        Get
            Return InfoTypes
        End Get
    End Property

    ''' <summary>The order button's tip names the order it sends: side, exchange and scrip.</summary>
    Friend Sub AssignToolTip()
        mobjToolTip.SetToolTip(btnSend, mCashOrderInfo.BuySellIndicator & SPACE & mCashOrderInfo.Exchange & SPACE & mCashOrderInfo.Symbol)
    End Sub

    Private ReadOnly mobjToolTip As New ToolTip

    Friend blnIsScanner As Boolean

    ''' <summary>
    ''' The session as the panel reads it: its orders go over the order socket when orders go by
    ''' TCP, else by the request path to the application server (GetDataFromServer), whose reply
    ''' goes to the handler given; no remarks are asked for; the user is no NRI; the quotes of the
    ''' feed and the exchanges of the session.
    ''' </summary>
    Friend NotInheritable Class OrderTransport
        Public ReadOnly IsNRI As Boolean = False
        Public ReadOnly Property QuotesLst As MarketQuotes
            Get
                Return MarketQuotes.Instance
            End Get
        End Property
        Public ReadOnly Property ExchangeInfo As Utilities.BusinessLogic
            Get
                Return Utilities.BusinessLogic.GetInstance
            End Get
        End Property
        Public ReadOnly Property Socket As SocketConnection.SocketHelper
            Get
                Return gobjInteractiveSocket
            End Get
        End Property
        Public ReadOnly Property IsSocketEnabled As Boolean
            Get
                Return gblnOrdOverTCP
            End Get
        End Property
        Public ReadOnly IsHTTPConnection As Boolean = False
        Public ReadOnly IsRemarksMandatory As Boolean = False
        Public Function SendRequest(ByVal pstrServlet As String, ByVal parrNames As String(), ByVal parrValues As String(), ByVal pblnSecure As Boolean, ByVal pobjHandler As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return GetDataFromServer(pstrServlet, parrNames, parrValues, pblnSecure, pobjHandler, pblnIsOrderBook, pstrOrderNumber)
        End Function
        Public Function SendHTTPRequest(ByVal pstrServlet As String, ByVal parrNames As String(), ByVal parrValues As String(), ByVal pblnSecure As Boolean, ByVal pobjHandler As [Delegate], ByVal pblnIsOrderBook As Boolean, ByVal pstrOrderNumber As String) As String
            Return SendRequest(pstrServlet, parrNames, parrValues, pblnSecure, pobjHandler, pblnIsOrderBook, pstrOrderNumber)
        End Function
    End Class

    Friend ReadOnly BOLT As New OrderTransport

    ''' <summary>The texts the panel logs.</summary>
    Friend NotInheritable Class BOLTMessages
        Public Const SETVALUESTOCONTROL As String = "Error in SetValuesToControlContract: "
    End Class

    Friend WithEvents btnBuySell As New GUI.cmpButton

    ''' <summary>The order button can be pressed, or not.</summary>
    Friend Sub BtnEnableDisable(Optional ByVal p1 As Object = Nothing)
        btnSend.Enabled = CBool(p1)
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

    Friend ReadOnly Property cboOrderType As System.Windows.Forms.ComboBox
        Get
            Return cmbOrderType
        End Get
    End Property

    ''' <summary>A client chosen in the customer list (not its blank first entry) goes to the client box.</summary>
    Friend Sub cboPANNumber_SelectedIndexChanged(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
        If cbPANCustomerSelection.SelectedIndex > 0 Then ctlBackOfficeId.SetTxtBackOfficeId = cbPANCustomerSelection.Text
    End Sub

    Friend WithEvents cbPANCustomerSelection As New GUI.cmpCombobox

    Friend NotInheritable Class CentralIntegration
        Public Shared CentralUserInfo As Object
    End Class

    ''' <summary>The delivery choice can be changed, or not.</summary>
    Friend Sub CheckDelivery(Optional ByVal p1 As Object = Nothing)
        cbDelivery.Enabled = CBool(p1)
    End Sub

    Friend chkIndCW As Boolean

    ''' <summary>A pro order is the user's own: the client box takes the user's back office id.</summary>
    Friend Sub chkProClient_CheckedChanged(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
        If chkProClient.Checked Then ctlBackOfficeId.SetTxtBackOfficeId = gobjUtilityLoginDetails.UserBackOfficeId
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

    ''' <summary>The order types are the designer's list of the panel.</summary>
    Friend ReadOnly Property cmbOrderType As System.Windows.Forms.ComboBox
        Get
            Return cboBookType
        End Get
    End Property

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

    ''' <summary>The entry boxes start empty for the next order.</summary>
    Friend Sub DefaultControlSettings()
        For Each lobjBox As TextBox In {txtVolume, txtPrice, txtTriggerPrice, txtDisclosedVolume}
            lobjBox.Text = String.Empty
        Next
    End Sub

    Friend NotInheritable Class DefaultsSettings
        ''' <summary>Joins exchange, market and side in the keys of the order preferences.</summary>
        Public Const Separator As String = Constants.Delimiter.PIPE_CHAR
    End Class

    Friend WithEvents DisclosedQtyDTF As New GUI.cmpTextbox

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property ExchangeMaster As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    ''' <summary>The order the panel holds, cash or derivative.</summary>
    Friend fastInstrument As Object

    ''' <summary>
    ''' The messages of the derivative checks: OK is what the validators answer for a valid value;
    ''' the texts are not in the source, so each is a placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class FastOrderEntryMessages
        Public Const OK As String = Constants.General.NOERROR
        Public Shared Function Currency() As String
            Return "Currency"
        End Function
        Public Const DisclosedQtyAtLeastValuePrefix As String = "DisclosedQtyAtLeastValuePrefix"
        Public Const DisclosedQtyMultipleOfLot As String = "DisclosedQtyMultipleOfLot"
        Public Const DisclosedQtyOfVolume As String = "DisclosedQtyOfVolume"
        Public Const DisclosedQtySufffix As String = "DisclosedQtySufffix"
        Public Const DisclosedVolumeMOreThanVolume As String = "DisclosedVolumeMOreThanVolume"
        Public Shared Function EnterClientCode() As String
            Return "EnterClientCode"
        End Function
        Public Const ExceedValuePrefex As String = "ExceedValuePrefex"
        Public Const LimitSuffix As String = "LimitSuffix"
        Public Const MaxDisclosedQtyPrefix As String = "MaxDisclosedQtyPrefix"
        Public Const MaxOrderQtyPrefix As String = "MaxOrderQtyPrefix"
        Public Const MaxOrderValueAllowedPrefix As String = "MaxOrderValueAllowedPrefix"
        Public Const MinOrderQtyPrefix As String = "MinOrderQtyPrefix"
        Public Const NoDefaultSet As String = "NoDefaultSet"
        Public Const NoLogicCode As String = "NoLogicCode"
        Public Shared Function NoRecordExchange() As String
            Return "NoRecordExchange"
        End Function
        Public Const PriceCannotBeZero As String = "PriceCannotBeZero"
        Public Const ProOrderNotPermitted As String = "ProOrderNotPermitted"
        Public Const RecordOrderQty As String = "RecordOrderQty"
        Public Const RecordPriceActualPrice As String = "RecordPriceActualPrice"
        Public Const TickSizePrefex As String = "TickSizePrefex"
        Public Const TickSizeSuffix As String = "TickSizeSuffix"
        Public Shared Function TriggerPriceCannotBeZero() As String
            Return "TriggerPriceCannotBeZero"
        End Function
        Public Const TriggerTickSizeSuffix As String = "TriggerTickSizeSuffix"
        Public Const VolumePrefix As String = "VolumePrefix"
        Public Const limitPriceBlank As String = "limitPriceBlank"
        Public Const limitPriceGerater As String = "limitPriceGerater"
        Public Const limitPriceLess As String = "limitPriceLess"
        Public Const trigerPriceDecimal As String = "trigerPriceDecimal"
    End Class

    ''' <summary>A new order is for delivery when the program's default setting of delivery says so.</summary>
    Friend ReadOnly Property fnGetDeliveryIndicator As Boolean
        Get
            Return gblnDefaultSettingOfDelivery
        End Get
    End Property

    ''' <summary>
    ''' The user's order preferences (31 slots) of each exchange, market and side, as the program
    ''' loads them with the user's settings (UpdateOrderSettings).
    ''' </summary>
    Friend ReadOnly Property g_DicOrderTypes As Hashtable
        Get
            Return gstrOrdSettings
        End Get
    End Property

    ''' <summary>The panel's texts; their resources are not in the source, so each is a placeholder made from its own name.</summary>
    Friend NotInheritable Class PanelTexts
        Public Function GetString(ByVal pstrName As String) As String
            Return pstrName
        End Function
    End Class

    Friend ReadOnly g_ResourceManager As New PanelTexts

    Friend gblnPreventProOrder As Boolean

    ''' <summary>The text of a price or quantity not given.</summary>
    Friend Function GetBlankPrice() As String
        Return String.Empty
    End Function

    Friend Function GetCurrencyBlankPrice() As Object
        Return Nothing
    End Function

    Friend Function GetDetailsOfTxtPriceKeyDown() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' The cash order's fields under the order servlet's names, as the order entry sends them
    ''' (OrderEntryServer), with its symbol and series; the last two slots carry the session.
    ''' </summary>
    Friend Function GetNamesCash() As String()
        Return CashFields(0)
    End Function

    Friend Function GetValuesCash() As String()
        Return CashFields(1)
    End Function

    Private Function CashFields(ByVal pintPart As Integer) As String()
        Dim lobjNames As New List(Of String) From {Constants.OrderBean.f_Symbol, Constants.OrderBean.f_Series}
        Dim lobjValues As New List(Of String) From {mCashOrderInfo.Symbol, mCashOrderInfo.Series}
        OrderEntry.OrderEntryServer.AddCommonFields(mCashOrderInfo, lobjNames, lobjValues)
        Return If(pintPart = 0, lobjNames, lobjValues).Concat({String.Empty, String.Empty}).ToArray()
    End Function

    ''' <summary>The exchanges and markets of the session.</summary>
    Friend ReadOnly Property gExchangeMaster As Utilities.BusinessLogic
        Get
            Return Utilities.BusinessLogic.GetInstance
        End Get
    End Property

    ''' <summary>The largest order value the user may place, when the program has one.</summary>
    Friend ReadOnly Property gMaxOrderValueAmount As String
        Get
            Return gstrMaxOrderValue
        End Get
    End Property

    ''' <summary>The user logged in.</summary>
    Friend ReadOnly Property gObjUserInfo As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    ''' <summary>The user's order preferences by their key.</summary>
    Friend ReadOnly Property gradV2Orderentry As Hashtable
        Get
            Return gstrOrdSettings
        End Get
    End Property

    Friend WithEvents grpOrderEntry As New GUI.cmpGroupBox

    ''' <summary>The scrips of the masters.</summary>
    Friend ReadOnly Property gScripMaster As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return Utilities.BusinessLogic.GetInstance.ScriptDetails
        End Get
    End Property

    Friend ReadOnly Property gUser As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjUtilityLoginDetails
        End Get
    End Property

    Friend Const HIPHON As String = "HIPHON"

    Friend InformationBroadcastSocket As Object

    ''' <summary>After a refused order the cursor goes back to the first box to correct.</summary>
    Friend Sub InitControl()
        setFocusOnControl()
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
        ''' <summary>The exchanges of the session.</summary>
        Public Shared ReadOnly Property ExchangeManager As Utilities.BusinessLogic
            Get
                Return Utilities.BusinessLogic.GetInstance
            End Get
        End Property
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

    ''' <summary>
    ''' What the cash set-up reads of the session, as the main market watch held it: the masters'
    ''' scrips and the exchanges (020's BusinessLogic), the user's order preferences of each
    ''' exchange, market and side, the user, and the delivery choice (open to the user, not preset
    ''' beyond the program's default; no CDS cash segment).
    ''' </summary>
    Friend NotInheritable Class SessionWatch
        Public ReadOnly mblnIsCDSCashSegment As Boolean = False
        Public ReadOnly IsDeliveryOpen As Boolean = True
        Public ReadOnly Property scripts As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return Utilities.BusinessLogic.GetInstance.ScriptDetails
            End Get
        End Property
        Public ReadOnly Property exchangeInfo As Utilities.BusinessLogic
            Get
                Return Utilities.BusinessLogic.GetInstance
            End Get
        End Property
        Public ReadOnly Property mdiScriptInstances As Hashtable
            Get
                Return gstrOrdSettings
            End Get
        End Property
        Public ReadOnly Property muserBean As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return gobjUtilityLoginDetails
            End Get
        End Property
        Public ReadOnly Property defaultDelivery As Boolean
            Get
                Return gblnDefaultSettingOfDelivery
            End Get
        End Property
    End Class

    Friend ReadOnly MainMenuMW As New SessionWatch

    ''' <summary>The largest order value the user may place, when the program has one.</summary>
    Friend ReadOnly Property maxOrderValue As String
        Get
            Return gstrMaxOrderValue
        End Get
    End Property

    Friend mstrBackOfficeId As String = String.Empty

    Friend mstrCANCEL_ON_LOGOUT As String = String.Empty

    Friend mstrGOOD_FOR_A_DAY As String = String.Empty

    Friend mstrGOOD_TILL_CANCEL As String = String.Empty

    ''' <summary>The price feed's keys join their parts with hyphens where the order's key has underscores.</summary>
    Friend Const mstrHyphen As String = "-"

    Friend mstrPRO As String = String.Empty

    Friend mstrPRO_INTERNAL_ORDER_ENTRY As String = String.Empty

    Friend mstrRETAIN_CLIENT As String = String.Empty

    Friend Const mstrUnderscore As String = "_"

    Friend Const NA As String = "NA"

    Friend Const NON_OPTION_TYPE As String = "NON_OPTION_TYPE"

    ''' <summary>
    ''' Sends the order checked: a cash order as the order button's submit does, a derivative
    ''' order with its contract's fields to the order servlet (a change to the edit servlet); the
    ''' reply comes to readResponse.
    ''' </summary>
    Friend Sub OrderConfirm()
        If TypeOf fastInstrument Is OrderEntry.CashOrderInfo Then
            btnSubmit_Click()
        Else
            BOLT.SendRequest(If(Mode = OrderEntry.BuySellCashControl.MODES.Edit, Constants.OrderConstants.URL_EDIT_ORDER, Constants.OrderConstants.URL_ADD_ORDER),
                             GetNamesContract().Concat({String.Empty, String.Empty}).ToArray(), GetValuesContract().Concat({String.Empty, String.Empty}).ToArray(), False, OnResponseReturned, False, String.Empty)
        End If
    End Sub

    Friend NotInheritable Class OrderModes
        Public Const Edit As String = "Edit"
        Public Const [New] As String = "New"
    End Class

    Friend Const PERIOD_DOT As String = "."

    Friend WithEvents PriceTextBoxRate As New GUI.cmpTextbox

    ''' <summary>The socket message of a cash order is not in the program: the order goes by the request path.</summary>
    Friend Function ProcessOrderCashNRDWithSocket() As Boolean
        Return False
    End Function

    Friend WithEvents QuantityTextBox As New GUI.cmpTextbox

    Friend WithEvents rdgBuy_Proff As New GUI.cmpCheckbox

    ''' <summary>
    ''' The server's reply to the order, on the panel's thread: its order number, or its reason for
    ''' refusing, is shown, and the main window's message bar is told.
    ''' </summary>
    Friend Sub readResponse(ByVal pstrResponse As String)
        If InvokeRequired Then
            BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf readResponse), pstrResponse)
            Return
        End If
        Dim lobjReply As New RecordSplitter.RecordHelper(pstrResponse)
        Dim lobjOrder As OrderEntry.OrderInfo = CType(fastInstrument, OrderEntry.OrderInfo)
        Dim lstrMessage As String = lobjReply.getField(0, 1)
        If lobjReply.getField(0, 0).Trim() = Constants.General.SUCCESS_FLAG Then
            lstrMessage = lobjOrder.BuySellIndicator & SPACE & lobjOrder.Volume & " @ " & lobjOrder.Price & " : " & lstrMessage
        End If
        RaiseEvent OrderSent(lstrMessage, lobjOrder.BuySellIndicator)
        ShowMessageBox(Me, lstrMessage, ApplicationTitle, String.Empty, MessageBoxIcon.Information)
    End Sub

    ''' <summary>After an order is sent the panel is set up again for the next order of the scrip.</summary>
    Friend Sub ResetNRD()
        SetValuesToControlCash()
    End Sub

    ''' <summary>The buttons of the old scalping layout show only when that layout is in use.</summary>
    Friend Sub ScalpVisibility(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing)
        btnTicket.Visible = AppGlobal.EnableOldScalpUIvalue
        btnBuySell.Visible = AppGlobal.EnableOldScalpUIvalue
    End Sub

    ''' <summary>The panel's entry boxes take text in capitals, as its scrips and clients are.</summary>
    Friend Sub SetControlProperties(Optional ByVal p1 As Object = Nothing)
        For Each lobjControl As Control In CType(p1, Control.ControlCollection)
            If TypeOf lobjControl Is TextBox Then DirectCast(lobjControl, TextBox).CharacterCasing = CharacterCasing.Upper
            SetControlProperties(lobjControl.Controls)
        Next
    End Sub

    ''' <summary>What a change of an order keeps (its client, type and delivery) cannot be changed while it is edited.</summary>
    Friend Sub SetControlsEnabled(Optional ByVal p1 As Object = Nothing)
        ctlBackOfficeId.Enabled = CBool(p1)
        cboBookType.Enabled = CBool(p1)
        chkDelivery.Enabled = CBool(p1)
    End Sub

    ''' <summary>The cursor starts in the quantity box.</summary>
    Friend Sub setFocusOnControl()
        txtVolume.Focus()
    End Sub

    Friend Sub SetFocusOut()
    End Sub

    ''' <summary>A cash order has the cash order types.</summary>
    Friend Sub SetOrderTypes()
        BindOrderTypesCash()
    End Sub

    ''' <summary>The client of the order is kept for the next one when retained; its client type always.</summary>
    Friend Sub SetRetainClient()
        If RETAIN_CLIENT AndAlso gUser.HasSubUsers Then BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserDetail
        CLIENT_TYPE_OF_PREVIOUS_ORDER = cboClientType.Text
    End Sub

    ''' <summary>The expiry and strike of a contract go as the masters hold them.</summary>
    Friend NotInheritable Class Settings
        Public Const IsTodateExpiry As Boolean = False
        Public Const IsTodateStrikePrice As Boolean = False
    End Class

    ''' <summary>The customer list offers the user's clients (its sub-users' back office ids) after a blank first entry.</summary>
    Friend Sub SetupUserData()
        cbPANCustomerSelection.Items.Clear()
        cbPANCustomerSelection.Items.Add(String.Empty)
        If gUser.SubUserBackOfficeIds IsNot Nothing Then cbPANCustomerSelection.Items.AddRange(gUser.SubUserBackOfficeIds)
    End Sub

    ''' <summary>The options of a change of quantity show only when asked for.</summary>
    Friend Sub SetVisibilityForTabControl(Optional ByVal p1 As Object = Nothing)
        PnlQuantityModify.Visible = CBool(p1)
    End Sub

    Friend Function ShowMagicInstantly(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing, Optional ByVal p6 As Object = Nothing, Optional ByVal p7 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>The program's message box over the panel (owner, text, caption, unused, icon): a warning, else information.</summary>
    Friend Sub ShowMessageBox(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing, Optional ByVal p3 As Object = Nothing, Optional ByVal p4 As Object = Nothing, Optional ByVal p5 As Object = Nothing)
        CommonDialog.MyMessage.Show(CStr(p2), CStr(p3), CStr(p3), If(CType(p5, MessageBoxIcon) = MessageBoxIcon.Exclamation, CommonDialog.CustomDialogIcons.Warning, CommonDialog.CustomDialogIcons.Information))
    End Sub

    ''' <summary>A field of the fixed-width order message: the value, filled with spaces to the width.</summary>
    Friend Function strfill(ByVal pobjValue As Object, ByVal pintWidth As Integer) As String
        Return OrderEntry.BuySellCashControl.GetPaddedString(pobjValue, pintWidth)
    End Function

    Friend ReadOnly Property txrPrice As System.Windows.Forms.TextBox
        Get
            Return txtPrice
        End Get
    End Property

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

    ''' <summary>The client box of the panel.</summary>
    Friend ReadOnly Property ubtAccountId As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

    Friend WithEvents ucLoginBackOfficeId As New LoginBackOfficeIdControl.BackOffice

    Friend WithEvents ucPriceOrderTypeQualifiersReservedOrder As New Control

    Friend WithEvents UserAccountInfoFast As New GUI.cmpTextbox

    ''' <summary>
    ''' The order's price may be at most the protection percentage away from the scrip's last
    ''' traded price, when the feed has one; a price further away is refused with its reason.
    ''' </summary>
    Friend Function validateForProtPercentage(ByVal pdblPercent As Double, ByRef pstrError As String) As Boolean
        Dim lobjOrder As OrderEntry.OrderInfo = CType(fastInstrument, OrderEntry.OrderInfo)
        Dim ldblLast As Double = MarketQuotes.Instance.GetLTPFromHash(lobjOrder.Token, lobjOrder.ExchangeID, lobjOrder.MarketID)
        If ldblLast <= 0 OrElse Math.Abs(CDbl(lobjOrder.Price) - ldblLast) <= ldblLast * pdblPercent / 100 Then Return True
        pstrError = "The price is more than " & pdblPercent & "% away from the last traded price " & ldblLast
        Return False
    End Function

    ''' <summary>
    ''' The panel's values go into the order it holds, which is checked by its market's rules; a
    ''' refusal is shown over the panel and the order is not sent.
    ''' </summary>
    Friend Function ValidFormData() As Boolean
        If Not TypeOf fastInstrument Is OrderEntry.CashOrderInfo Then Return ValidateOrderContract()
        mCashOrderInfo.Volume = txtVolume.Text.Trim
        mCashOrderInfo.Price = txtPrice.Text.Trim
        mCashOrderInfo.TriggerPrice = txtTriggerPrice.Text.Trim
        mCashOrderInfo.DisclosedVolume = txtDisclosedVolume.Text.Trim
        mCashOrderInfo.BookType = cboBookType.Text
        mCashOrderInfo.OrderType = GetOrderTypeIdContract(cboBookType.Text)
        mCashOrderInfo.BackOfficeId = ubtAccountId.SubUserBackOfficeId
        mCashOrderInfo.Delivery = chkDelivery.Checked
        mCashOrderInfo.ProClientIndicator = chkProClient.Checked
        Dim lstrError As String = String.Empty
        If ValidateOrderCash(lstrError) Then Return True
        If lstrError.Length > 0 Then ShowMessageBox(Me, lstrError, ApplicationTitle, String.Empty, MessageBoxIcon.Exclamation)
        Return False
    End Function

    ''' <summary>
    ''' The cash order set up, under the names the panel's other parts read it by: the order, its
    ''' mode, exchange and market, and its order preferences.
    ''' </summary>
    Private Sub HoldCashOrder()
        fastInstrument = mCashOrderInfo : objCashOrderInfo = mCashOrderInfo : _DerivativesOrderInfo = Nothing
        CURRENT_MODE = muiMode : Mode = muiMode
        intCurrentExchange = mexchangeId : intCurrentMarket = mexchangeSegment : _Market = mexchangeSegment : _ExchangeId = mexchangeId
        _orderSettings = InfoTypes
    End Sub

    ''' <summary>The derivative order set up, under the names the panel's other parts read it by.</summary>
    Private Sub HoldContractOrder()
        fastInstrument = DerOrderInfo : ContractInfo_Renamed = DerOrderInfo : ContractOrderInfo = DerOrderInfo : m_objOrdInfo = DerOrderInfo : _DerivativesOrderInfo = DerOrderInfo
        pintOrderEntryMode = Mode : pstrBuySell = strBuySellIndicator
        exchangeId = intExchangeID : pintExchange = intExchangeID : m_intExchangeType = intExchangeID : _ExchangeId = intExchangeID
        marketId = intMarketID : pintIndustryType = intMarketID : m_strMarketType = intMarketID : _Market = intMarketID
        parameters = arrOrderTypes : pstrOrderValues = arrOrderTypes : m_strDefaultSetting = arrOrderTypes : _orderSettings = arrOrderTypes
    End Sub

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
