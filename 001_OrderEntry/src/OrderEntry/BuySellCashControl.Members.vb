Imports Constants.General

Namespace OrderEntry

''' <summary>
''' Members that the files of BuySellCashControl use and no file declares.
''' </summary>
Partial Class BuySellCashControl

    ''' <summary>
    ''' The designer makes the row's controls under other names than the order code reads them by:
    ''' each name is pointed at its control (by the role its Name tells), and the order button sends
    ''' the order.
    ''' </summary>
    Private Sub JoinDesignerControls()
        ctlBackOfficeId = BackOffice
        pnlBkOfficeId = cmpPanel1
        cboExchange = ddlExchange
        cboOrderRetentionStatus = ddlValidity
        cboBookType = cmbType
        cboProdType = cmbProduct
        cboProClient = ddlClientName
        txtSymbol = cmbActivityType
        txtSymbolNse = cmbActivityTypeCombo
        txtScripCode = ClearSetBlockDealButton
        txtPrice = PriceMultiLabel
        txtVolume = SetBlockDealButton
        txtProtPercent = OL_SignalPriceTextBox
        ' The price change opens this box for a market order only (the protection percentage).
        txtTriggerPrice = txtProtPercent
        txtDisclosedVolume = TickerTextBox
        chkIsSOR = chkIsSquareOffOrder
        btnSaveOrder = AmendButton
        AddHandler btnSaveOrder.Click, AddressOf btnEnter_Click
    End Sub

    ''' <summary>The order type changes what the row takes.</summary>
    Friend Sub AddHandlers()
        RemoveHandler cmbOrderType.SelectedIndexChanged, AddressOf cmbOrderType_SelectedIndexChanged
        AddHandler cmbOrderType.SelectedIndexChanged, AddressOf cmbOrderType_SelectedIndexChanged
    End Sub

    Friend NotInheritable Class AllMasters
        Public Const DefaultProfessional As String = "DefaultProfessional"
        Public Const IsComm As String = "IsComm"
        Public Const IsEquity As String = "IsEquity"
        Public Shared MarketData As Object
        Public Shared Masters As Object
        Public Shared ScripMaster As Object
        Public Const SkipOrderDefaults As String = "SkipOrderDefaults"
        Public Shared adminDL As Object
        Public Shared apApprovalDetails As Object
        Public Shared scripDetails As Object
    End Class

    Friend Const APPLICATION_FORM_TEXT_MULTI_LEG As String = "APPLICATION_FORM_TEXT_MULTI_LEG"

    Friend WithEvents ARB_OrderRefID As New GUI.cmpTextbox

    Friend WithEvents AVGVAL As New GUI.cmpTextbox

    Friend BACKOFFICEIDVAL As String = String.Empty

    Friend Const BOOK_TYPE_NORMAL As String = "BOOK_TYPE_NORMAL"

    Friend BROADCAST_RECEIVER As Object

    Friend WithEvents btnBack As New GUI.cmpButton

    Friend WithEvents btnBackOfficeRefId As New GUI.cmpButton

    Friend WithEvents btnBuy As New GUI.cmpButton

    ''' <summary>The button that sends the order, coloured and captioned by its side.</summary>
    Friend ReadOnly Property btnBuySell As GUI.cmpButton
        Get
            Return btnSaveOrder
        End Get
    End Property

    Friend Sub CheckSelectProType()
    End Sub

    Friend WithEvents chkEnquiry As New GUI.cmpCheckbox

    ''' <summary>
    ''' Empties the quantity, price, trigger price and disclosed quantity for the next order; with
    ''' pblnWithScrip the scrip too.
    ''' </summary>
    Friend Sub ClearFields(ByVal pblnWithScrip As Boolean)
        QTY.Text = EMPTY_STRING
        PRC.Text = EMPTY_STRING
        TRIGVAL.Text = EMPTY_STRING
        txtDisclosedQuantity.Text = EMPTY_STRING
        If pblnWithScrip Then CompName.Text = EMPTY_STRING
    End Sub

    Friend Const CloseBracketString As String = "CloseBracketString"

    Friend ReadOnly Property cmbBackOffice As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

    Friend WithEvents cmbBackOfficeId As New GUI.cmpCombobox

    Friend ReadOnly Property cmbBookType As GUI.cmpCombobox
        Get
            Return cboBookType
        End Get
    End Property

    Friend WithEvents cmbBroker_Trader As New GUI.cmpCombobox

    Friend WithEvents cmbClientOrPro As New GUI.cmpCombobox

    Friend ReadOnly cmbClientType_Control As New GUI.cmpCombobox

    Friend ReadOnly Property cmbClientType As GUI.cmpCombobox
        Get
            Return cmbClientType_Control
        End Get
    End Property

    Friend WithEvents cmbCPCodeArea As New GUI.cmpCombobox

    ''' <summary>The validity of the order (day, good till cancelled...).</summary>
    Friend ReadOnly Property cmbDay As GUI.cmpCombobox
        Get
            Return cboOrderRetentionStatus
        End Get
    End Property

    Friend WithEvents cmbDelivery As New GUI.cmpCombobox

    Friend ReadOnly Property cmbExchange As GUI.cmpCombobox
        Get
            Return ddlExchange
        End Get
    End Property

    Friend WithEvents cmbInstrument As New GUI.cmpCombobox

    Friend WithEvents cmbMarket As New GUI.cmpCombobox

    Friend WithEvents cmbMarketSegmentList As New GUI.cmpCombobox

    Friend ReadOnly cmbName_Control As New GUI.cmpCombobox

    Friend ReadOnly Property cmbName As GUI.cmpCombobox
        Get
            Return cmbName_Control
        End Get
    End Property

    Friend WithEvents cmbOrderDetails As New GUI.cmpCombobox

    ''' <summary>The order type (limit, market, stop loss...), the book type the order is sent with.</summary>
    Friend ReadOnly Property cmbOrderType As GUI.cmpCombobox
        Get
            Return cboBookType
        End Get
    End Property

    ''' <summary>
    ''' The order type decides the boxes open to the user: a market order has no price, a stop
    ''' loss order (SL, SLM) takes a trigger price and a stop loss market order no price.
    ''' </summary>
    Friend Sub cmbOrderType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim lstrType As String = cmbOrderType.Text
        Dim lblnPrice As Boolean = lstrType <> ORDER_TYPE_MKT AndAlso lstrType <> ORDER_TYPE_SLM
        Dim lblnTrigger As Boolean = lstrType = ORDER_TYPE_SL OrElse lstrType = ORDER_TYPE_SLM
        If Not lblnPrice Then PRC.Text = EMPTY_STRING
        If Not lblnTrigger Then TRIGVAL.Text = EMPTY_STRING
        PRC.Enabled = lblnPrice AndAlso QTY.Enabled
        TRIGVAL.Enabled = lblnTrigger AndAlso QTY.Enabled
    End Sub

    Friend ReadOnly Property cmbOrdType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    Friend WithEvents cmbOrgOrderType As New GUI.cmpCombobox

    Friend Function cmbparticipantCode() As Object
        Return Nothing
    End Function

    Friend ReadOnly Property cmbProClient As GUI.cmpCombobox
        Get
            Return cboProClient
        End Get
    End Property

    ''' <summary>The product of the order.</summary>
    Friend ReadOnly Property cmbProductType As GUI.cmpCombobox
        Get
            Return cboProdType
        End Get
    End Property

    Friend ReadOnly Property cmbRetention As GUI.cmpCombobox
        Get
            Return cboOrderRetentionStatus
        End Get
    End Property

    Friend WithEvents cmbScripCode As New GUI.cmpCombobox

    Friend WithEvents cmbScripCodeZALVITRO As New GUI.cmpCombobox

    ''' <summary>The series box of the designer, under the name the order code reads it by.</summary>
    Friend ReadOnly Property cmbSeries As GUI.cmpTextbox
        Get
            Return txtSeries
        End Get
    End Property

    Friend WithEvents cmbSubUserDetails As New GUI.cmpCombobox

    Friend ReadOnly cmbSymbol_Control As New GUI.cmpCombobox

    Friend ReadOnly Property cmbSymbol As GUI.cmpCombobox
        Get
            Return cmbSymbol_Control
        End Get
    End Property

    Friend WithEvents cmbSymbolNSE As New GUI.cmpCombobox

    Friend WithEvents cmbSymbolZALVITRO As New GUI.cmpCombobox

    Friend WithEvents cmbxBroker As New GUI.cmpCombobox

    Friend ReadOnly Property cmbxExchange As GUI.cmpCombobox
        Get
            Return ddlExchange
        End Get
    End Property

    Friend ReadOnly Property cmbxOrderType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    ''' <summary>The order went: its window shows the message (the order number) on the main window.</summary>
    Friend Sub cmpButton_Enter(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    Friend Const COMMON_FE_ASPX As String = "COMMON_FE_ASPX"

    Friend COMPANY As String = String.Empty

    ''' <summary>The scrip the user types in, upper case.</summary>
    Friend ReadOnly Property CompName As GUI.cmpTextbox
        Get
            Return txtScripCode
        End Get
    End Property

    Friend Event ControlsDecisionTaken(ByVal blnEnabledFlag As Boolean)

    Friend CP_CODE_AREA As String = String.Empty

    ''' <summary>
    ''' Sets the row up for a new order (the default exchange when the order has none) or for the
    ''' change of one, showing the order's values; pblnKeepPriceAndQuantity keeps what the user
    ''' typed in the quantity and price.
    ''' </summary>
    Friend Sub CreateModifyOrderControlsSettings(ByVal pblnNewOrder As Boolean, ByVal pblnKeepPriceAndQuantity As Boolean)
        Dim lstrVolume As String = QTY.Text, lstrPrice As String = PRC.Text
        InitialiseControls(pblnNewOrder)
        If pblnKeepPriceAndQuantity Then
            QTY.Text = lstrVolume
            PRC.Text = lstrPrice
        End If
        SetBuySellIndicator(m_objCashOrderEntry.BuySellIndicator)
    End Sub

    Friend Const CreateOrderWithVariableQuantity As String = "CreateOrderWithVariableQuantity"

    Friend Const CURRENT_KEY_SEPARATER As String = "CURRENT_KEY_SEPARATER"

    ''' <summary>The latest quotes of the broadcast.</summary>
    Private ReadOnly Property DataProvider As MarketQuotes
        Get
            Return MarketQuotes.Instance
        End Get
    End Property

    Friend Const DERIVATIVES_SCREEN_FORMS_MULTILEG As String = "DERIVATIVES_SCREEN_FORMS_MULTILEG"

    Friend Const DOUBLE_ZERO As String = "0"

    Friend DTDetails As Object

    Friend Const EMPTY_DATESTRING As String = ""

    ''' <summary>Opens or locks the boxes of the order while it waits for its confirmation.</summary>
    Friend Sub EnableTextBoxes(ByVal pblnEnabled As Boolean)
        QTY.Enabled = pblnEnabled
        PRC.Enabled = pblnEnabled
        TRIGVAL.Enabled = pblnEnabled
        txtDisclosedQuantity.Enabled = pblnEnabled
        cmbOrderType.Enabled = pblnEnabled
        If pblnEnabled Then cmbOrderType_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>The exchange and market tables of the user.</summary>
    Private ReadOnly Property EXCHANGE_MARKET_INFO As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance
        End Get
    End Property

    Friend ExchangeManager As Object

    ''' <summary>
    ''' Takes what the user entered into the order: exchange and scrip (not for a change of an order),
    ''' quantity, price (none for a market order), trigger price, disclosed quantity, order type,
    ''' validity, pro or client, the client's back-office id.
    ''' </summary>
    Friend Sub FillOrder()
        With m_objCashOrderEntry
            If .Mode <> EnumOrderMode.Modify Then
                .Exchange = cmbExchange.Text
                If CompName.Text.Trim.Length > 0 AndAlso (.SecurityInfo Is Nothing OrElse .SecurityInfo.Symbol <> CompName.Text.Trim) Then
                    .Symbol = CompName.Text
                    .Token = 0
                    .SecurityInfo = Nothing
                End If
            End If
            .Volume = QTY.Text
            .Price = If(PRC.Enabled, PRC.Text, String.Empty)
            .TriggerPrice = If(TRIGVAL.Enabled, TRIGVAL.Text, String.Empty)
            .DisclosedVolume = txtDisclosedQuantity.Text
            If cmbOrderType.Text.Length > 0 Then .BookType = cmbOrderType.Text
            .OrderRetentionStatus = cmbRetention.Text
            .ProClientIndicator = cmbProClient.Text = PRO
            .BackOfficeId = cmbBackOffice.SubUserBackOfficeId
        End With
    End Sub

    Friend Sub ForceCloseScriptFormInTabbedFormMode(Optional ByVal p1 As Object = Nothing)
    End Sub

    ''' <summary>Whether the series of an exchange and market takes full orders only; no series is marked so in the client's masters.</summary>
    Friend Function ForceFullOrder(ByVal pdblExchangeId As Double, ByVal pstrMarket As String, ByVal pstrSeries As String) As Boolean
        Return False
    End Function

    Friend g_dtInternalCPCodes As Object

    Friend g_strMessageBoxTitle As String = String.Empty

    Friend gblnMKTWATCH As Boolean

    Friend Const GET_BLOCK_DEAL_VALUE As String = "GET_BLOCK_DEAL_VALUE"

    Friend Const GET_BOOK_TYPE_VALUE As String = "GET_BOOK_TYPE_VALUE"

    Friend Const GET_DELIVERY_VALUE As String = "GET_DELIVERY_VALUE"

    Friend Const GET_INSTITUTIONAL_CLIENT_VALUE As String = "GET_INSTITUTIONAL_CLIENT_VALUE"

    Friend Const GET_IOC_VALUE As String = "GET_IOC_VALUE"

    Friend Const GET_USER_ACNT_VALUE As String = "GET_USER_ACNT_VALUE"

    Friend NotInheritable Class GetErrorCode
        Public Const GET_CLN_ID_RJCTNS As String = "GET_CLN_ID_RJCTNS"
        Public Const GET_ERR_CHNG_LMT_ID As String = "GET_ERR_CHNG_LMT_ID"
        Public Const GET_ERR_DEFAULT_PRICE As String = ""
        Public Const GET_ERR_DLR As String = "GET_ERR_DLR"
        Public Const GET_ERR_EMPTY_STRING As String = ""
        Public Const GET_ERR_FRM_SHW_ERR As String = "GET_ERR_FRM_SHW_ERR"
        Public Const GET_ERR_NO_MDFCT_ORDR As String = "GET_ERR_NO_MDFCT_ORDR"
        Public Const GET_ERR_SRVLN_ORDR As String = "GET_ERR_SRVLN_ORDR"
        Public Const GET_TBL_SEPARATOR As String = "GET_TBL_SEPARATOR"
    End Class

    Friend Function GetErrorString(Optional ByVal p1 As Object = Nothing, Optional ByVal p2 As Object = Nothing) As Object
        Return Nothing
    End Function

    ''' <summary>The id of an exchange from its name.</summary>
    Friend Shared Function GetExchangeId(ByVal pstrExchange As String) As String
        Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(pstrExchange)
    End Function

    ''' <summary>A contract's expiry date as the number that the exchange messages carry.</summary>
    Friend Shared Function GetLongExpiryDateForScript(ByVal pintExchangeId As Integer, ByVal pstrExpiryDate As String, ByVal pintMarketId As Integer) As Long
        Return Utilities.UtilitiesHelper.UtilityScript.GetInstance.GetLongExpiryDateForScript(pintExchangeId, pstrExpiryDate, pintMarketId)
    End Function

    ''' <summary>The id of a market from its name.</summary>
    Friend Shared Function GetMarketId(ByVal pstrMarket As String) As String
        Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(pstrMarket)
    End Function

    ''' <summary>A field of a fixed-width order message: the value, filled with spaces to the width.</summary>
    Friend Shared Function GetPaddedString(ByVal pobjValue As Object, ByVal pintWidth As Integer) As String
        Return CStr(pobjValue).PadRight(pintWidth)
    End Function

    ''' <summary>The id of a segment from its name.</summary>
    Friend Shared Function GetSegmentId(ByVal pstrSegment As String) As String
        Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetSegmentId(pstrSegment)
    End Function

    Friend Sub GetTimeAndSalesData()
    End Sub

    ''' <summary>The back-office id box of the control.</summary>
    Friend ReadOnly Property GetTxtBackOfficeId As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

    ''' <summary>The session's business logic, which the program holds in gobjBusinessLogic.</summary>
    Friend ReadOnly Property GLOBAL_BUSINESS_LOGIC As Utilities.BusinessLogic
        Get
            Return gobjBusinessLogic
        End Get
    End Property

    Friend ReadOnly Property grpbxBackOfficeID As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

    ''' <summary>
    ''' Shows the order in the row: its scrip (when it is one of the masters), quantity, price,
    ''' trigger price, disclosed quantity, validity and client; a new order offers the client of the
    ''' last order when that is to be retained.
    ''' </summary>
    Friend Sub InitialiseFromOrderInfo(ByVal pblnNeedPersistentStuff As Boolean)
        With m_objCashOrderEntry
            If .Token > 0 AndAlso .SecurityInfo Is Nothing Then .SetScriptInfoDetails()
            CompName.Text = If(.SecurityInfo IsNot Nothing, .SecurityInfo.Symbol, EMPTY_STRING)
            QTY.Text = .Volume
            PRC.Text = .Price
            TRIGVAL.Text = .TriggerPrice
            txtDisclosedQuantity.Text = .DisclosedVolume
            If .OrderRetentionStatus.Length > 0 Then cmbRetention.Text = .OrderRetentionStatus
            If .BackOfficeId.Length > 0 Then
                cmbBackOffice.SetBackOfficeText = .BackOfficeId
            ElseIf pblnNeedPersistentStuff AndAlso BuySellControl.RETAIN_CLIENT AndAlso Not String.IsNullOrEmpty(BACKOFFICE_ID_OF_PREVIOUS_ORDER) Then
                cmbBackOffice.SetBackOfficeText = BACKOFFICE_ID_OF_PREVIOUS_ORDER
            End If
        End With
    End Sub

    ''' <summary>
    ''' Lists the order types (limit, market, stop loss, stop loss market) and selects the one of the
    ''' order; the normal book is a limit order.
    ''' </summary>
    Friend Sub InitialiseOrderType(ByVal pstrBookType As String)
        cmbOrderType.Items.Clear()
        cmbOrderType.Items.AddRange(New Object() {ORDER_TYPE_LIMIT, ORDER_TYPE_MKT, ORDER_TYPE_SL, ORDER_TYPE_SLM})
        cmbOrderType.Text = If(cmbOrderType.Items.Contains(pstrBookType), pstrBookType, ORDER_TYPE_LIMIT)
    End Sub

    Friend Sub InitialisePreferenceSettings()
    End Sub

    Friend Sub InitializeOrderSources()
    End Sub

    Friend IsDerivativeMarketTrading As Boolean

    Friend IsFromIntraday As Boolean

    Friend IsIVRSLogin As Boolean

    ''' <summary>Whether the user logged in through the IVRS (an index client), as the back-office box holds it.</summary>
    Friend ReadOnly Property IVRS As Boolean
        Get
            Return LoginBackOfficeIdControl.BackOffice.IVRS_Configured
        End Get
    End Property

    Friend WithEvents lblDMA As New GUI.cmpLabel

    Friend m_arrFormHostArray As New ArrayList

    Friend m_blnCloseAfterOrderEntry As Boolean

    Friend m_blnFirstControlFocus As Boolean

    Friend m_blnIsFormTabbed As Boolean

    Friend m_blnIsNeedToClearValues As Boolean

    ''' <summary>Whether the order details window opens on the order for confirmation (the user setting).</summary>
    Friend ReadOnly Property m_blnShowOrderDetails As Boolean
        Get
            Return gblnShowOrderDetails
        End Get
    End Property

    ''' <summary>
    ''' The order details window that the panel opens after an order goes (m_objOrderDetails is the
    ''' changed-details record of an edited order).
    ''' </summary>
    Private m_frmOrderDetails As frmOrderDetails

    Friend ReadOnly Property m_cmbClientType As GUI.cmpCombobox
        Get
            Return cmbClientType
        End Get
    End Property

    Friend ReadOnly Property m_cmbName As GUI.cmpCombobox
        Get
            Return cmbName
        End Get
    End Property

    Friend ReadOnly Property m_cmbOrderType As GUI.cmpCombobox
        Get
            Return cmbOrderType
        End Get
    End Property

    Friend ReadOnly Property m_cmbProductType As GUI.cmpCombobox
        Get
            Return cmbProductType
        End Get
    End Property

    Friend ReadOnly Property m_cmbSeries As GUI.cmpTextbox
        Get
            Return cmbSeries
        End Get
    End Property

    Friend ReadOnly Property m_cmbSymbol As GUI.cmpCombobox
        Get
            Return cmbSymbol
        End Get
    End Property

    Friend m_objMDIParentWindowsForm As Object

    ''' <summary>The multi-leg order window (WPF) that gets the focus back after an order.</summary>
    Friend m_objMultiLeg As System.Windows.Window

    Friend m_objScripMaster As Object

    Friend m_strActiveMDIChild As String = String.Empty

    Friend m_strDefaultBackOfficeId As String = String.Empty

    Friend MainApp As Object

    Friend Const MKT_STRING As String = "MKT_STRING"

    Friend Sub ModifyLimitOrder(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub OnLogger(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Const OpenBracketBackOfficeID As String = "OpenBracketBackOfficeID"

    Friend Const OpenBracketString As String = "OpenBracketString"

    Friend Const ORDER_DETAILS_EXCHANGE As String = "ORDER_DETAILS_EXCHANGE"

    Friend Const ORDER_DETAILS_SERIES As String = "ORDER_DETAILS_SERIES"

    Friend Const ORDER_DETAILS_SYMBOL As String = "ORDER_DETAILS_SYMBOL"

    Friend Const ORDER_DETAILS_TRIGGER_PRICE As String = "ORDER_DETAILS_TRIGGER_PRICE"

    Friend Const ORDER_DETAILS_VALIDITY_TYPE As String = "ORDER_DETAILS_VALIDITY_TYPE"

    Friend Const ORDER_DETAILS_VOLUME As String = "ORDER_DETAILS_VOLUME"

    Friend Const ORDER_ENTRY_BUY_SELL As String = "ORDER_ENTRY_BUY_SELL"

    Friend Const ORDER_ENTRY_DISCLOSED_QUANTITY As String = "ORDER_ENTRY_DISCLOSED_QUANTITY"

    Friend Const ORDER_ENTRY_PRICE As String = "ORDER_ENTRY_PRICE"

    Friend Event OrderDecisionTaken(ByVal blnEnabledFlag As Boolean)

    ''' <summary>Whether the exchange is chosen from the scrip tree rather than in the row; no setting of the program sets it.</summary>
    Friend OrderEntry_UsingTreeDropDown As Boolean

    ''' <summary>The order preferences of each scrip, by the scrip name of their slot ORDER_PREF_ARRAY_SCRIP_NAME.</summary>
    Friend OrderPrefForDropDown As New Hashtable

    ''' <summary>The user's order settings of an exchange, market and side (key exchange|market|side).</summary>
    Friend ReadOnly Property OrderPrefVoiceRecoSetting(ByVal pstrKey As String) As String()
        Get
            Return BuySellControl.OrderSettings(pstrKey)
        End Get
    End Property

    ''' <summary>The price box.</summary>
    Friend ReadOnly Property PRC As GUI.cmpTextbox
        Get
            Return txtPrice
        End Get
    End Property

    Friend PRICE As String = String.Empty

    Friend Const ProBackOfficeId As String = "ProBackOfficeId"

    ''' <summary>The quantity box.</summary>
    Friend ReadOnly Property QTY As GUI.cmpTextbox
        Get
            Return txtVolume
        End Get
    End Property

    Friend Sub RefreshOrderControls()
    End Sub

    Friend Sub ResetOrderControls()
    End Sub

    Friend Sub RestoreDefaultValues(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend NotInheritable Class ScriptManager
        Public Shared ScriptDetails As Object
    End Class

    Friend WithEvents scSymbolSearch As New GUI.cmpTextbox

    Friend Const SEGMENT_ID As String = "SEGMENT_ID"

    ''' <summary>The signed-in user.</summary>
    Friend ReadOnly Property SessionUser As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
    End Property

    Friend Sub SetControlTags()
    End Sub

    Friend Sub SetDefaultControlSettings(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetOrderDefaults(Optional ByVal p1 As Object = Nothing)
    End Sub

    Friend Sub SetUserValidityInModifyState()
    End Sub

    ''' <summary>Whether the row creates an alert rather than an order; no setting of the program sets it.</summary>
    Friend ShowCreateAlert As Boolean

    Friend strNULL As String = String.Empty

    ''' <summary>The screens' font settings.</summary>
    Friend NotInheritable Class SystemSettings
        ''' <summary>The family of the screens' default font.</summary>
        Public Shared Function GetDefaultFont() As String
            Return Utilities.ScreensConstants.DefaultFontFamilyName
        End Function
    End Class

    Friend Const TERM_CPCodeArea As String = "TERM_CPCodeArea"

    Friend NotInheritable Class TradeColumns
        Public Const BookType As String = "BookType"
        Public Const Delivery As String = "Delivery"
        Public Const DisclosedQuantity As String = "DisclosedQuantity"
        Public Const Price As String = "Price"
        Public Const TriggerPrice As String = "TriggerPrice"
        Public Const Volume As String = "Volume"
    End Class

    ''' <summary>The trigger price box of a stop loss order.</summary>
    Friend ReadOnly Property TRIGVAL As GUI.cmpTextbox
        Get
            Return StopLossTrigger
        End Get
    End Property

    Friend ReadOnly Property txtBackOffice As LoginBackOfficeIdControl.BackOffice
        Get
            Return ctlBackOfficeId
        End Get
    End Property

    Friend WithEvents txtbxBrokerage As New GUI.cmpTextbox

    Friend WithEvents txtbxExchangeCharges As New GUI.cmpTextbox

    Friend WithEvents txtbxTaxes As New GUI.cmpTextbox

    Friend ReadOnly Property txtDisclosedQty As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend ReadOnly Property txtDisclosedQuantity As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend ReadOnly Property txtDiscQty As GUI.cmpTextbox
        Get
            Return txtDisclosedVolume
        End Get
    End Property

    Friend WithEvents txtGroupSeries As New GUI.cmpTextbox

    Friend WithEvents txtLimitPrice As New GUI.cmpTextbox

    Friend ReadOnly Property txtProtetion As GUI.cmpTextbox
        Get
            Return txtProtPer
        End Get
    End Property

    Friend WithEvents txtProtPer As New GUI.cmpTextbox

    Friend ReadOnly Property txtQty As GUI.cmpTextbox
        Get
            Return txtVolume
        End Get
    End Property

    Friend ReadOnly txtQuantityDisclose_Control As New GUI.cmpTextbox

    Friend ReadOnly Property txtQuantityDisclose As GUI.cmpTextbox
        Get
            Return txtQuantityDisclose_Control
        End Get
    End Property

    Friend ReadOnly txtQuantityDiscloseHide_Control As New GUI.cmpTextbox

    Friend ReadOnly Property txtQuantityDiscloseHide As GUI.cmpTextbox
        Get
            Return txtQuantityDiscloseHide_Control
        End Get
    End Property

    Friend ReadOnly txtReason_Control As New GUI.cmpTextbox

    Friend ReadOnly Property txtReason As GUI.cmpTextbox
        Get
            Return txtReason_Control
        End Get
    End Property

    Friend WithEvents txtScriptCode As New GUI.cmpTextbox

    Friend WithEvents txtSubBrokerCode As New GUI.cmpTextbox

    Friend WithEvents txttoken As New GUI.cmpTextbox

    Friend WithEvents ucSearch As New LoginBackOfficeIdControl.BackOffice

    ''' <summary>
    ''' Slots of an order settings row (OrderPrefSettings) in the order of the settings' columns as
    ''' the settings list shows them: the key (1), account prefix (22), retain the last client (23)
    ''' and its value (24), client id (25), pro or client (26).
    ''' </summary>
    Friend NotInheritable Class UserBuySellSettings
        Public Const BO_ENTITLED As Integer = 25
        Public Const PREF_BUY_SELL_SPORT As Integer = 26
        Public Const ORDER_PREF_ARRAY_SCRIP_NAME As Integer = General.OrdSettingParamsCode.DESC
        Public Const PREF_ACCOUNT As Integer = 22
        Public Const PREF_DEFAULT_ACCOUNT As Integer = 25
        Public Const PREF_NOD As Integer = 24
        Public Const REMEMBER_LAST_BO_DTLS As Integer = 23
        Public Const REMEMBER_LAST_ORDER_DTLS As Integer = 23
    End Class

    Friend NotInheritable Class UserInterfaceString
        Public Const PREF_ACCOUNT As String = "PREF_ACCOUNT"
    End Class

    Friend Sub ValidateModifyOrder()
    End Sub

    Friend Const VERTICAL_BAR As String = Constants.Delimiter.PIPE_CHAR

    Friend Const VS_FORM_HOST_ABC As String = "VS_FORM_HOST_ABC"

    Friend Const VS_FORM_HOST_SERIES_CTRL As String = "VS_FORM_HOST_SERIES_CTRL"

    Friend Const ZERO_STRING As String = "0"

    Friend Function 퀘() As Object
        Return Nothing
    End Function

    Friend Function ProtectionTextBox() As Object
        Return Nothing
    End Function

    Friend Function OrderTypeComboBox() As Object
        Return Nothing
    End Function

    Friend Function TriggerPriceTextBox() As Object
        Return Nothing
    End Function

    Friend Function PriceTextBox() As Object
        Return Nothing
    End Function

    ''' <summary>The exchange list of the control.</summary>
    Friend ReadOnly Property Exchange As GUI.cmpCombobox
        Get
            Return ddlExchange
        End Get
    End Property

    ''' <summary>
    ''' The program's shared state as the order check reads it: the broadcast quotes, the signed-in
    ''' user, the scrip tables, and whether orders go through the back office.
    ''' </summary>
    Private NotInheritable Class g
        Public Shared ReadOnly Property GObjMarketData As MarketQuotes
            Get
                Return MarketQuotes.Instance
            End Get
        End Property
        Public Shared ReadOnly Property GUser As Utilities.UtilitiesHelper.UtilityLoginDetails
            Get
                Return Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
            End Get
        End Property
        Public Shared ReadOnly Property GScriptDetails As Utilities.UtilitiesHelper.UtilityScript
            Get
                Return Utilities.UtilitiesHelper.UtilityScript.GetInstance
            End Get
        End Property
        Public Shared CallbackConnection As Boolean
        Public Shared IsConnectToBackOffice As Boolean
    End Class

    ''' <summary>Whether the surveillance warning opens with No focused.</summary>
    Friend OnsurveillanceRisk As Boolean

End Class

End Namespace
