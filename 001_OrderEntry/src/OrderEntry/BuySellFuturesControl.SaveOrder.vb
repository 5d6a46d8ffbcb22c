' Saves a futures or options order from this entry control and then rebuilds the control's combo
' lists. SaveOrder asks about contracts in a banned period, passes the row's order object
' (m_objOrderEntry, reached through objOrderEntryObj) to its own SaveOrder, and then acts on the
' failure code, message and entry state that come back. Depending on those values it shows
' dialogs, may resubmit after a price confirmation, syncs the stored preference slots, adjusts the
' form and moves focus to another window. The blnIsSaveSuccess field is shared between calls:
' while it is True, SaveOrder does nothing and returns False. The AssignComboValues region fills
' the price-type, product-type and trading-mode lists from the exchange, the order's mode and
' type, and the login details.
#Region "Imports"
Imports Constants
Imports UserConfiguration
Imports Utilities
Imports System.Runtime.InteropServices
#End Region

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase

#Region "Declaration"


    Private blnIsSaveSuccess As Boolean
    ''' <summary>
    ''' Taken from the global business-logic object when the control is created.
    ''' AssignProductTypeItems reads the login details through it.
    ''' </summary>
    Private objBusinessLogic As Utilities.BusinessLogic = gobjBusinessLogic
    ''' <summary>The order of the row, which its other parts keep as m_objOrderEntry.</summary>
    Private Property objOrderEntryObj As DerivativesOrderEntry
        Get
            Return m_objOrderEntry
        End Get
        Set(ByVal value As DerivativesOrderEntry)
            m_objOrderEntry = value
        End Set
    End Property
    ''' <summary>
    ''' Indexed by failure code. After a failed save, the element at index iFailureCode, if present,
    ''' is cast to Control and given focus.
    ''' </summary>
    Private arrCASHFuturesOptionControls() As Object
    ''' <summary>
    ''' Closed after a state-3 save when IS_MODI_ENABLED holds. It is checked for Nothing before the
    ''' close.
    ''' </summary>
    Private objOrderEntryView As frmOrderDetails

#End Region

#Region "Save"

    Public Function SaveOrder() As Boolean
        Dim strMessage As String = String.Empty
        Dim iFailureCode As Integer = 0
        Dim blnOrderPlaced As Boolean = False
        Dim blnPriceConfirmed As Boolean = False
        Dim blnOrderValidationResult As Boolean = False

        If blnIsSaveSuccess = False Then
            Dim strKey As String = CurrentKey
            ValidateFuturesOptionsOrder()
            ' The ban-period question is asked only for ZALVITRO or NSE derivative orders, and not in
            ' entry state 2. A No aborts the save before anything is submitted.
            If (objOrderEntryObj.ExchangeID = Constants.General.EX_ZALVITRO_VALUE OrElse objOrderEntryObj.ExchangeID = Constants.General.EX_NSE_VALUE) AndAlso objOrderEntryObj.MarketID = Constants.General.MKT_DERIVATIVE_VALUE Then
                If objOrderEntryObj.OrderEntryState <> 2 Then
                    If objOrderEntryObj.ExchangeID = Constants.General.EX_ZALVITRO_VALUE Then
                        If objOrderEntryObj.ContractInfo IsNot Nothing Then
                            ' DirectCast requires the contract object to be a ZALVITROContract here, or
                            ' an NSEContract in the NSE branch. Any other type throws
                            ' InvalidCastException.
                            If DirectCast(objOrderEntryObj.ContractInfo, ZALVITROContract).IsInBannedPeroid = True Then
                                If CommonDialog.MyMessage.Show(VALIDATION_BANNED_QUERY_MSG, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogButtons.Yes_No, CommonDialog.CustomDialogIcons.Question_Icon) = CommonDialog.CustomDialogResults.No Then
                                    Return False
                                End If
                            End If
                        End If
                    ElseIf objOrderEntryObj.ExchangeID = Constants.General.EX_NSE_VALUE Then
                        If objOrderEntryObj.ContractInfo IsNot Nothing Then
                            If DirectCast(objOrderEntryObj.ContractInfo, NSEContract).IsInBannedPeroid = True Then
                                If CommonDialog.MyMessage.Show(VALIDATION_BANNED_QUERY_MSG, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogButtons.Yes_No, CommonDialog.CustomDialogIcons.Question_Icon) = CommonDialog.CustomDialogResults.No Then
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Loads the script details into the order object before the first submission, so that
            ' submission sees them.
            objOrderEntryObj.SetScriptInfoDetails()
            ' First submission, with flags False, False, True, False. strMessage and iFailureCode
            ' are read after this call, and every branch below depends on them and on the entry
            ' state.
            blnOrderPlaced = objOrderEntryObj.SaveOrder(Me.ParentForm, strMessage, iFailureCode, False, False, True, False)

            ' Setting the guard here means a second SaveOrder call does nothing until the state-3
            ' handling below resets it.
            If objOrderEntryObj.OrderEntryState = 3 Then
                blnIsSaveSuccess = True
            End If

            If iFailureCode = 9 Then
                If tbTriggerPrice.Text.Length > 0 Then
                    If (strMessage IsNot Nothing AndAlso strMessage.Length > 0 AndAlso (UCase(strMessage).IndexOf(INVALID_STOPLOSS_MSG) >= 0) OrElse UCase(strMessage).IndexOf(BFO_STOPLOSS_MSG) >= 0) Then
                        If CommonDialog.MyMessage.Show(strMessage, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogIcons.Information_Icon) <> CommonDialog.CustomDialogResults.OK Then
                            blnOrderValidationResult = True
                        End If
                    End If
                End If
            End If
            ' For failure code 10 with a price typed and a price-modification message, the user is
            ' asked whether to place the order anyway. Yes resubmits with flags True, True, False,
            ' False, which overwrites blnOrderPlaced, strMessage and iFailureCode. Both answers
            ' set blnPriceConfirmed, so the message is not shown a second time.
            If iFailureCode = 10 Then
                If tbPrice.Text.Length > 0 Then
                    If strMessage IsNot Nothing AndAlso strMessage.Length > 0 AndAlso UCase(strMessage).IndexOf(INVALID_PRICE_MODIFICATION_MSG) >= 0 Then
                        If CommonDialog.MyMessage.Show(strMessage & QUEST_PLACE_ORDER, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogButtons.Yes_No, CommonDialog.CustomDialogIcons.Question_Icon) = CommonDialog.CustomDialogResults.Yes Then
                            blnOrderPlaced = objOrderEntryObj.SaveOrder(Me.ParentForm, strMessage, iFailureCode, True, True, False, False)
                            blnPriceConfirmed = True
                        Else
                            blnPriceConfirmed = True
                        End If
                    End If
                End If
            End If

            If iFailureCode = 90 Then
                If tbTriggerPrice.Text.Length > 0 AndAlso tbPrice.Text.Trim().Length > 0 Then
                    If (strMessage IsNot Nothing AndAlso strMessage.Length > 0 AndAlso (UCase(strMessage).IndexOf(INVALID_STOPLOSS_MSG) >= 0) OrElse UCase(strMessage).IndexOf(BFO_STOPLOSS_MSG) >= 0) Then
                        If CommonDialog.MyMessage.Show(strMessage, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogIcons.Information_Icon) <> CommonDialog.CustomDialogResults.OK Then
                            blnOrderValidationResult = True
                        End If
                    End If
                End If
            End If

            ' After placement, preference slot 23 (save flag) decides what happens to slot 24
            ' (login id). Example: slot 23 is "True" and the mode is 1 or 3, so slot 24 receives
            ' the current sub-user detail. If the HashMap array has more than one element, its
            ' index 24 is set too, and ApplyvalueToAll spreads the value. If slot 23 is not True
            ' and the product is not PRO, slot 24 is cleared in both places.
            If blnOrderPlaced = True Then
                Dim OrderSaveUserSettings As Boolean = False
                Dim strExistingOrderLoginID As String = String.Empty
                Dim strLastOrderLoginID As String = String.Empty
                ' Looks up the HashMap entry keyed by preference slot 1. The result can be
                ' Nothing, and it is checked for that before any write.
                Dim PlaceOrderWindowofExistingLoginID As String() = CType(HashMap.Item(objOrderEntryObj.OrderPrefSettings(1)), String())
                Dim strLastLoginId As String = String.Empty

                If Not String.IsNullOrEmpty(objOrderEntryObj.OrderPrefSettings(23).Trim()) Then
                    ' VB converts "True" and "False" (in any case) and numeric strings to Boolean.
                    ' Any other text in slot 23 throws InvalidCastException.
                    OrderSaveUserSettings = CType(objOrderEntryObj.OrderPrefSettings(23).Trim(), Boolean)
                End If

                strExistingOrderLoginID = objOrderEntryObj.OrderPrefSettings(24).Trim()

                If OrderSaveUserSettings = True Then
                    If objOrderEntryObj.Mode = 1 OrElse objOrderEntryObj.Mode = 3 Then
                        If strExistingOrderLoginID = String.Empty OrElse strExistingOrderLoginID <> GetUserLoginDetailProvider().SubUserDetail OrElse strExistingOrderLoginID <> MODIFIED_ORDER_TAB Then
                            objOrderEntryObj.OrderPrefSettings(24) = GetUserLoginDetailProvider().SubUserDetail
                            If PlaceOrderWindowofExistingLoginID IsNot Nothing AndAlso PlaceOrderWindowofExistingLoginID.Length > 1 AndAlso GetUserLoginDetailProvider().SubUserDetail <> MODIFIED_ORDER_TAB Then
                                PlaceOrderWindowofExistingLoginID(24) = GetUserLoginDetailProvider().SubUserDetail
                                UserSettings.ApplyvalueToAll(CStr(23), USER_SUB_ID, CStr(24), GetUserLoginDetailProvider().SubUserDetail)
                            End If
                        End If
                    End If
                Else
                    If cmbProductType.Text <> Constants.General.PRO Then
                        objOrderEntryObj.OrderPrefSettings(24) = String.Empty
                        If PlaceOrderWindowofExistingLoginID IsNot Nothing Then
                            If PlaceOrderWindowofExistingLoginID.Length > 1 Then
                                PlaceOrderWindowofExistingLoginID(24) = String.Empty
                            End If
                        End If
                    End If
                End If
            End If

            ' Placed, state 2 and not bulk. Both modes reload the derivative info with False; only
            ' modes other than 2 also call AssignValue(False). The option chain is refreshed when
            ' IS_MODI_ENABLED holds.
            If (blnOrderPlaced AndAlso objOrderEntryObj.OrderEntryState = 2 AndAlso Not objOrderEntryObj.UsedForBulkOrders) Then
                If (objOrderEntryObj.Mode = 2) Then
                    GetFUTOPTInfoForOpt(False)
                Else
                    GetFUTOPTInfoForOpt(False)
                    Me.AssignValue(False)
                End If
                If IS_MODI_ENABLED Then
                    Me.HandleDerivativesOptionChain(objOrderEntryObj.Mode)
                End If
                Dim strProductType As String = String.Empty
                If Not String.IsNullOrEmpty(objOrderEntryObj.OrderPrefSettings(12).Trim()) Then
                    strProductType = objOrderEntryObj.OrderPrefSettings(12).Trim()
                End If
                Dim blnRememberProductType As Boolean = False
                If Not String.IsNullOrEmpty(objOrderEntryObj.OrderPrefSettings(10).Trim()) Then
                    blnRememberProductType = CType(objOrderEntryObj.OrderPrefSettings(10).Trim(), Boolean)
                End If
                ' Example: slot 10 holds "True" and slot 12 holds "X". The grandparent's title
                ' becomes its old text followed by EMPTY_SPACE, "X" and ROLLOVER_SUFFIX. Otherwise
                ' REMEMBER_LAST_ORDERTYPE_TEXT is appended when that setting is on.
                If blnRememberProductType AndAlso strProductType <> String.Empty Then
                    Me.Parent.Parent.Text = Me.Parent.Parent.Text & Constants.General.EMPTY_SPACE & strProductType & ROLLOVER_SUFFIX
                Else
                    If REMEMBER_LAST_ORDERTYPE Then
                        Me.Parent.Parent.Text = Me.Parent.Parent.Text & REMEMBER_LAST_ORDERTYPE_TEXT
                    End If
                End If
            Else
                ' Not placed, state 1. Mode 2 reloads the info with True. Other modes disable the
                ' trigger panel again for LIMIT orders and the price box for SLM orders, and do
                ' nothing if no price type is selected.
                If (blnOrderPlaced = False AndAlso objOrderEntryObj.OrderEntryState = 1) Then
                    If (objOrderEntryObj.Mode = 2) Then
                        GetFUTOPTInfoForOpt(True)
                    Else
                        If Not IsNothing(cmbPriceType.SelectedItem) Then
                            If cmbPriceType.SelectedItem.ToString = Constants.General.ORDER_TYPE_LIMIT Then
                                pnlTriggerPrice.Enabled = False
                            End If
                            If cmbPriceType.SelectedItem.ToString = Constants.General.ORDER_TYPE_SLM Then
                                tbPrice.Enabled = False
                            End If
                        End If
                    End If
                End If
            End If

            ' The generic message appears only if no confirmation or stop-loss dialog already
            ' dealt with the result. Code 0 uses the warning icon and any other code uses the
            ' information icon.
            If blnPriceConfirmed = False AndAlso blnOrderValidationResult = False Then
                If Not String.IsNullOrEmpty(strMessage) Then
                    If iFailureCode = 0 Then
                        CommonDialog.MyMessage.Show(strMessage, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogIcons.Warning_Icon)
                    Else
                        CommonDialog.MyMessage.Show(strMessage, GUI_FRM_COL_SETTING_RESET, GUI_FRM_COL_SETTING_RESET, CommonDialog.CustomDialogIcons.Information_Icon)
                    End If
                End If
            End If

            ' Moves focus to the control for the failing field, using the failure code as the
            ' array index. Code 90 is skipped.
            If iFailureCode > 0 Then
                If arrCASHFuturesOptionControls IsNot Nothing AndAlso arrCASHFuturesOptionControls.Length > 0 Then
                    If iFailureCode <> 90 Then
                        If arrCASHFuturesOptionControls(iFailureCode) IsNot Nothing Then
                            DirectCast(arrCASHFuturesOptionControls(iFailureCode), Control).Focus()
                        End If
                    End If
                End If
            End If

            ' Bulk orders in any state other than 1 hand their values back through
            ' ReturnOrderValues, hide the control and return False. The state-3 handling below is
            ' then not reached.
            If objOrderEntryObj.UsedForBulkOrders AndAlso objOrderEntryObj.OrderEntryState <> 1 Then
                RaiseEvent ReturnOrderValues(objOrderEntryObj.GetValues())
                If Not MY_ORDERBOOK Then
                    RadiobuttonCheckedChanged(False)
                End If
                Me.Hide()
                Return False
            End If

            ' State 3 takes one of two paths. With LIMIT_ORDER_CONFIRMATION off, the control is
            ' reset and cleared for a new order. With it on, the control is reloaded, hidden, and
            ' focus is routed elsewhere.
            If objOrderEntryObj.OrderEntryState = 3 Then
                If Not LIMIT_ORDER_CONFIRMATION Then
                    ' Clearing the guard and setting the state back to 1 lets the next SaveOrder
                    ' call run in full.
                    blnIsSaveSuccess = False
                    objOrderEntryObj.OrderEntryState = 1
                    If Not MY_ORDERBOOK Then
                        RadiobuttonCheckedChanged(False)
                    End If
                    CancelOrder()
                    EmptyPriceQtyField()
                    setFocusOnControl()
                    Return False
                End If
                ' Reloads the derivative info and values with True before the control and its
                ' parent are hidden.
                Call GetFUTOPTInfoForOpt(True)
                Call AssignValue(True)
                If Not IsNothing(cmbPriceType.SelectedItem) Then
                    If cmbPriceType.SelectedItem.ToString = Constants.General.ORDER_TYPE_LIMIT Then
                        pnlTriggerPrice.Enabled = False
                    End If
                End If
                If Not MY_ORDERBOOK Then
                    RadiobuttonCheckedChanged(False)
                End If
                Me.Hide()
                If IS_MODI_ENABLED Then
                    If Not objOrderEntryView Is Nothing Then
                        objOrderEntryView.Close()
                    End If
                End If
                If Me.Parent IsNot Nothing Then
                    Me.Parent.Visible = False
                End If
                ' Focus routing. Mode 2 raises SetFocusToOrderBook. Outside multi-leg, the KEY_MTW
                ' and KEY_QUICKORDER keys focus their windows and return False, and any other key
                ' calls LaunchonKeyStroke(True).
                If objOrderEntryObj.Mode <> 2 Then
                    If Not MultiLeg Then
                        If strCurrentKey = KEY_MTW Then
                            GUIMain.OptionChainWindowObj.Focus()
                            Return False
                        End If
                        If strCurrentKey = KEY_QUICKORDER Then
                            objQuickPlaceOrderWindow.Focus()
                            Return False
                        End If
                        LaunchonKeyStroke(True)
                    Else
                        ' For the option-chain or quote-control keys, the stored form is focused
                        ' only if it is visible and has a non-zero handle. Otherwise the active
                        ' MDI child is focused, and failing that the main window.
                        If strCurrentKey = KEY_OPTIONCHAIN OrElse strCurrentKey = KEY_QUOTE_CONTROL Then
                            If objNameToForm IsNot Nothing Then
                                Dim f1 As System.Windows.Forms.Form = CType(objNameToForm(strCurrentKey), GUI.cmpForm)
                                If f1 IsNot Nothing AndAlso f1.Visible = True AndAlso f1.Handle <> IntPtr.Zero Then
                                    ' SetFocus receives the window handle widened to Int64.
                                    SetFocus(f1.Handle.ToInt64)
                                Else
                                    If GUIMain.ActiveMdiChild IsNot Nothing AndAlso GUIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                        SetFocus(GUIMain.ActiveMdiChild.Handle.ToInt64)
                                    Else
                                        SetFocus(GUIMain.Handle.ToInt64)
                                    End If
                                End If
                            End If
                        Else
                            ' For other keys the current key is cleared. When the active child is
                            ' the multi-leg market watch, its data grid is focused as well.
                            strCurrentKey = String.Empty
                            If GUIMain.ActiveMdiChild IsNot Nothing AndAlso GUIMain.ActiveMdiChild.Handle <> IntPtr.Zero Then
                                SetFocus(GUIMain.ActiveMdiChild.Handle.ToInt64)
                                If GUIMain.ActiveMdiChild.Name = GetType(frmMultiLegMW).Name Then
                                    CType(GUIMain.ActiveMdiChild, frmMultiLegMW).mainWindow.objMKtWatchVM.dataGrid.Focus()
                                End If
                            Else
                                SetFocus(GUIMain.Handle.ToInt64)
                            End If
                        End If
                    End If
                Else
                    RaiseEvent SetFocusToOrderBook()
                End If
            End If
        End If

        Return blnOrderPlaced
    End Function
    ''' <summary>
    ''' Validation is skipped in entry state 2, which returns True. Every other state returns the
    ''' result of ValidateOrder.
    ''' </summary>
    Public Function ValidateArbitrageOrder() As Boolean
        If (objOrderEntryObj.OrderEntryState = 2) Then
            Return True
        Else
            Return ValidateOrder()
        End If
    End Function
#End Region

#Region "AssignComboValues"

    ''' <summary>
    ''' The list is rebuilt on every call. In Mode 2 the types offered depend on the order's current
    ''' type, and ZALVITRO is never offered SLM in the branches that check for it.
    ''' </summary>
    Private Sub AssignPriceTypeItems(ByVal strCurrentExchange As String, Optional ByVal derivativeType As String = "")

        ' Clearing the list drops the current selection. After each rebuild, callers must select
        ' an item again.
        cmbPriceType.Items.Clear()

        ' Maps the exchange name to its id. The price-type choice below depends only on this id,
        ' the order's mode and type, the contract and the market.
        Dim exchange As String = objUserBusinessLogicInterface.GetExchangeId(strCurrentExchange)
        If exchange = Constants.General.EX_NMCE_VALUE OrElse exchange = Constants.General.EX_ZALVITRO_VALUE OrElse exchange = Constants.General.EX_MCX_VALUE Then
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
            If exchange = Constants.General.EX_ZALVITRO_VALUE OrElse exchange = Constants.General.EX_MCX_VALUE Then
                If objOrderEntryObj IsNot Nothing AndAlso objOrderEntryObj.Mode = 2 Then
                    ' Spread contracts in mode 2 skip this block and keep only LIMIT. Example:
                    ' ZALVITRO in mode 2 with an SL order gives LIMIT, MKT, SL, while MCX gives
                    ' LIMIT, MKT, SL, SLM.
                    If (objOrderEntryObj.ContractInfo Is Nothing OrElse objOrderEntryObj.ContractInfo.IsSpreadContract = False) Then
                        If objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_LIMIT Then
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                        ElseIf objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_MKT_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_MKT Then
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                        ElseIf objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_SL_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_SL Then
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
                            If exchange <> Constants.General.EX_ZALVITRO_VALUE Then
                                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)
                            End If
                        Else
                            If (exchange = Constants.General.EX_ZALVITRO_VALUE AndAlso (objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_OCO_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_OCO)) Then
                                ' A ZALVITRO OCO order drops the LIMIT entry added above. It keeps only
                                ' OCO, or ends up with an empty list in the SLB market.
                                cmbPriceType.Items.Clear()
                                If objUserBusinessLogicInterface.GetMarketId(objOrderEntryObj.Market) <> Constants.General.MKT_SLB_VALUE Then
                                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_OCO)
                                End If
                            End If
                        End If
                        If objOrderEntryObj.InstrumentName = Constants.General.INSTRUMENT_TYPE_SLB_FUTURE Then
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_RollOver)
                        End If
                    End If
                Else
                    ' Outside mode 2, this block runs for non-spread contracts or spreads from
                    ' another market. It adds MKT and SLM except in the SLB market, always adds
                    ' SL, and adds OCO for ZALVITRO outside SLB. Example: a ZALVITRO order in the
                    ' SLB market gets LIMIT and SL.
                    If (objOrderEntryObj Is Nothing OrElse objOrderEntryObj.ContractInfo Is Nothing OrElse objOrderEntryObj.ContractInfo.IsSpreadContract = False OrElse objOrderEntryObj.ContractInfo.MarketId <> objOrderEntryObj.MarketID) Then
                        If objOrderEntryObj Is Nothing OrElse objUserBusinessLogicInterface.GetMarketId(objOrderEntryObj.Market) <> Constants.General.MKT_SLB_VALUE Then
                            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                        End If
                        cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
                        If objOrderEntryObj Is Nothing OrElse objUserBusinessLogicInterface.GetMarketId(objOrderEntryObj.Market) <> Constants.General.MKT_SLB_VALUE Then
                            If exchange <> Constants.General.EX_ZALVITRO_VALUE Then
                                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)
                            End If
                        End If
                        If exchange = Constants.General.EX_ZALVITRO_VALUE Then
                            If objOrderEntryObj Is Nothing OrElse objUserBusinessLogicInterface.GetMarketId(objOrderEntryObj.Market) <> Constants.General.MKT_SLB_VALUE Then
                                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_OCO)
                            End If
                        End If
                    End If
                End If
            Else
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
            End If
        ElseIf exchange = Constants.General.EX_NCDEX_VALUE Then
            ' For NCDEX in mode 2, an order type other than LIMIT, MKT or SL (such as OCO) leaves
            ' the list empty. New orders get all four types.
            If objOrderEntryObj IsNot Nothing AndAlso objOrderEntryObj.Mode = 2 Then
                If objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_LIMIT_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_LIMIT Then
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)

                ElseIf objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_MKT_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_MKT Then
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                ElseIf objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_SL_VALUE OrElse objOrderEntryObj.OrderType = Constants.General.ORDER_TYPE_SL Then
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
                    cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)
                End If
            Else
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)
            End If
        ElseIf exchange = Constants.General.EX_DGCX_VALUE Then
            ' DGCX always gets LIMIT, MKT and SL, regardless of mode or order type.
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
        Else
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_LIMIT)
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_MKT)
            cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SL)
            If exchange <> Constants.General.EX_ZALVITRO_VALUE Then
                cmbPriceType.Items.Add(Constants.General.ORDER_TYPE_SLM)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills cmbExpiryType only when it is empty, so later calls only reset the selection. Admins
    ''' and users with sub-users always get intraday. Employees and other users get it only when
    ''' ENABLE_INTRADAY is on. CNC is always added last.
    ''' </summary>
    Private Sub AssignProductTypeItems()
        If (cmbExpiryType.Items.Count = 0) Then
            cmbExpiryType.Items.Clear()
            If objBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso objBusinessLogic.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not objBusinessLogic.LoginDetails.HasSubUsers Then
                If ENABLE_INTRADAY Then
                    cmbExpiryType.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
                End If
            Else
                If objBusinessLogic.LoginDetails.UserType = Constants.UserBean.USER_TYPE_EMPLOYEE Then
                    If ENABLE_INTRADAY Then
                        cmbExpiryType.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
                    End If
                Else
                    cmbExpiryType.Items.Add(Constants.General.PRODUCT_TYPE_INTRADAY)
                End If
            End If
            cmbExpiryType.Items.Add(Constants.General.PRODUCT_TYPE_CNC)
        End If

        ' Index 0 selects intraday when it is listed and CNC otherwise. An empty list cannot
        ' occur, because CNC is always present.
        cmbExpiryType.SelectedIndex = 0

    End Sub

    Private Sub AssignTradingModeItems()
        If (cmbProductType.Items.Count = 0) Then
            cmbProductType.Items.Clear()
            If USE_IN_PRO_MODE Then
                cmbProductType.Items.Add(Constants.General.PRO)
            End If
            cmbProductType.Items.Add(Constants.General.CLIENT)
        End If
        cmbProductType.SelectedIndex = 0
    End Sub

#End Region


End Class
End Namespace
