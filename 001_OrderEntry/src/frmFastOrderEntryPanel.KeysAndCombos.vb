' Loads one derivatives order into the fast order-entry panel and binds the panel's combo boxes
' and keys. PlaceOrder reads the order-type settings row for the order's exchange, market and side
' into arrOrderTypes. It caches the contract's IDs, lot, tick and spread flag in private fields,
' then fills the title, colours, quantity, prices and delivery box. BindOrderTypeDerivatives and
' BindProClient read the cached intExchangeID and intMarketID, so PlaceOrder assigns those before
' calling either bind. SetKeyDownOnEachControl attaches SetKeys to every nested control, so Enter
' validates and confirms, Escape closes, Ctrl+Tab goes to the parent window and other keys reach
' the MDI handler.
Imports OrderEntry

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm

    ''' <summary>
    ''' PlaceOrder assigns this only after SetVisibilityForTabControl and DefaultControlSettings
    ''' have run. BindOrderTypeDerivatives reads its ContractInfo, so the bind must come after the
    ''' assignment.
    ''' </summary>
    Private DerOrderInfo As DerivativesOrderInfo
    ''' <summary>
    ''' These come from the contract. Outside mode 2, a zero contract ID falls back to the order's
    ''' own ID. The binds use them to choose which order types and which Select entry appear.
    ''' </summary>
    Private intMarketID, intExchangeID As Integer
    Private strBuySellIndicator As String
    Private longBoardlotQty As Long
    Private dblTickSize As Double
    Private strSymbol As String
    ''' <summary>
    ''' This is the order's Mode cast to MODES. Add enables the controls and resets the order type.
    ''' Edit reformats the SL and OCO prices and then disables the controls.
    ''' </summary>
    Private Mode As BuySellCashControl.MODES
    Private isOptionsIndic As Boolean
    Private spreadIndic As Boolean
    ''' <summary>
    ''' PlaceOrder only ever sets this to True when the contract's NegativeFlag matches
    ''' NEGATIVE_FLAG. It is not cleared there.
    ''' </summary>
    Private Negative_Price As Boolean
    ''' <summary>
    ''' This holds HTML colour text and is passed to ColorTranslator.FromHtml for the buy
    ''' background; strSellColor does the same for sell.
    ''' </summary>
    Private strBuydColor As String
    Private strSellColor As String
    ''' <summary>
    ''' An upper bound of 30 gives 31 slots, indexes 0 to 30, which matches the count of 31 copied
    ''' from the settings dictionary.
    ''' </summary>
    Private arrOrderTypes(30) As String

    'Declare a windows API to set the focus on the control that is active


    Public Sub PlaceOrder(ByVal pobjDerOrderInfo As DerivativesOrderInfo)
        ' One Try covers the whole load. A missing settings key, a Nothing ContractInfo or a
        ' failed Integer.Parse is logged and the panel is closed rather than left half filled.
        Try

            Dim strOptions As String
            ' This builds the dictionary key from the order's own IDs, not the contract's. For
            ' example, ExchangeID 1 and MarketID 2 give "1|2|" followed by BUY_VALUE or
            ' SELL_VALUE.
            strOptions = pobjDerOrderInfo.ExchangeID & Constants.Delimiter.PIPE_CHAR & pobjDerOrderInfo.MarketID & Constants.Delimiter.PIPE_CHAR
            If pobjDerOrderInfo.BuySellIndicator = Constants.General.BUY Then
                strOptions = strOptions & Constants.General.BUY_VALUE
            Else
                strOptions = strOptions & Constants.General.SELL_VALUE
            End If
            ' The indexes read below (17, 18 and 27) assume this 31-entry settings layout, which
            ' is keyed by exchange ID, market ID and a buy or sell value joined with the pipe
            ' delimiter.
            arrOrderTypes.Copy(g_DicOrderTypes(strOptions), arrOrderTypes, 31)

            chkDelivery.Text = g_ResourceManager.GetString("frmFastOrderEntryPanel_Settings")

            SetVisibilityForTabControl(False)
            DefaultControlSettings()
            DerOrderInfo = pobjDerOrderInfo

            Mode = CType(DerOrderInfo.Mode, BuySellCashControl.MODES)

            strBuySellIndicator = pobjDerOrderInfo.BuySellIndicator
            'in scalping mode, getting this current's next expiry script, otherwise it shows spot values
            If CInt(DerOrderInfo.Mode) = 2 Then

                DerOrderInfo.ContractInfo = gScripMaster.GetScript(Integer.Parse(gExchangeMaster.GetExchangeId(DerOrderInfo.Exchange)), DerOrderInfo.Token, Integer.Parse(gExchangeMaster.GetMarketId(DerOrderInfo.Market.Trim)))

                ' In mode 2 the IDs come only from the reloaded contract, with no fallback for
                ' zero.
                intMarketID = DerOrderInfo.ContractInfo.MarketId
                intExchangeID = DerOrderInfo.ContractInfo.ExchangeId
                longBoardlotQty = DerOrderInfo.ContractInfo.BoardLotQuantity
                strSymbol = DerOrderInfo.Symbol
                dblTickSize = DerOrderInfo.ContractInfo.TickSize
            Else
                ' A contract ID of zero is treated as unset. For example, ContractInfo.MarketId 0
                ' with DerOrderInfo.MarketID 4 gives intMarketID 4.
                intMarketID = DerOrderInfo.ContractInfo.MarketId
                If DerOrderInfo.ContractInfo.MarketId = 0 Then
                    intMarketID = DerOrderInfo.MarketID
                End If
                intExchangeID = DerOrderInfo.ContractInfo.ExchangeId
                If DerOrderInfo.ContractInfo.ExchangeId = 0 Then
                    intExchangeID = DerOrderInfo.ExchangeID
                End If
                longBoardlotQty = DerOrderInfo.ContractInfo.BoardLotQuantity
                strSymbol = DerOrderInfo.Symbol
                dblTickSize = DerOrderInfo.ContractInfo.TickSize
            End If

            ' ContractInfo must already be non-Nothing here, because the reads above use it
            ' without a check.
            spreadIndic = DerOrderInfo.ContractInfo.IsSpreadContract
            HoldContractOrder()

            Dim isNegtive As Boolean = Not DerOrderInfo.ContractInfo Is Nothing AndAlso _
                Not DerOrderInfo.ContractInfo.NegativeFlag Is Nothing AndAlso _
                DerOrderInfo.ContractInfo.NegativeFlag = Constants.General.NEGATIVE_FLAG
            If isNegtive Then
                Negative_Price = True
            End If
            ' Both binds run only after intExchangeID, intMarketID and spreadIndic are set for
            ' this order.
            BindOrderTypeDerivatives()
            BindProClient()

            ' ZALVITRO derivative titles add Field3 after the name. The DirectCast needs a ZALVITROContract;
            ' any other type throws, and the form closes.
            If DerOrderInfo.Exchange = Constants.General.EX_ZALVITRO AndAlso DerOrderInfo.Market = Constants.General.MKT_DERIVATIVE Then
                Me.Text = DerOrderInfo.Exchange & HIPHON & DerOrderInfo.ContractInfo.InstrumentName & HIPHON & DerOrderInfo.ContractInfo.Name & SPACE & DirectCast(pobjDerOrderInfo.ContractInfo, Utilities.ZALVITROContract).Field3 & HIPHON & DerOrderInfo.ContractInfo.DisplayExpiryDate & HIPHON & IIf(DerOrderInfo.ContractInfo.StrikePrice > 0, DerOrderInfo.ContractInfo.StrikePrice, "") & _
                    IIf(Not (DerOrderInfo.ContractInfo.OptionType = NON_OPTION_TYPE) AndAlso Not String.IsNullOrEmpty(DerOrderInfo.ContractInfo.OptionType), DerOrderInfo.ContractInfo.OptionType, "")
            Else
                ' The title is Exchange-Instrument-Name-Expiry- followed by the strike and then
                ' the option type, with no separator between those two. The strike is shown when
                ' it is above zero. It is also shown for EX_MCX_VALUE instruments whose name
                ' contains "OPT" with NegativeFlag 2, so a zero or negative strike can appear. The
                ' option type is left out when it is NON_OPTION_TYPE or empty.
                Me.Text = DerOrderInfo.Exchange & HIPHON & DerOrderInfo.ContractInfo.InstrumentName & HIPHON & DerOrderInfo.ContractInfo.Name & HIPHON & DerOrderInfo.ContractInfo.DisplayExpiryDate & HIPHON & _
                          IIf((DerOrderInfo.ContractInfo.StrikePrice > 0 OrElse (DerOrderInfo.ContractInfo.ExchangeId = Constants.General.EX_MCX_VALUE AndAlso DerOrderInfo.ContractInfo.InstrumentName.Contains("OPT") AndAlso DerOrderInfo.ContractInfo.StrikePrice <= 0 AndAlso DerOrderInfo.ContractInfo.NegativeFlag = 2)), DerOrderInfo.ContractInfo.StrikePrice, "") & _
                          IIf(Not (DerOrderInfo.ContractInfo.OptionType = NON_OPTION_TYPE) AndAlso Not String.IsNullOrEmpty(DerOrderInfo.ContractInfo.OptionType), DerOrderInfo.ContractInfo.OptionType, "")

            End If


            If DerOrderInfo.BuySellIndicator = Constants.General.BUY Then
                Me.BackColor = ColorTranslator.FromHtml(strBuydColor)
            Else

                Me.BackColor = ColorTranslator.FromHtml(strSellColor)
            End If
            ' Entry 27 sets the default delivery box: only PRODUCT_TYPE_CNC checks it. Add mode
            ' overwrites this from fnGetDeliveryIndicator and Edit mode from
            ' DerOrderInfo.Delivery, so this value survives only in other modes.
            If arrOrderTypes(27) <> String.Empty Then
                If arrOrderTypes(27) = Constants.General.PRODUCT_TYPE_CNC Then
                    chkDelivery.Checked = True
                Else
                    chkDelivery.Checked = False
                End If
            Else
                chkDelivery.Checked = False
            End If
            btnBuySell.Text = DerOrderInfo.BuySellIndicator
            ' The old scalp UI starts with empty quantities. Otherwise the order's Volume is
            ' copied and may be replaced by the mode 1 rules below.
            If AppGlobal.EnableOldScalpUIvalue Then
                txtVolume.Text = String.Empty
                txtDisclosedQty.Text = String.Empty
            Else
                txtVolume.Text = DerOrderInfo.Volume
                ' In mode 1 the default quantity comes from entry 17. It is picked from the market
                ' watch (ask quantity for buy, bid quantity for sell, or 1 when that is zero),
                ' from the board lot, from entry 18, or for ZALVITRO and NSE commodities it is 1. If
                ' the hash quantity is not numeric, CDbl throws.
                If CInt(DerOrderInfo.Mode) = 1 Then
                    If Not DerOrderInfo.ContractInfo Is Nothing Then
                        If Not DerOrderInfo.ContractInfo.IsDefaultOrdSettings Then
                            If arrOrderTypes(17) = Constants.General.PickfromMktWatch Then
                                If DerOrderInfo.BuySellIndicator = Constants.General.BUY Then
                                    'Assigning the Ask QTY to the Order Window.
                                    If CDbl(AppGlobal.gFormOrderEntryWindowsManager.GetAskQtyFromHash(DerOrderInfo.Token, DerOrderInfo.ExchangeID, DerOrderInfo.MarketID)) > 0 Then
                                        txtVolume.Text = AppGlobal.gFormOrderEntryWindowsManager.GetAskQtyFromHash(DerOrderInfo.Token, DerOrderInfo.ExchangeID, DerOrderInfo.MarketID)
                                    Else
                                        txtVolume.Text = 1
                                    End If
                                Else
                                    'Assigning the Bid QTY to the Order Window.
                                    If CDbl(AppGlobal.gFormOrderEntryWindowsManager.GetBidQtyFromHash(DerOrderInfo.Token, DerOrderInfo.ExchangeID, DerOrderInfo.MarketID)) > 0 Then
                                        txtVolume.Text = AppGlobal.gFormOrderEntryWindowsManager.GetBidQtyFromHash(DerOrderInfo.Token, DerOrderInfo.ExchangeID, DerOrderInfo.MarketID)
                                    Else
                                        txtVolume.Text = 1
                                    End If

                                End If
                            ElseIf arrOrderTypes(17) = Constants.General.PickfromDervMktWatch Then
                                If Not DerOrderInfo.ContractInfo Is Nothing Then
                                    txtVolume.Text = DerOrderInfo.ContractInfo.BoardLotQuantity
                                End If
                            ElseIf arrOrderTypes(17) = Constants.General.PickfromDefSet Then
                                ' An empty entry 18 keeps the order's own Volume.
                                If arrOrderTypes(18) <> "" Then
                                    txtVolume.Text = arrOrderTypes(18)
                                End If
                            Else
                                ' For any other entry-17 value, only these two commodity cases
                                ' change the volume. Every other exchange keeps
                                ' DerOrderInfo.Volume.
                                If (DerOrderInfo.ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso DerOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE) OrElse _
                                (DerOrderInfo.ExchangeID = Constants.General.EX_NSE_VALUE AndAlso DerOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE) Then
                                    txtVolume.Text = 1
                                End If
                            End If
                        Else
                            ' With default order settings, the contract's defaultQTY is used only
                            ' when it is numeric. Otherwise the order's Volume stays.
                            If IsNumeric(DerOrderInfo.ContractInfo.defaultQTY) Then
                                txtVolume.Text = DerOrderInfo.ContractInfo.defaultQTY
                            End If
                        End If

                    End If

                End If
                txtDisclosedQty.Text = DerOrderInfo.DisclosedVolume
            End If


            SetValuesToControlContract()


            If Mode = BuySellCashControl.MODES.Add Then

                'Adding this so that the product property is not changed for every normal orders placed on a Don Day basis.
                'This should no be done for Modify and Cancel Orders.
                chkDelivery.Checked = fnGetDeliveryIndicator
                SetControlsEnabled(True)

                ' For ordinary users without sub-users and for employees, a False chkIndCW forces
                ' delivery on and locks the box. A True chkIndCW keeps fnGetDeliveryIndicator's
                ' value and leaves the box enabled. Administrators and users with sub-users always
                ' get an enabled box.
                If gUser.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso gUser.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso _
                    Not gUser.HasSubUsers Then
                    If Not chkIndCW Then
                        chkDelivery.Checked = True

                    End If
                    chkDelivery.Enabled = chkIndCW
                ElseIf (gUser.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE) Then
                    If Not chkIndCW Then
                        chkDelivery.Checked = True

                    End If
                    chkDelivery.Enabled = chkIndCW
                Else
                    chkDelivery.Enabled = True

                End If

                ' The first item is whatever BindOrderTypeDerivatives put first: LIMIT on most
                ' exchanges, RL on the rest.
                cmbOrderType.SelectedIndex = 0

            ElseIf Mode = BuySellCashControl.MODES.Edit Then
                ' In Edit mode, only SL and OCO orders reformat the price. Currency uses the
                ' currency format. ZALVITRO and NSE commodities use DecimalLocator 1 to 4, and any
                ' other locator leaves the price text unchanged.
                If DerOrderInfo.BookType = Constants.General.ORDER_TYPE_SL OrElse DerOrderInfo.BookType = Constants.General.ORDER_TYPE_OCO Then
                    Dim dblPrice As Double = DerOrderInfo.Price
                    If DerOrderInfo.MarketID = Constants.General.MKT_CURRENCY_VALUE Then
                        txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY, dblPrice)
                    ElseIf DerOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE AndAlso (DerOrderInfo.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse DerOrderInfo.ExchangeID = Constants.General.EX_NSE_VALUE) Then
                        If Not DerOrderInfo.ContractInfo Is Nothing Then
                            If DerOrderInfo.ContractInfo.DecimalLocator = 1 Then
                                txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY_4D, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 2 Then

                                txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 3 Then

                                txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT_ZERO, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 4 Then

                                txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY, dblPrice)

                            End If
                        Else
                            txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                        End If

                    Else
                        txtPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                    End If

                End If

                If DerOrderInfo.BookType = Constants.General.ORDER_TYPE_SL OrElse DerOrderInfo.BookType = Constants.General.ORDER_TYPE_OCO Then
                    ' The trigger price goes through the same format choice as the price above, so
                    ' a change to one block needs the same change in the other.
                    Dim dblPrice As Double = DerOrderInfo.TriggerPrice
                    If DerOrderInfo.MarketID = Constants.General.MKT_CURRENCY_VALUE Then
                        txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY, dblPrice)
                    ElseIf DerOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE AndAlso (DerOrderInfo.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse DerOrderInfo.ExchangeID = Constants.General.EX_NSE_VALUE) Then
                        If Not DerOrderInfo.ContractInfo Is Nothing Then
                            If DerOrderInfo.ContractInfo.DecimalLocator = 1 Then
                                txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY_4D, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 2 Then

                                txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 3 Then

                                txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT_ZERO, dblPrice)
                            ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 4 Then

                                txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_CURRENCY, dblPrice)
                            End If
                        Else
                            txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                        End If

                    Else
                        txtCOPrice.Text = String.Format(Constants.Formatting.DECIMAL_FORMAT_REPORT, dblPrice)
                    End If

                End If
                ' Edit values are filled before the controls are disabled.
                SetControlsEnabled(False)
            End If
            ' Without the pro-client flag, the confirm button is disabled in every mode.
            If PRO_CLIENT_INDICATOR = False Then
                btnOrderConfirm.Enabled = False
            End If

            If Mode = BuySellCashControl.MODES.Edit Then
                ' Edit restores the order's own delivery flag over the entry-27 default.
                chkDelivery.Checked = DerOrderInfo.Delivery
            End If
            ' A ZALVITRO commodity price with no dot after its first character gets a decimal suffix
            ' based on DecimalLocator. This applies in every mode.
            If DerOrderInfo.ExchangeID = Constants.General.EX_ZALVITRO_VALUE AndAlso DerOrderInfo.MarketID = Constants.General.MKT_COMMODITIES_VALUE Then
                ' IndexOf below 1 covers both no dot and a dot at index 0. For example, "1250"
                ' gets the suffix, "1250.5" does not, and ".5" does. DecimalLocator is read
                ' without a Nothing check.
                If txtPrice.Text.IndexOf(PERIOD_DOT) < 1 Then
                    If DerOrderInfo.ContractInfo.DecimalLocator = 1 Then
                        txtPrice.Text = txtPrice.Text & DECIMAL_MEDIUM
                    ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 2 Then
                        txtPrice.Text = txtPrice.Text & [DECIMAL]
                    ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 3 Then
                        txtPrice.Text = txtPrice.Text & DECIMAL_ZERO
                    ElseIf DerOrderInfo.ContractInfo.DecimalLocator = 4 Then
                        txtPrice.Text = txtPrice.Text & DECIMAL_FOUR
                    End If
                End If
            End If
            setFocusOnControl()
            ' The handler is called directly with Nothing arguments, so it must not rely on sender
            ' or e.
            ScalpVisibility(Nothing, Nothing)
        Catch ex As Exception
            ' Only the message is logged, with the method name as a prefix, before the panel
            ' closes.
            Infrastructure.Logger.WriteLog("PlaceOrder : " & ex.Message)
            Me.Close()
        End Try
    End Sub

#Region "Key Settings"

    ''' <summary>
    ''' This walks the control tree recursively. Removing before adding keeps SetKeys attached once
    ''' even if the walk is repeated. Controls added after the walk get no handler.
    ''' </summary>
    Private Sub SetKeyDownOnEachControl(ByRef ControlCollection As Control.ControlCollection)
        For Each ctrl As Control In ControlCollection
            RemoveHandler ctrl.KeyDown, AddressOf SetKeys
            AddHandler ctrl.KeyDown, AddressOf SetKeys

            If ctrl.Controls.Count > 0 Then
                SetKeyDownOnEachControl(ctrl.Controls)
            End If
        Next
    End Sub

    Private Sub SetKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' A key already handled by another handler is ignored.
        If Not e.Handled Then
            If e.KeyCode = Keys.Enter Then
                ' The log records the local time and its milliseconds when Enter is pressed.
                Infrastructure.Logger.WriteLog(g_ResourceManager.GetString("Enter_KeyPressed") & Now.ToString() & g_ResourceManager.GetString("Milliseconds") & Now.Millisecond.ToString)
                ' A valid form is confirmed; an invalid one is reset by InitControl. Either way
                ' Enter is marked handled.
                If ValidFormData() Then
                    OrderConfirm()
                Else
                    InitControl()
                End If

                e.Handled = True
            ElseIf e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                If e.KeyCode = Keys.Escape Then
                    Me.Close()
                End If
                e.Handled = True
            ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
                AppGlobal.gFormOrderEntryWindowsManager.setFocusToOrdFormParent()

            Else
                ' Every other key is forwarded to the MDI key handler with the original sender.
                AppGlobal.gFormOrderEntryWindowsManager.frmMDI_KeyDown(sender, e)
            End If

        End If
    End Sub

#End Region

#Region "Bind ComboBox"

    ''' <summary>
    ''' This offers LIMIT, SL and PF_KILL, plus OCO for EX_ZALVITRO_VALUE, and selects LIMIT itself.
    ''' </summary>
    Private Sub BindOrderTypesCash()
        cmbOrderType.Items.Clear()
        cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
        cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_SL)
        cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_PF_KILL)
        ' OCO is offered only on ZALVITRO.
        If intExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_OCO)

        End If
        cmbOrderType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The list is rebuilt each call. For EX_ZALVITRO_VALUE non-spread it is LIMIT, PF_KILL,
    ''' PF_CONV, SL, OCO, and for spread it is LIMIT, PF_KILL. For EX_NMCE_VALUE and EX_USE_VALUE it
    ''' is LIMIT, PF_KILL, PF_CONV, STOPLOSS_NONCONV, and for EX_DGCX_VALUE it is LIMIT, SL,
    ''' PF_CONV. Every other exchange gets RL, SL. No item is selected here; PlaceOrder selects
    ''' index 0 in Add mode.
    ''' </summary>
    Private Sub BindOrderTypeDerivatives()
        cmbOrderType.Items.Clear()
        ' True only for NMCE, ZALVITRO and USE.
        If Not (intExchangeID <> Constants.General.EX_NMCE_VALUE AndAlso intExchangeID <> Constants.General.EX_ZALVITRO_VALUE) OrElse intExchangeID = Constants.General.EX_USE_VALUE Then

            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_PF_KILL)
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_PF_CONV)
            If intExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                ' A missing contract is treated as non-spread. Spread contracts on ZALVITRO get neither
                ' SL nor OCO and lose PF_CONV.
                If DerOrderInfo.ContractInfo Is Nothing OrElse Not DerOrderInfo.ContractInfo.IsSpreadContract Then
                    cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_SL)
                    cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_OCO)

                Else
                    ' PF_CONV was added just above, so spread contracts end with only LIMIT and
                    ' PF_KILL.
                    cmbOrderType.Items.Remove(Constants.General.ORDER_TYPE_PF_CONV)

                End If
            Else
                'Added the new order type for FUSE
                cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_STOPLOSS_NONCONV)
            End If
        ElseIf intExchangeID = Constants.General.EX_DGCX_VALUE Then
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_SL)
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_PF_CONV)
        Else
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_RL)
            cmbOrderType.Items.Add(Constants.General.ORDER_TYPE_SL)
        End If
    End Sub


    ''' <summary>
    ''' Every branch offers CLIENT, and most of them add a localized Select entry first. With
    ''' options and the pro-client flag set, only non-ZALVITRO exchanges get Select and no text is
    ''' preset.
    ''' </summary>
    Private Sub BindProClient()

        ' Each branch clears the list first, so repeated calls do not duplicate entries.
        If PRO_CLIENT_INDICATOR AndAlso isOptionsIndic Then
            cmbProClient.Items.Clear()
            If Not intExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                cmbProClient.Items.Add(g_ResourceManager.GetString("Generic_Select"))
            End If
            cmbProClient.Items.Add(Constants.General.CLIENT)
        ElseIf PRO_CLIENT_INDICATOR AndAlso Not isOptionsIndic Then
            ' The remaining three branches build the same list: Select unless the order is
            ' EX_ZALVITRO_VALUE equity, then CLIENT, with CLIENT preset.
            cmbProClient.Items.Clear()
            ' Select is left out only for ZALVITRO equity.
            If intExchangeID <> Constants.General.EX_ZALVITRO_VALUE OrElse Not intMarketID = Constants.General.MKT_EQUITY_VALUE Then
                cmbProClient.Items.Add(g_ResourceManager.GetString("Generic_Select"))
            End If
            cmbProClient.Items.Add(Constants.General.CLIENT)
            cmbProClient.Text = Constants.General.CLIENT

        ElseIf Not PRO_CLIENT_INDICATOR AndAlso isOptionsIndic Then
            cmbProClient.Items.Clear()
            If intExchangeID <> Constants.General.EX_ZALVITRO_VALUE OrElse Not intMarketID = Constants.General.MKT_EQUITY_VALUE Then
                cmbProClient.Items.Add(g_ResourceManager.GetString("Generic_Select"))
            End If
            cmbProClient.Items.Add(Constants.General.CLIENT)
            cmbProClient.Text = Constants.General.CLIENT
        ElseIf Not PRO_CLIENT_INDICATOR AndAlso Not isOptionsIndic Then
            cmbProClient.Items.Clear()
            If intExchangeID <> Constants.General.EX_ZALVITRO_VALUE OrElse Not intMarketID = Constants.General.MKT_EQUITY_VALUE Then
                cmbProClient.Items.Add(g_ResourceManager.GetString("Generic_Select"))
            End If
            cmbProClient.Items.Add(Constants.General.CLIENT)
            cmbProClient.Text = Constants.General.CLIENT
        End If
        ' The first branch presets no text, so when nothing is selected this step gives it CLIENT.
        If cmbProClient.SelectedIndex = -1 AndAlso cmbProClient.Items.Count > 0 Then
            cmbProClient.Text = Constants.General.CLIENT

        End If

    End Sub

#End Region
End Class
