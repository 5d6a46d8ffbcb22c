' Fills the cash buy/sell order-entry form from OrderInfo in a single pass. In modify mode it
' mostly copies the existing order's values. For new, reverse and DP orders it falls back through
' market-depth prices and quantities, per-security defaults and the OrderPrefSettings array. The
' blocks must stay in this order. The protection, trigger, quantity-default and back-office blocks
' read cmbOrdType, txtPrice and cmbProClient as set by earlier blocks, and the user-type block
' deliberately overrides the product chosen before it.
Imports System.Math
Imports ODHLOB

Imports System.Drawing.Drawing2D
Imports System.Timers
Imports BOFifoTradeBook
Imports Utilities.GenericSecurityWrapper
Imports Utilities.ContractBase
Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
#Region "Methods"

    ''' <summary>
    ''' When e is False in modify mode, price and order type are copied from the existing order.
    ''' When e is True, or in any other mode, both are derived as for a new order; quantity and the
    ''' other modify-mode fields still follow Mode alone.
    ''' </summary>
    Private Sub GetData(ByVal e As Boolean)

        If (Not e AndAlso OrderInfo.Mode = Constants.General.MODIFY_ORDER) Then
            txtPrice.Text = OrderInfo.Price
        Else
            ' This reads cmbOrdType as it stands before this call, because the order-type block
            ' further down has not yet run. A market order gets a.fn.SELL_PRICE_RANGE in the else
            ' branch.
            If cmbOrdType.Text.Trim.ToUpper <> Constants.General.ORDER_TYPE_MKT.ToUpper OrElse cmbOrdType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SLM.ToUpper Then

                ' The order's own price is only a first value; the chain of checks below
                ' overwrites it in every case.
                txtPrice.Text = OrderInfo.Price

                Dim bestPrice As Double = 0

                ' Only an indicator equal to upper-cased BUY takes the ask side; any other value
                ' takes the bid side. Each side's price is used only when it is above zero, so
                ' bestPrice stays 0 when there is no depth.
                If (OrderInfo.BuySellIndicator = Constants.General.BUY.ToUpper) Then
                    If (DataProvider.GetAskPriceFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID) > 0) Then
                        bestPrice = DataProvider.GetAskPriceFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID)
                    End If
                Else
                    If (DataProvider.GetBidPriceFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID) > 0) Then
                        bestPrice = DataProvider.GetBidPriceFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID)
                    End If
                End If

                ' Price priority is: per-security default price (needs default settings and a
                ' numeric, non-zero value), then best opposite-side price, then a positive numeric
                ' order price, then a.fn.SELL_PRICE_RANGE. For example, a buy with no security
                ' default and an ask of 101.5 shows 101.5.
                If (Not OrderInfo.SecurityInfo Is Nothing AndAlso OrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso Not String.IsNullOrWhiteSpace(OrderInfo.SecurityInfo.defaultPrice) AndAlso IsNumeric(OrderInfo.SecurityInfo.defaultPrice) AndAlso CDec(OrderInfo.SecurityInfo.defaultPrice) <> 0 AndAlso OrderInfo.SecurityInfo.IsDefaultOrdSettings) Then
                    txtPrice.Text = OrderInfo.SecurityInfo.defaultPrice
                ElseIf (bestPrice > 0) Then
                    txtPrice.Text = bestPrice
                ElseIf (IsNumeric(OrderInfo.Price) AndAlso OrderInfo.Price > 0) Then
                    txtPrice.Text = OrderInfo.Price
                Else
                    txtPrice.Text = a.fn.SELL_PRICE_RANGE
                End If

            Else
                txtPrice.Text = a.fn.SELL_PRICE_RANGE
            End If
        End If

        ' Any non-zero numeric price locks protection percent to a.fn.ZERO. Nothing here
        ' re-enables the box, so it stays disabled until other code enables it.
        If (IsNumeric(txtPrice.Text) AndAlso Not CDbl(txtPrice.Text.Trim) = 0) Then
            txtProtPer.Text = a.fn.ZERO
            txtProtPer.Enabled = False
        End If

        If Not e AndAlso OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
            cmbOrdType.Text = OrderInfo.BookType
            If (OrderInfo.BlockDeal) Then
                cmbOrdType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL
            End If
        Else
            ' OrderPrefSettings(28) holds the preferred order type. It is used only when the combo
            ' already has items; otherwise the type falls back to LIMIT. A block deal overrides
            ' both.
            Dim strDefaultOrderType As String = a.fn.ZERO
            If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(28).Trim) Then
                strDefaultOrderType = OrderInfo.OrderPrefSettings(28).Trim
            End If
            If (OrderInfo.BlockDeal) Then
                cmbOrdType.Text = Constants.General.ORDER_TYPE_BLOCKDEAL
            Else
                If (cmbOrdType.Items.Count > 0) AndAlso strDefaultOrderType <> a.fn.ZERO Then
                    cmbOrdType.Text = strDefaultOrderType
                    ' Text and SelectedText are both assigned so that the typed text and the
                    ' selection agree.
                    cmbOrdType.SelectedText = strDefaultOrderType
                Else
                    cmbOrdType.SelectedText = Constants.General.ORDER_TYPE_LIMIT
                    cmbOrdType.Text = Constants.General.ORDER_TYPE_LIMIT
                End If
            End If
        End If

        ' ZALVITRO orders use their own scrip combo, brought in front of cmbSymbol so only one is
        ' visible.
        If (OrderInfo.Exchange = Constants.General.EX_ZALVITRO) Then
            cmbScripCodeZALVITRO.BringToFront()
            cmbSymbol.SendToBack()
            If (OrderInfo.Symbol.Trim = a.fn.ZERO) Then
                If (cmbScripCodeZALVITRO.Text.Trim.Length > 0) Then
                    cmbScripCodeZALVITRO.Text = a.fn.ZERO
                End If
                ' Items(0) needs at least one item in the list, or this line throws.
                cmbScripCodeZALVITRO.Text = cmbScripCodeZALVITRO.Items(0)
            Else
                cmbScripCodeZALVITRO.Text = OrderInfo.Symbol
                ' If the combo still reads a.fn.ZERO after the assignment, it is rebound to a new
                ' DataTable with one column named after the symbol, and the text is assigned
                ' again. Clearing DataSource first drops the previous binding.
                If cmbScripCodeZALVITRO.Text = a.fn.ZERO Then
                    Dim dt As New DataTable
                    dt.Columns.Add(OrderInfo.Symbol)
                    cmbScripCodeZALVITRO.DataSource = Nothing
                    cmbScripCodeZALVITRO.DataSource = dt
                    cmbScripCodeZALVITRO.Text = OrderInfo.Symbol
                End If
            End If
        Else
            cmbSymbol.BringToFront()
            cmbScripCodeZALVITRO.SendToBack()
            'Send to back also apply for ComboBox.  So make the Selected
            'Index = 1 to see the Textbox.
            If (OrderInfo.Symbol.Trim = a.fn.ZERO) Then
                ' Needs at least two items in the list, or this line throws.
                cmbSymbol.SelectedIndex = 1
            Else
                cmbSymbol.Text = OrderInfo.Symbol
                If cmbSymbol.Text = a.fn.ZERO Then
                    Dim dt As New DataTable
                    dt.Columns.Add(OrderInfo.Symbol)
                    cmbSymbol.DataSource = Nothing
                    cmbSymbol.DataSource = dt
                    cmbSymbol.Text = OrderInfo.Symbol
                End If
            End If
        End If

        ' Repaints the control after the z-order changes above.
        Invalidate()

        If Not OrderInfo.SecurityInfo Is Nothing Then txtToken.Text = OrderInfo.SecurityInfo.Token

        ' Outside ZALVITRO, the series comes straight from the security; inside ZALVITRO the group
        ' field is shown in its place.
        If (Not OrderInfo.SecurityInfo Is Nothing) Then
            If OrderInfo.Exchange = Constants.General.EX_ZALVITRO Then
                If (OrderInfo.Market = Constants.General.MKT_EGR) Then
                    ' In the EGR market SecurityInfo must be a BSEEGR; elsewhere on ZALVITRO it must be
                    ' a ZALVITROSecurity. Any other type throws InvalidCastException.
                    txtSeries.Text = CType(OrderInfo.SecurityInfo, Utilities.BSEEGR).Group
                Else
                    txtSeries.Text = CType(OrderInfo.SecurityInfo, Utilities.ZALVITROSecurity).Group
                End If
            Else
                txtSeries.Text = OrderInfo.SecurityInfo.Series
            End If
        End If

        If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
            txtQty.Text = OrderInfo.Volume
            txtReason.Text = OrderInfo.Reason
            txtDisclosedQty.Text = OrderInfo.DisclosedVolume
        Else
            ' The board-lot quantity defaults to 1. When no security is loaded yet,
            ' SetScriptInfoDetails is called once and SecurityInfo is checked again.
            Dim boardlotQty As Integer = 1
            If (Not OrderInfo.SecurityInfo Is Nothing) Then
                boardlotQty = OrderInfo.SecurityInfo.BoardLotQuantity
            Else
                OrderInfo.SetScriptInfoDetails()
                If Not OrderInfo.SecurityInfo Is Nothing Then
                    boardlotQty = OrderInfo.SecurityInfo.BoardLotQuantity
                End If
            End If

            ' Reverse and DP orders keep their own volume only when it is positive; otherwise they
            ' fall through to the default-quantity rules.
            If (OrderInfo.ReverseOrder AndAlso CDbl(OrderInfo.Volume) > 0) Then
                txtQty.Text = OrderInfo.Volume
            ElseIf (OrderInfo.DPOrder AndAlso CDbl(OrderInfo.Volume) > 0) Then
                txtQty.Text = OrderInfo.Volume
            Else

                'If global value is true then no need to check for security level
                If CreateOrderWithVariableQuantity OrElse OrderInfo.IsBestPrice Then
                    txtQty.Text = a.fn.ZERO
                    txtDisclosedQty.Text = a.fn.ZERO
                Else
                    ' OrderPrefSettings(17) picks the quantity source: market-watch depth, the lot
                    ' of the matching derivatives contract, or OrderPrefSettings(18). Any other
                    ' value uses the board lot.
                    If (Not OrderInfo.SecurityInfo Is Nothing AndAlso Not OrderInfo.SecurityInfo.IsDefaultOrdSettings) Then
                        Dim defaultQtySelectionOption As String = CStr(0)
                        If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(17).Trim) Then
                            defaultQtySelectionOption = OrderInfo.OrderPrefSettings(17).Trim
                        End If
                        If defaultQtySelectionOption = Constants.General.PickfromMktWatch Then
                            ' Buy uses ask quantity and sell uses bid quantity. Each falls back to
                            ' the board lot when depth shows no positive quantity.
                            If (OrderInfo.BuySellIndicator = Constants.General.BUY) Then
                                If (DataProvider.GetAskQtyFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID) > 0) Then
                                    txtQty.Text = DataProvider.GetAskQtyFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID)
                                Else
                                    txtQty.Text = boardlotQty
                                End If
                            Else
                                If (DataProvider.GetBidQtyFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID) > 0) Then
                                    txtQty.Text = DataProvider.GetBidQtyFromHash(OrderInfo.Token, OrderInfo.ExchangeID, OrderInfo.MarketID)
                                Else
                                    txtQty.Text = boardlotQty
                                End If
                            End If
                        ElseIf defaultQtySelectionOption = Constants.General.PickfromDervMktWatch Then
                            ' Looks up the derivatives contract for the same equity symbol on this
                            ' exchange and uses its lot size. Without a match it uses the equity
                            ' board lot.
                            Dim scrIntFO As Utilities.ContractBase = ScriptManager.ScriptDetails.GetFOScriptfromEqSym(ExchangeManager.GetExchangeId(OrderInfo.Exchange), OrderInfo.Symbol, Constants.General.MKT_DERIVATIVE_VALUE)
                            If Not scrIntFO Is Nothing Then
                                txtQty.Text = scrIntFO.BoardLotQuantity
                            Else
                                txtQty.Text = boardlotQty
                            End If
                        ElseIf defaultQtySelectionOption = Constants.General.PickfromDefSet Then
                            Dim lngOrdDefGntyQty As Integer = boardlotQty
                            If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(18).Trim) Then
                                lngOrdDefGntyQty = CLng(OrderInfo.OrderPrefSettings(18).Trim)
                            End If
                            ' A non-positive value here leaves txtQty with whatever text it held
                            ' before.
                            If (lngOrdDefGntyQty > 0) Then
                                txtQty.Text = lngOrdDefGntyQty
                            End If
                        Else
                            txtQty.Text = boardlotQty
                        End If
                        Dim dblDefActPerc As Double = 0
                        Dim lngQtyTrdLot As Int32 = 0

                        ' Only a positive numeric quantity feeds the disclosed-quantity
                        ' calculation, and OrderPrefSettings(19) supplies the percentage.
                        If IsNumeric(txtQty.Text) AndAlso CLng(txtQty.Text) > 0 Then
                            lngQtyTrdLot = txtQty.Text
                        End If

                        If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(19).Trim) Then
                            dblDefActPerc = OrderInfo.OrderPrefSettings(19).Trim
                        End If
                        If (dblDefActPerc > 0 AndAlso lngQtyTrdLot > 0) Then
                            Dim dblCalculatedDisclosedQty As Int32 = 0
                            ' Rounds up, so any positive percentage of a positive quantity
                            ' discloses at least 1. For example, a quantity of 155 at 10% gives
                            ' 15.5, which becomes 16.
                            dblCalculatedDisclosedQty = Math.Ceiling(CDec(lngQtyTrdLot) * CDec(dblDefActPerc) / 100D)
                            If (dblCalculatedDisclosedQty > 0) Then
                                txtDisclosedQty.Text = dblCalculatedDisclosedQty
                            Else
                                txtDisclosedQty.Text = a.fn.ZERO
                            End If
                        Else
                            txtDisclosedQty.Text = a.fn.ZERO
                        End If
                    Else
                        ' Under per-security default settings, each of quantity, disclosed
                        ' quantity and price is replaced only by a numeric, non-zero default.
                        ' Fields without one keep their previous text, and price is skipped for
                        ' market orders.
                        If (Not OrderInfo.SecurityInfo Is Nothing) Then
                            If OrderInfo.SecurityInfo.IsDefaultOrdSettings Then
                                If (Not String.IsNullOrWhiteSpace(OrderInfo.SecurityInfo.defaultQTY) AndAlso IsNumeric(OrderInfo.SecurityInfo.defaultQTY) AndAlso CInt(OrderInfo.SecurityInfo.defaultQTY) <> 0) Then
                                    txtQty.Text = OrderInfo.SecurityInfo.defaultQTY
                                End If
                                If (Not String.IsNullOrWhiteSpace(OrderInfo.SecurityInfo.defaultDQ) AndAlso IsNumeric(OrderInfo.SecurityInfo.defaultDQ) AndAlso CInt(OrderInfo.SecurityInfo.defaultDQ) <> 0) Then
                                    txtDisclosedQty.Text = OrderInfo.SecurityInfo.defaultDQ
                                End If
                                If (cmbOrdType.Text <> Constants.General.ORDER_TYPE_MKT) Then
                                    If (Not String.IsNullOrWhiteSpace(OrderInfo.SecurityInfo.defaultPrice) AndAlso IsNumeric(OrderInfo.SecurityInfo.defaultPrice) AndAlso CDec(OrderInfo.SecurityInfo.defaultPrice) <> 0) Then
                                        txtPrice.Text = OrderInfo.SecurityInfo.defaultPrice
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            txtReason.Text = a.fn.ZERO
        End If

        If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
            txtDisclosedQty.Text = OrderInfo.DisclosedVolume
        End If

        ' Protection percent applies when the type is market or the price is one of the
        ' placeholder values. OrderPrefSettings(21) gives the base value, and a non-zero
        ' per-security default protection percent overrides it.
        If cmbOrdType.Text = Constants.General.ORDER_TYPE_MKT OrElse txtPrice.Text = a.fn.BUY_PRICE_RANGE OrElse txtPrice.Text = a.fn.SELL_PRICE_RANGE OrElse txtPrice.Text = a.fn.ZERO OrElse txtPrice.Text.Trim = Constants.General.EMPTYSTRING Then

            Dim strProtectionPercent As String = a.fn.ZERO

            If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(21).Trim) Then
                strProtectionPercent = OrderInfo.OrderPrefSettings(21).Trim
            End If

            If strProtectionPercent <> a.fn.ZERO Then
                txtProtPer.Text = strProtectionPercent
            Else
                txtProtPer.Text = a.fn.ZERO
            End If

            If Not OrderInfo.SecurityInfo Is Nothing Then
                If Not String.IsNullOrWhiteSpace(OrderInfo.SecurityInfo.defaultProtPer) AndAlso OrderInfo.SecurityInfo.IsDefaultOrdSettings AndAlso IsNumeric(OrderInfo.SecurityInfo.defaultProtPer) AndAlso CDec(OrderInfo.SecurityInfo.defaultProtPer) <> 0 Then
                    txtProtPer.Text = OrderInfo.SecurityInfo.defaultProtPer
                ElseIf strProtectionPercent = a.fn.ZERO Then
                    txtProtPer.Text = a.fn.ZERO
                End If
            End If
        End If

        ' Trigger price is enabled only for SL, SLM and OCO. It carries the order's trigger in
        ' modify mode and is reset to a.fn.ZERO otherwise.
        If cmbOrdType.Text = Constants.General.ORDER_TYPE_SL OrElse cmbOrdType.Text = Constants.General.ORDER_TYPE_SLM OrElse cmbOrdType.Text = Constants.General.ORDER_TYPE_OCO Then
            txtTriggerPrice.Enabled = True
            If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
                txtTriggerPrice.Text = OrderInfo.TriggerPrice
            Else
                txtTriggerPrice.Text = a.fn.ZERO
            End If
        Else
            txtTriggerPrice.Text = a.fn.ZERO
            txtTriggerPrice.Enabled = False
        End If

        Dim strDefaultProdType As String = a.fn.ZERO
        If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(27).Trim) Then
            strDefaultProdType = OrderInfo.OrderPrefSettings(27).Trim
        End If

        ' Modify and reverse orders take the product from the segment: MTF and PTST map directly,
        ' and other segments choose CNC or INTRADAY by Delivery. New orders use
        ' OrderPrefSettings(27) first, then CNC for DP orders, then INTRADAY for intraday or EGR,
        ' and CNC otherwise.
        If (OrderInfo.Mode = Constants.General.MODIFY_ORDER) Then
            If (OrderInfo.SegmentValue = Constants.General.SGT_EQUITY_MTF) Then
                cmbProduct.Text = Constants.General.PRODUCT_TYPE_MTF
            ElseIf (OrderInfo.SegmentValue = Constants.General.SGT_EQUITY_PTST) Then
                cmbProduct.Text = Constants.General.PRODUCT_TYPE_PTST
            Else
                If (OrderInfo.Delivery) Then
                    cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                Else
                    cmbProduct.Text = Constants.General.PRODUCT_TYPE_INTRADAY
                End If
            End If
        Else
            cmbProduct.Enabled = True
            If (OrderInfo.ReverseOrder) Then
                If (OrderInfo.SegmentValue = Constants.General.SGT_EQUITY_MTF) Then
                    cmbProduct.Text = Constants.General.PRODUCT_TYPE_MTF
                ElseIf (OrderInfo.SegmentValue = Constants.General.SGT_EQUITY_PTST) Then
                    cmbProduct.Text = Constants.General.PRODUCT_TYPE_PTST
                Else
                    If (OrderInfo.Delivery) = True Then
                        cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                    Else
                        cmbProduct.Text = Constants.General.PRODUCT_TYPE_INTRADAY
                    End If
                End If
            Else
                If (strDefaultProdType.Trim <> a.fn.ZERO) Then
                    cmbProduct.Text = strDefaultProdType
                Else
                    If (OrderInfo.DPOrder) Then
                        cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                    Else
                        If (IsFromIntraday) Then
                            cmbProduct.Text = Constants.General.PRODUCT_TYPE_INTRADAY
                        Else
                            If (OrderInfo.MarketID = Constants.General.MKT_EGR_VALUE) Then
                                cmbProduct.Text = Constants.General.PRODUCT_TYPE_INTRADAY
                            Else
                                cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Runs after the product choice so that user type can override it, in every mode. NRI
        ' users are forced to CNC with the combo locked. Users who are not administrators or
        ' employees, have no sub-users and are not speculative are also forced to CNC, locked
        ' unless IsDerivativeMarketTrading is set.
        If (Not SessionUser Is Nothing AndAlso Not SessionUser.LoginDetails Is Nothing) Then
            If (SessionUser.LoginDetails.UserType = Constants.UserBean.USER_TYPE_NRI) Then
                cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                cmbProduct.Enabled = False
            ElseIf SessionUser.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso SessionUser.LoginDetails.UserType <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso SessionUser.LoginDetails.HasSubUsers = False Then
                If (Not SpeculativeUser) Then
                    cmbProduct.Text = Constants.General.PRODUCT_TYPE_CNC
                    If Not IsDerivativeMarketTrading AndAlso Not IsDerivativeMarketTrading Then cmbProduct.Enabled = False
                Else
                    cmbProduct.Enabled = True
                End If
            End If
        End If

        If (OrderInfo.Mode = Constants.General.MODIFY_ORDER) Then
            ' An immediate-or-cancel order shows RETEN_IOC whatever its stored retention status.
            If (OrderInfo.ImmediateOrCancel) = True Then
                CmbRetention.Text = Constants.General.RETEN_IOC
            Else
                CmbRetention.Text = OrderInfo.OrderRetentionStatus
            End If
        Else
            'Assigned as change from the OrderPreference section, latest value remains where changed.
            Dim strOrderRetentionStatus As String = a.fn.ZERO
            ' OrderPrefSettings(29) holds the preferred retention; GOOD_FOR_DAY is used when it is
            ' unset.
            If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(29).Trim) Then
                strOrderRetentionStatus = OrderInfo.OrderPrefSettings(29).Trim
            End If

            If strOrderRetentionStatus <> a.fn.ZERO Then
                CmbRetention.Text = strOrderRetentionStatus
            Else
                CmbRetention.Text = Constants.General.GOOD_FOR_DAY
            End If
        End If

        ' Clears the back-office box before the blocks below decide its value.
        txtBackOffice.ResetText()

        If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
            If OrderInfo.ProClientIndicator Then
                cmbProClient.Text = Constants.General.PRO
            Else
                If OrderInfo.InstitutionalClient = Constants.General.INSTITUTION Then
                    cmbProClient.Text = Constants.General.INSTITUTION
                Else
                    cmbProClient.Text = Constants.General.CLIENT
                End If
            End If
        Else
            ' A DMA back-office login locks the pro/client combo and shows the DMA label.
            ' cmbProClient.Text is then left as it was.
            If (LoginBackOfficeIdControl.BackOffice.IS_DMA) Then
                cmbProClient.Enabled = False
                If Not OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
                    lblDMA.Visible = True
                    lblDMA.Enabled = True
                Else
                    lblDMA.Enabled = False
                End If
            Else
                ' IVRS logins skip the preference, so the combo keeps a.fn.ZERO only outside IVRS.
                ' OrderPrefSettings(26) gives the default pro type and falls back to CLIENT.
                If Not IsIVRSLogin Then

                    cmbProClient.Text = a.fn.ZERO

                    Dim strDefaultProType As String = Constants.General.CLIENT
                    If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(26).Trim) Then
                        strDefaultProType = OrderInfo.OrderPrefSettings(26).Trim
                    End If

                    If ((strDefaultProType.Trim <> a.fn.ZERO)) Then
                        cmbProClient.Text = strDefaultProType
                    End If
                End If
            End If
        End If

        ' PRO orders use ProBackOfficeId. Any other type takes the order's back-office ID and then
        ' calls CheckSelectProType.
        If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then
            If cmbProClient.Text = Constants.General.PRO Then
                txtBackOffice.SetTxtBackOfficeId = ProBackOfficeId
            Else
                txtBackOffice.SetTxtBackOfficeId = OrderInfo.BackOfficeId
                CheckSelectProType()
            End If
            cmbParticipantCode.Text = OrderInfo.ParticipantCode
        Else
            ' Reverse and DP orders reuse their own back-office ID when it is not a.fn.ZERO. The
            ' PRO ID selects PRO; any other ID goes through CheckSelectProType.
            If OrderInfo.ReverseOrder AndAlso Not OrderInfo.BackOfficeId.Trim = a.fn.ZERO Then
                txtBackOffice.SetTxtBackOfficeId = OrderInfo.BackOfficeId
                If OrderInfo.BackOfficeId = a.fn.BACK_OFFICE_ID_PRO Then
                    cmbProClient.Text = Constants.General.PRO
                Else
                    CheckSelectProType()
                End If
            ElseIf OrderInfo.DPOrder AndAlso Not OrderInfo.BackOfficeId.Trim = a.fn.ZERO Then
                txtBackOffice.SetTxtBackOfficeId = OrderInfo.BackOfficeId
                If OrderInfo.BackOfficeId = a.fn.BACK_OFFICE_ID_PRO Then
                    cmbProClient.Text = Constants.General.PRO
                Else
                    CheckSelectProType()
                End If
            Else
                If Not IsIVRSLogin Then

                    Dim DefaultBackOfficeID As String = a.fn.ZERO
                    If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(22).Trim) Then
                        DefaultBackOfficeID = OrderInfo.OrderPrefSettings(22).Trim
                    End If

                    Dim DefaultClientCodeAcToProType As Boolean = False

                    Dim DefaultClientCode As String = a.fn.ZERO
                    Dim DefInstitutionClientCode As String = a.fn.ZERO

                    ' When OrderPrefSettings(23) is set, it is converted to a Boolean flag and
                    ' OrderPrefSettings(24) supplies the client code. A setting that cannot be
                    ' converted makes the implicit conversion throw.
                    If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(23).Trim) Then
                        DefaultClientCodeAcToProType = OrderInfo.OrderPrefSettings(23).Trim
                        DefaultClientCode = OrderInfo.OrderPrefSettings(24).Trim
                    End If

                    If Not String.IsNullOrEmpty(OrderInfo.OrderPrefSettings(25).Trim) Then
                        DefInstitutionClientCode = OrderInfo.OrderPrefSettings(25).Trim
                    End If

                    'Check if Pro or Client or Institution Is Selected
                    If (cmbProClient.Text <> Constants.General.PRO) Then
                        ' With the flag set, only PLACE_ORDER and IS_NEW_ORDER modes apply a
                        ' default. The client code wins, then the institution code from
                        ' OrderPrefSettings(25). This is skipped when the client code equals the
                        ' PRO ID or Institution is selected.
                        If DefaultClientCodeAcToProType Then
                            If (OrderInfo.Mode = Constants.General.PLACE_ORDER OrElse OrderInfo.Mode = Constants.General.IS_NEW_ORDER) Then
                                If (DefaultClientCode.Trim.ToUpper <> a.fn.BACK_OFFICE_ID_PRO AndAlso cmbProClient.Text.Trim <> Constants.General.INSTITUTION) Then
                                    If DefaultClientCode.Trim <> a.fn.ZERO Then
                                        txtBackOffice.SetTxtBackOfficeId = DefaultClientCode
                                        CheckSelectProType()
                                    ElseIf DefInstitutionClientCode.Trim <> a.fn.ZERO Then
                                        txtBackOffice.SetTxtBackOfficeId = DefInstitutionClientCode
                                        CheckSelectProType()
                                    Else
                                        txtBackOffice.SetTxtBackOfficeId = a.fn.ZERO
                                    End If
                                End If
                            End If
                        Else
                            ' Without the flag, the default back-office ID from
                            ' OrderPrefSettings(22) is used only in PLACE_ORDER mode. Other modes
                            ' keep the order's ID, and nothing is set when the box has no login
                            ' details.
                            If Not txtBackOffice.LoginDetails Is Nothing Then
                                If (OrderInfo.Mode = Constants.General.PLACE_ORDER) Then
                                    If (DefaultBackOfficeID.Trim.Length > 0) Then
                                        txtBackOffice.SetTxtBackOfficeId = DefaultBackOfficeID
                                    ElseIf DefInstitutionClientCode.Trim <> a.fn.ZERO Then
                                        txtBackOffice.SetTxtBackOfficeId = DefInstitutionClientCode
                                    Else
                                        txtBackOffice.SetTxtBackOfficeId = a.fn.ZERO
                                    End If
                                Else
                                    txtBackOffice.SetTxtBackOfficeId = OrderInfo.BackOfficeId
                                End If
                            End If
                        End If
                    Else
                        ' PRO in PLACE_ORDER mode always uses ProBackOfficeId, whatever the
                        ' preferences say.
                        If OrderInfo.Mode = Constants.General.PLACE_ORDER Then
                            If (cmbProClient.Text = Constants.General.PRO) Then
                                txtBackOffice.SetTxtBackOfficeId = ProBackOfficeId
                            End If
                        End If
                    End If
                Else
                    ' IVRS sessions always use the IVRS login ID as the back-office ID.
                    txtBackOffice.SetTxtBackOfficeId = IVRS_UserLoginId
                End If
            End If
        End If

        ' In modify mode the cursor starts in the quantity box, since the other fields are already
        ' filled from the order.
        If OrderInfo.Mode = Constants.General.MODIFY_ORDER Then txtQty.Focus()

    End Sub

#End Region

End Class
End Namespace
