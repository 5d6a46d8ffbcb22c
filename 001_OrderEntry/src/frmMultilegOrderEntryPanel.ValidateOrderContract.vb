' Checks each visible leg of a multileg order before it is placed, walking the order-entry user
' controls in pnlBase and stopping at the first rule that fails. For each leg it checks the
' required fields, loads and caches the script detail, and then applies exchange- and
' market-specific rules on quantity, minimum quantity, price format, order value, tick size and
' board lot. Form-level fields carry the price, quantity, market and symbol of earlier legs so
' that later legs can be compared with them. Because of this, the order in which legs are visited
' matters: control index 4 first, then downward. A failure is reported through the ByRef error
' string, or through a message box for a blank field, and the caller receives False.
Imports Constants.General
Imports Utilities
Imports CommonDialog
Imports Constants
Imports Constants.NavigationName
Imports Constants.KeyName

Partial Public Class frmMultilegOrderEntryPanel
    Inherits GUI.cmpForm


#Region " Implementation"

    ''' <summary>
    ''' Holds the exchange code that decides most of the branches below. It is only read in this
    ''' file, so ValidateOrderContract expects it to be set before it is called.
    ''' </summary>
    Private strExchange As String

#Region "variables"


    ''' <summary>
    ''' For contracts with Id above 50000000, decTargetBuy holds the price and decTargetSell the
    ''' quantity of the leg at control index 4. The leg at index 3 must match both. These fields are
    ''' not reset between calls.
    ''' </summary>
    Private decTargetBuy As Decimal
    Private decTargetSell As Decimal
    ''' <summary>
    ''' Price and quantity of the leg at control index 3, compared with decTargetBuy and
    ''' decTargetSell for contracts with Id above 50000000.
    ''' </summary>
    Private decStopLossBuy As Decimal
    Private decStopLossSell As Decimal

    ''' <summary>
    ''' Market ids looked up from each leg's Market text, in visiting order: index 4, 3, 2, then any
    ''' lower index. They only choose whether the leg's symbol is read from the security or from the
    ''' contract.
    ''' </summary>
    Private intLHSMKT As Integer
    Private intRHSMKT As Integer
    Private intTHSMKT As Integer
    Private intFHSMKT As Integer

    ''' <summary>
    ''' Symbols of the legs in visiting order, compared to reject repeated instruments. They keep
    ''' their values across calls and are not cleared, so a skipped leg leaves its previous symbol
    ''' in place.
    ''' </summary>
    Private strLHSSymbol As String
    Private strRHSSymbol As String
    Private strTHSSymbol As String
    Private strFHSSymbol As String

#End Region

    ''' <summary>
    ''' Returns True only when every visible leg passes every check. Most failures put a message in
    ''' pstrError and focus the offending box, but the three blank-field checks show a message box
    ''' instead and leave pstrError untouched. pblnAllowQtyAboveMaxQty lifts both the maximum and
    ''' the minimum quantity limits, and pblnAllowValueAboveMaxValue lifts only the order value cap.
    ''' </summary>
    Public Function ValidateOrderContract(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean


        Dim i As Integer

        ' intOrder = 5 - i maps the loop onto control indexes in descending order. With 5
        ' controls, i runs 1..4 and visits indexes 4, 3, 2, 1, so index 0 is never examined. The
        ' first leg checked is always index 4, which the later leg-comparison code relies on.
        For i = 1 To pnlBase.Controls.Count - 1

            'This section will loop through the controls for making Multileg order and will check for a validation for every control, if the security is loaded in that particular control.
            Dim intOrder As Integer = 5
            intOrder = intOrder - i
            Dim decLowerPriceRange As Decimal
            Dim decUpperPriceRange As Decimal
            Dim strErrorMessage As String
            Dim lngMaxOrderValue As Long
            Dim dblPriceDifference As Double = 10
            Dim objContractBase As ContractBase = Nothing
            Dim objSecurityBase As SecurityBase = Nothing
            ' Combo boxes placed on the panel share its index range with the leg controls and are
            ' skipped by comparing the upper-cased type name.
            If pnlBase.Controls(intOrder).GetType.Name.ToUpper = Constants.UserControlType.ComboBoxType Then
                Continue For
            End If
            Dim objMultiLegOrderEntryControl As MultiLegOrderEntryControl = pnlBase.Controls(intOrder)
            'If the user control is visible then the security is loaded in that particular control.
            If Not objMultiLegOrderEntryControl.Visible = True Then
                'Usercontrol is not visible so continue the loop. As UserControl is not visible then do not ask for the orders.
                Continue For
            End If

            ' These three blank checks run before any parsing, so the Long.Parse and CDbl calls
            ' further down never see an empty quantity or price box.
            If objMultiLegOrderEntryControl.GetCombTransactionType.Text.Trim.Length = 0 Then
                MyMessage.Show(LSTT363, ResourceMessageBoxButtons.OK, Me.Text, CustomDialogIcons.Ok)
                objMultiLegOrderEntryControl.GetCombTransactionType.Focus()
                Return False
            End If
            If objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text.Trim.Length = 0 Then
                MyMessage.Show(LSTT361, ResourceMessageBoxButtons.OK, Me.Text, CustomDialogIcons.Ok)
                objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                Return False
            End If
            If objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text.Trim.Length = 0 Then
                MyMessage.Show(LSTT364, ResourceMessageBoxButtons.OK, Me.Text, CustomDialogIcons.Ok)
                objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                Return False
            End If

            ' The script detail is fetched once and stored on the control, so later validations of
            ' the same leg reuse it. ExchangePrefrence strictly between 50000000 and 70000000
            ' loads spreads for market 200, and above 70000000 loads spreads for market 400.
            ' Anything else, including exactly 70000000, loads the plain script for the leg's own
            ' market.
            If objMultiLegOrderEntryControl.ScriptDetail Is Nothing Then
                If MyCurrentUserData.ExchangePrefrence > 50000000 AndAlso MyCurrentUserData.ExchangePrefrence < 70000000 Then
                    Dim objIScriptSpreads As IScript = mobjUtilityScip.GetScriptSpreads(Integer.Parse(MyCurrentUserData.ClientExchangeDetail.GetExchangeId(Me.cmbExchange.Text)), 200, objMultiLegOrderEntryControl.ScripId, Me.cmbExchange.Text)
                    objMultiLegOrderEntryControl.ScriptDetail = objIScriptSpreads
                ElseIf MyCurrentUserData.ExchangePrefrence > 70000000 Then
                    Dim objIScriptSpreads As IScript = mobjUtilityScip.GetScriptSpreads(Integer.Parse(MyCurrentUserData.ClientExchangeDetail.GetExchangeId(Me.cmbExchange.Text)), 400, objMultiLegOrderEntryControl.ScripId, Me.cmbExchange.Text)
                    objMultiLegOrderEntryControl.ScriptDetail = objIScriptSpreads
                Else
                    Dim objIScript As IScript = mobjUtilityScip.GetScript(Integer.Parse(MyCurrentUserData.ClientExchangeDetail.GetExchangeId(Me.cmbExchange.Text)), MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market), objMultiLegOrderEntryControl.ScripId, String.Empty)
                    objMultiLegOrderEntryControl.ScriptDetail = objIScript
                End If

            End If
            ' Derivative, 200, 400 and currency scripts are viewed as ContractBase, and equity as
            ' SecurityBase. Any other market leaves both Nothing.
            If Not (objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_DERIVATIVE_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> 200 AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> 400) OrElse objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                objContractBase = CType(objMultiLegOrderEntryControl.ScriptDetail, ContractBase)
            ElseIf objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_EQUITY_VALUE Then
                objSecurityBase = CType(objMultiLegOrderEntryControl.ScriptDetail, SecurityBase)
            End If

            ' This is true for derivative, 200, 400, currency, commodities and SLB markets.
            ' Currency is then excluded, and on USE, ZALVITRO or NSE a token of 10000000 or above is
            ' rejected with LSTT718.
            If Not (objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_DERIVATIVE_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> 200 AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> 400 AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_COMMODITIES_VALUE) OrElse objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_SLB_VALUE Then
                If objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then

                    If Not (strExchange <> EX_USE_VALUE AndAlso strExchange <> EX_ZALVITRO_VALUE) OrElse strExchange = EX_NSE_VALUE Then
                        If objMultiLegOrderEntryControl.ScriptDetail.Token >= 10000000 Then
                            strErrorMessage = LSTT718
                            pstrError = strErrorMessage
                            Return False
                        End If
                    End If

                End If
            End If

            'Get the quantity entered.
            strErrorMessage = UtilityValidateChar.ValidateVolume(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text, 9999999999, 1, 0, False)
            ' The validator's reply is trimmed and compared case-insensitively with MSG_OK. Any
            ' other text is treated as the error and prefixed with LSTT474.
            If strErrorMessage.Trim.ToUpper <> MSG_OK.ToUpper Then
                pstrError = LSTT474 & strErrorMessage
                objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                Return False
            End If

            'Disclosed And Minimum Quantity should be less than the Delivery Quantity 
            'We have to check only for the Quantity and not for the disclosed Quantity
            If IsNumeric(UserConfiguration.MaximumQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                ' Example: with MaximumQuantity "5000" and a quantity of 6000, the message becomes
                ' LSTT473 & "5000" & LSTT710.
                If CLng(UserConfiguration.MaximumQuantity) < Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text) Then
                    strErrorMessage = LSTT473 & UserConfiguration.MaximumQuantity & LSTT710
                    pstrError = strErrorMessage
                    objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                    Return False
                End If
            End If
            ' The same allow flag that lifts the maximum also lifts this minimum check.
            If IsNumeric(UserConfiguration.MinimumQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                If CLng(UserConfiguration.MinimumQuantity) > Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text) Then
                    strErrorMessage = LSTT472 & UserConfiguration.MinimumQuantity & LSTT710
                    objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                    pstrError = strErrorMessage
                    Return False
                End If
            End If

            'Disclosed And Minimum Quantity should be less than the Delivery Quantity 
            'We have to check only for the Quantity and not for the disclosed Quantity
            If IsNumeric(UserConfiguration.MaximumQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                ' A blank minimum quantity is written back as 0, but only when the maximum
                ' quantity check runs. Otherwise it stays blank, and every later use of it is
                ' guarded by a length test.
                If objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text.Trim.Length = 0 Then objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text = 0
                If CLng(UserConfiguration.MaximumQuantity) < Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) Then
                    strErrorMessage = LSTT476 & UserConfiguration.MaximumQuantity & LSTT710
                    pstrError = strErrorMessage
                    objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Focus()
                    Return False
                End If
            End If

            ' The minimum quantity may not exceed the order quantity.
            If objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text.Trim.Length > 0 AndAlso objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text.Trim.Length > 0 Then
                If Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) > Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text) Then
                    pstrError = LSTT477
                    objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Focus()
                    Return False
                End If
            End If


            ' Outside MCX, DGCX and USE, and for non-currency markets, a nonzero minimum quantity
            ' must be a whole number of board lots. The lot is read from the security for equity
            ' and from the contract otherwise.
            If strExchange <> EX_MCX_VALUE AndAlso strExchange <> EX_DGCX_VALUE AndAlso strExchange <> EX_USE_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then
                If objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text.Trim.Length > 0 AndAlso Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) > 0 Then

                    Dim lngTotalQty As Long
                    If Not objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_EQUITY_VALUE Then
                        ' Example: a board lot of 50 and a minimum quantity of 120 give 120 Mod 50
                        ' = 20, so the leg is rejected with LSTT613 & "50".
                        lngTotalQty = CLng(Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) Mod objContractBase.BoardLotQuantity)
                        If lngTotalQty <> 0 Then
                            strErrorMessage = LSTT613 & objContractBase.BoardLotQuantity

                            pstrError = strErrorMessage
                            objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Focus()
                            Return False
                        End If
                    Else
                        lngTotalQty = CLng(Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) Mod objSecurityBase.BoardLotQuantity)
                        If lngTotalQty <> 0 Then
                            strErrorMessage = LSTT613 & objSecurityBase.BoardLotQuantity

                            pstrError = strErrorMessage
                            objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Focus()
                            Return False
                        End If
                    End If


                End If
            End If

            ' dblPriceDifference is used as a percentage of the order quantity: 25 for commodities
            ' on MCX or DGCX, 20 for currency on MCX, and 10 otherwise.
            If objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_COMMODITIES_VALUE AndAlso (strExchange = EX_MCX_VALUE OrElse strExchange = EX_DGCX_VALUE) Then
                dblPriceDifference = 25

            ElseIf (objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_CURRENCY_VALUE AndAlso strExchange = EX_MCX_VALUE) Then
                dblPriceDifference = 20
            Else
                dblPriceDifference = 10
            End If

            If strExchange <> EX_ZALVITRO_VALUE Then

                If objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text.Trim.Length > 0 AndAlso Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) > 0 Then
                    ' Example: with a quantity of 1000 and 10 percent, a minimum quantity below
                    ' 100 is rejected, so 50 fails and 100 passes. ZALVITRO skips this rule.
                    If Double.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Text) < Double.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text) * (dblPriceDifference / 100) Then
                        strErrorMessage = LSTT615 & dblPriceDifference & LSTT664 & objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text & LSTT990
                        pstrError = strErrorMessage
                        objMultiLegOrderEntryControl.GetTxtInstrumentMinQty.Focus()
                        Return False
                    End If
                End If

            End If

            ' Currency and market 400 prices may carry 4 decimal places, and all other markets 2.
            If objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_CURRENCY_VALUE OrElse objMultiLegOrderEntryControl.ScriptDetail.MarketId = 400 Then
                strErrorMessage = UtilityValidateChar.ValidatePrice(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 9999999999.0, -9999999999.0, 4, True)
            Else
                strErrorMessage = UtilityValidateChar.ValidatePrice(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 9999999999.0, -9999999999.0, 2, True)
            End If


            If strErrorMessage.Trim.ToUpper <> MSG_OK.ToUpper Then
                objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                pstrError = strErrorMessage
                Return False
            End If


            'If checkProtPercn is kept true then the sub Price Protection percentage for the Exchange 
            'or Securities/Contracts  will be done else it will not be checked
            'PriceRangeCheck for ZALVITRO is removed
            If pblncheckProtPercn Then


                If strExchange <> EX_ZALVITRO_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_DERIVATIVE_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then

                    If IsNumeric(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text) AndAlso CDbl(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text) > 0 Then

                        If Not objContractBase Is Nothing Then
                            If objContractBase.IsDefaultOrdSettings Then
                                If IsNumeric(objContractBase.defaultProtPer) Then
                                End If
                            Else
                                If MyCurrentUserData.IsProtPercnTrue Then
                                End If
                            End If

                        End If

                    End If

                End If
            End If

            'Check for the order value
            If IsNumeric(UserConfiguration.MaximumValue) Then
                'If Currency and exchange is USE then dont consider conersion 
                Dim lngTotalValue As Long
                ' The value is the price text run through ShiftDecimalInText, parsed as Long, then
                ' multiplied by the quantity. Currency uses 4 places and everything else 2.
                ' Currency on USE is further multiplied by the board lot and divided by 100, and
                ' CLng rounds the result.
                If objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                    If strExchange = EX_USE_VALUE Then
                        lngTotalValue = CLng(Long.Parse(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 4)) * Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text) * objContractBase.BoardLotQuantity / 100)
                    Else
                        lngTotalValue = Long.Parse(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 4)) * Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text)
                    End If

                Else
                    lngTotalValue = Long.Parse(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 2)) * Long.Parse(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text)
                End If

                ' The value is computed before the allow flag is tested, so parsing still happens
                ' when the cap is lifted. The message shows MaximumValue divided by 100, formatted
                ' with CASH_FLOW_FORMAT.
                If CLng(UserConfiguration.MaximumValue) < lngTotalValue AndAlso pblnAllowValueAboveMaxValue = False Then
                    strErrorMessage = LSTT407 & Format(CLng(UserConfiguration.MaximumValue) / 100, CASH_FLOW_FORMAT) & LSTT710
                    pstrError = strErrorMessage
                    objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                    Return False
                End If

            End If

            ' The tick-size check runs only on NSE, NCDEX, NMCE, ZALVITRO and USE, and only for a
            ' positive price.
            If strExchange = EX_NSE_VALUE OrElse strExchange = EX_NCDEX_VALUE OrElse strExchange = EX_NMCE_VALUE OrElse strExchange = EX_ZALVITRO_VALUE OrElse strExchange = EX_USE_VALUE Then    'Added strExchange = EX_USE_VALUE to handle price validation for USE
                ' Only a nonempty, positive price is tested against the tick size.
                If objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text.Length > 0 AndAlso CDbl(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text.Trim) > 0 Then
                    If objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_CURRENCY_VALUE Then
                        ' For currency, the price is shifted by 7 places and must be an exact
                        ' multiple of TickSize, and the message shows TickSize divided by
                        ' 10000000. Example: TickSize 25000 displays as 0.0025, and a price that
                        ' shifts to 12525000 passes because 12525000 Mod 25000 = 0.
                        If CLng(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 7)) Mod objContractBase.TickSize <> 0 Then
                            strErrorMessage = LSTT1118 & CStr(objContractBase.TickSize / 10000000) & LSTT615
                            pstrError = strErrorMessage
                            objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                            Return False
                        End If
                    Else

                        ' Equity is recognised here from the leg's Market text rather than from
                        ' ScriptDetail.MarketId, and its tick size comes from the security.
                        If objMultiLegOrderEntryControl.Market.ToUpper = MKT_EQUITY.ToUpper Then
                            If CLng(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 2)) Mod objSecurityBase.TickSize <> 0 Then
                                strErrorMessage = LSTT1118 & CStr(objSecurityBase.TickSize) & LSTT1119
                                pstrError = strErrorMessage
                                objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                                Return False
                            End If
                        Else
                            If CLng(UtilityValidateChar.ShiftDecimalInText(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text, 2)) Mod objContractBase.TickSize <> 0 Then
                                strErrorMessage = LSTT1118 & CStr(objContractBase.TickSize) & LSTT1119
                                pstrError = strErrorMessage
                                objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                                Return False
                            End If
                        End If
                    End If

                End If
            End If
            ' The order quantity, held in decLowerPriceRange, must be a whole multiple of the
            ' board lot, held in decUpperPriceRange. Example: a quantity of 75 with a lot of 50
            ' leaves a remainder of 25 and fails with LSTT832 & "50". The exchange and market
            ' exclusions match the minimum-quantity lot rule above.
            If strExchange <> EX_MCX_VALUE AndAlso strExchange <> EX_DGCX_VALUE AndAlso strExchange <> EX_USE_VALUE AndAlso objMultiLegOrderEntryControl.ScriptDetail.MarketId <> MKT_CURRENCY_VALUE Then

                decLowerPriceRange = CDec(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text)
                If Not objMultiLegOrderEntryControl.ScriptDetail.MarketId = MKT_EQUITY_VALUE Then

                    decUpperPriceRange = CDec(objContractBase.BoardLotQuantity)

                Else
                    decUpperPriceRange = CDec(objSecurityBase.BoardLotQuantity)

                End If
                If Decimal.Compare(Decimal.Remainder(decLowerPriceRange, decUpperPriceRange), Decimal.Zero) <> 0 Then
                    strErrorMessage = LSTT832 & CStr(decUpperPriceRange)
                    objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                    pstrError = strErrorMessage
                    Return False
                End If
            End If

            ' For contracts with Id above 50000000, the legs at index 4 and index 3 must carry the
            ' same price (LSTT1345) and the same quantity (LSTT139). This works only because index
            ' 4 is visited first and fills the target fields.
            If Not objContractBase Is Nothing AndAlso objContractBase.Id > 50000000 Then
                If intOrder = 4 Then
                    decTargetBuy = CDec(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text)
                    decTargetSell = CDec(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text)
                ElseIf intOrder = 3 Then
                    decStopLossBuy = CDec(objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Text)
                    decStopLossSell = CDec(objMultiLegOrderEntryControl.GetTxtInstrumentQty.Text)
                    If Not decTargetBuy = decStopLossBuy Then
                        strErrorMessage = LSTT1345
                        objMultiLegOrderEntryControl.GetTxtInstrumentPrice.Focus()
                        pstrError = strErrorMessage
                        Return False
                    End If
                    If Not decTargetSell = decStopLossSell Then
                        strErrorMessage = LSTT139
                        objMultiLegOrderEntryControl.GetTxtInstrumentQty.Focus()
                        pstrError = strErrorMessage
                        Return False
                    End If
                End If
            End If
            ' For contracts with Id below 50000000, each leg's symbol is stored by position and
            ' compared with earlier legs. An Id of exactly 50000000 enters neither this block nor
            ' the one above.
            If Not objContractBase Is Nothing AndAlso objContractBase.Id < 50000000 Then

                If intOrder = 4 Then
                    intLHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intLHSMKT = MKT_EQUITY_VALUE Then
                        strLHSSymbol = objSecurityBase.Symbol
                    Else
                        strLHSSymbol = objContractBase.Name
                    End If
                ElseIf intOrder = 3 Then
                    intRHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intRHSMKT = MKT_EQUITY_VALUE Then
                        strRHSSymbol = objSecurityBase.Symbol
                    Else
                        strRHSSymbol = objContractBase.Name
                    End If
                    ' The second leg visited may not repeat the first leg's symbol.
                    If strLHSSymbol = strRHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                ElseIf intOrder = 2 Then
                    intTHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intTHSMKT = MKT_EQUITY_VALUE Then
                        strTHSSymbol = objSecurityBase.Symbol
                    Else
                        strTHSSymbol = objContractBase.Name
                    End If
                    ' Only neighbouring pairs are compared. With symbols A, B, A, the third leg
                    ' passes because it is tested only against B, and A is tested only against B.
                    If strLHSSymbol = strRHSSymbol OrElse strRHSSymbol = strTHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                Else
                    intFHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intFHSMKT = MKT_EQUITY_VALUE Then
                        strFHSSymbol = objSecurityBase.Symbol
                    Else
                        strFHSSymbol = objContractBase.Name
                    End If
                    ' Every leg after the third lands here and overwrites strFHSSymbol. The test
                    ' rejects when first equals second, second equals third, or third equals this
                    ' leg.
                    If Not (strLHSSymbol <> strRHSSymbol AndAlso strRHSSymbol <> strTHSSymbol) OrElse strTHSSymbol = strFHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                End If
            End If

            ' Equity legs repeat the same positional symbol checks, so a mix of equity and
            ' contract legs is compared through the shared symbol fields.
            If Not objSecurityBase Is Nothing Then
                If intOrder = 4 Then
                    intLHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intLHSMKT = MKT_EQUITY_VALUE Then
                        strLHSSymbol = objSecurityBase.Symbol
                    Else
                        strLHSSymbol = objContractBase.Name
                    End If
                ElseIf intOrder = 3 Then
                    intRHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intRHSMKT = MKT_EQUITY_VALUE Then
                        strRHSSymbol = objSecurityBase.Symbol
                    Else
                        strRHSSymbol = objContractBase.Name
                    End If
                    If strLHSSymbol = strRHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                ElseIf intOrder = 2 Then
                    intTHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intTHSMKT = MKT_EQUITY_VALUE Then
                        strTHSSymbol = objSecurityBase.Symbol
                    Else
                        strTHSSymbol = objContractBase.Name
                    End If
                    If strLHSSymbol = strRHSSymbol OrElse strRHSSymbol = strTHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                Else
                    intFHSMKT = MyCurrentUserData.ClientExchangeDetail.GetMarketId(objMultiLegOrderEntryControl.Market)
                    If intFHSMKT = MKT_EQUITY_VALUE Then
                        strFHSSymbol = objSecurityBase.Symbol
                    Else
                        strFHSSymbol = objContractBase.Name
                    End If
                    If Not (strLHSSymbol <> strRHSSymbol AndAlso strRHSSymbol <> strTHSSymbol) OrElse strTHSSymbol = strFHSSymbol Then
                        strErrorMessage = LSTT1824
                        pstrError = strErrorMessage
                        Return False
                    End If
                End If
            End If
            ' A leg cannot pass without a portfolio or broker id entered.
            If objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId().MyTextData.Trim.Length = 0 Then
                strErrorMessage = LSTT159
                pstrError = strErrorMessage
                objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId().Focus()
                Return False
            End If

            Dim strSubUserId As String
            ' When the box still shows the looked-up sub-user detail, that sub-user's back-office
            ' id is used. Otherwise the typed text itself is taken as the id.
            If objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId.SubUserDetail = objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId.MyTextData Then
                strSubUserId = objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId.SubUserBackOfficeId
            Else                'this scenario will occur when the user enters the UCC in that case we can place the order after first checking the current user credentials are same as that of the orders'current user or not
                strSubUserId = objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId.MyTextData
            End If

            ' When sub-user validation is on, a non-PRO order may not name the logged-in user's
            ' own id. The comparison is trimmed and case-insensitive.
            If MyCurrentUserData.ValidateSubUserId = True AndAlso MyCurrentUser.UserLoginId.Trim.ToUpper = strSubUserId.Trim.ToUpper AndAlso (Me.cmbAccType.Text <> Constants.General.PRO) Then
                strErrorMessage = GT300
                pstrError = strErrorMessage
                objMultiLegOrderEntryControl.GetTxtInstrumentPortFolBrokerId().Focus()
                Return False
            End If
            ' A non-PRO account may not be combined with the risk-management choice GT288.
            If (Me.cmbAccType.Text <> Constants.General.PRO) AndAlso (Me.cmbRiskManagement.Text = GT288) Then
                strErrorMessage = GT290
                pstrError = strErrorMessage
                Me.cmbRiskManagement.Focus()
                Return False
            End If
        Next







        ' Reached only after every visible leg has passed. If every control was skipped, the
        ' method still returns True.
        Return True
    End Function

    Public Function validateForProtPercentage(ByVal ContractInfo As ContractBase, ByVal plngProtper As Double, ByRef pstrError As String) As Boolean
        Return True
    End Function


#End Region
End Class
