' Validates the derivatives order in m_objOrdInfo before it is sent, as one long chain of checks
' in a fixed order: token and exchange, volume, the quantity and value limits read from
' m_strDefaultSetting, disclosed quantity, price and trigger format, protection percentage, the
' global order-value cap, tick sizes, the trigger-to-limit direction, lot multiples and the client
' code. The market and exchange selectors decide which checks run. The chain stops at the first
' failure, writes a message to pstrError, usually focuses the offending control and returns False.
' It returns True only when every check passes. m_objOrdInfo, its ContractInfo and
' m_strDefaultSetting must be filled before ValidateOrderContract is called.
Imports Utilities
Imports Utilities.UtilityValidateChar
Imports Constants

Partial Public Class frmFastOrderEntryPanel
    Inherits GUI.cmpForm


    ''' <summary>
    ''' The order being checked. Volume, DisclosedVolume, Price and TriggerPrice are read as text
    ''' and parsed with Long.Parse, CLng or CDbl, so they must hold numbers once they are non-empty.
    ''' </summary>
    Private m_objOrdInfo As OrderEntry.DerivativesOrderInfo

    ''' <summary>
    ''' Market selector, compared only against the General.MKT_* constants. It holds an Integer
    ''' despite its prefix.
    ''' </summary>
    Private m_strMarketType As Integer
    ''' <summary>
    ''' Exchange selector, compared only against the General.EX_* constants. Together with the
    ''' market selector it picks which rules apply.
    ''' </summary>
    Private m_intExchangeType As Integer


#Region " _______________________ Properties ________________________ "

    ''' <summary>
    ''' Panel settings read by position: 3 is the minimum quantity, 2 the maximum quantity, 4 the
    ''' maximum order value and 21 the protection percentage. The array must reach index 21, and
    ''' those entries must not be Nothing, because each one is trimmed before it is tested.
    ''' </summary>
    Private m_strDefaultSetting() As String

#End Region


#Region " _______________________ PublicProcedures ________________________ "


    ''' <summary>
    ''' Runs the checks in order and returns at the first failure. When pblnAllowQtyAboveMaxQty is
    ''' set, only the volume check against the maximum quantity is skipped.
    ''' pblnAllowValueAboveMaxValue skips both order-value limits, and pblncheckProtPercn False
    ''' skips the protection-percentage check.
    ''' </summary>
    Public Function ValidateOrderContract(ByRef pstrError As String, _
            Optional ByRef pintPropertyId As Integer = 0, _
            Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, _
            Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, _
            Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean

        Dim decPvOrdQty, decOrdQty As Decimal
        Dim intTempVal As Long
        Dim intTempPrice As Long
        Dim strValResult As String
        Dim lngOrderValue As Long

        Dim dblValueLotSize As Double = 10
        ' The outer test holds for the derivative, currency, commodities and SLB markets. Inside
        ' it, tokens of 10000000 or more are refused for USE or ZALVITRO outside the currency market.
        If Not ((m_strMarketType <> General.MKT_DERIVATIVE_VALUE) AndAlso _
            (m_strMarketType <> General.MKT_CURRENCY_VALUE) AndAlso _
            (m_strMarketType <> General.MKT_COMMODITIES_VALUE)) OrElse _
            (m_strMarketType = General.MKT_SLB_VALUE) Then

            If (m_strMarketType <> General.MKT_CURRENCY_VALUE AndAlso (m_intExchangeType = General.EX_USE_VALUE OrElse m_intExchangeType = General.EX_ZALVITRO_VALUE)) Then
                If m_objOrdInfo.Token >= 10000000 Then
                    strValResult = FastOrderEntryMessages.NoRecordExchange()
                    pstrError = strValResult
                    Return False

                End If

            End If

        End If

        ' The volume must pass ValidateVolume with an upper bound of 9999999999. Its reply is
        ' compared with the OK message without regard to case, so any other text is treated as the
        ' error.
        strValResult = ValidateVolume(m_objOrdInfo.Volume, 9999999999, 1, 0, False)
        If strValResult.Trim.ToUpper <> FastOrderEntryMessages.OK.ToUpper Then
            pstrError = FastOrderEntryMessages.VolumePrefix & strValResult
            grpOrderEntry.Focus()
            Return False
        End If

        Dim strFieldLogicResult As String

        ' Each limit follows the same pattern. It starts from the NoLogicCode placeholder and
        ' takes the setting only if the setting is non-blank. A value still equal to the
        ' placeholder becomes NoDefaultSet. A limit is enforced only when the final text is
        ' numeric and positive.
        strFieldLogicResult = FastOrderEntryMessages.NoLogicCode

        If Not String.IsNullOrEmpty(m_strDefaultSetting(3).Trim) Then
            strFieldLogicResult = m_strDefaultSetting(3).Trim
        End If

        If strFieldLogicResult.Trim = FastOrderEntryMessages.NoLogicCode Then
            strFieldLogicResult = FastOrderEntryMessages.NoDefaultSet
        End If

        If IsNumeric(strFieldLogicResult) Then
            If CLng(strFieldLogicResult) > 0 Then
                ' Minimum quantity. For example, a setting of 500 with a volume of 300 fails here,
                ' because 500 > 300.
                If CLng(strFieldLogicResult) > Long.Parse(m_objOrdInfo.Volume) Then
                    strValResult = FastOrderEntryMessages.MinOrderQtyPrefix & strFieldLogicResult & FastOrderEntryMessages.LimitSuffix
                    grpOrderEntry.Focus()
                    pstrError = strValResult
                    Return False
                End If
            End If
        End If

        ' Index 2 is the maximum quantity. It is used both for the volume below and, afterwards,
        ' for the disclosed volume.
        strFieldLogicResult = FastOrderEntryMessages.NoLogicCode

        If Not String.IsNullOrEmpty(m_strDefaultSetting(2).Trim) Then
            strFieldLogicResult = m_strDefaultSetting(2).Trim
        End If

        If strFieldLogicResult.Trim = FastOrderEntryMessages.NoLogicCode Then
            strFieldLogicResult = FastOrderEntryMessages.NoDefaultSet
        End If

        If IsNumeric(strFieldLogicResult) Then
            If CLng(strFieldLogicResult) > 0 Then
                If CLng(strFieldLogicResult) < Long.Parse(m_objOrdInfo.Volume) Then
                    ' Callers can let the volume pass above the maximum, but the disclosed-volume
                    ' check that follows has no such bypass.
                    If Not pblnAllowQtyAboveMaxQty Then
                        strValResult = FastOrderEntryMessages.MaxOrderQtyPrefix & strFieldLogicResult & FastOrderEntryMessages.LimitSuffix
                        pstrError = strValResult
                        grpOrderEntry.Focus()
                        Return False
                    End If

                End If
            End If
        End If

        If IsNumeric(strFieldLogicResult) Then
            If CLng(strFieldLogicResult) > 0 Then
                ' IsNumeric comes first, so an empty disclosed volume skips the maximum check
                ' instead of failing in Long.Parse.
                If IsNumeric(m_objOrdInfo.DisclosedVolume) AndAlso CLng(strFieldLogicResult) < Long.Parse(m_objOrdInfo.DisclosedVolume) Then
                    strValResult = FastOrderEntryMessages.MaxDisclosedQtyPrefix & strFieldLogicResult & FastOrderEntryMessages.LimitSuffix
                    pstrError = strValResult
                    DisclosedQtyDTF.Focus()
                    Return False
                End If
            End If
        End If

        ' Index 4 is the maximum order value, compared with price times volume.
        strFieldLogicResult = FastOrderEntryMessages.NoLogicCode

        If Not String.IsNullOrEmpty(m_strDefaultSetting(4).Trim) Then
            strFieldLogicResult = m_strDefaultSetting(4).Trim
        End If

        If strFieldLogicResult.Trim = FastOrderEntryMessages.NoLogicCode Then
            strFieldLogicResult = FastOrderEntryMessages.NoDefaultSet
        End If

        If IsNumeric(strFieldLogicResult) Then
            If CLng(strFieldLogicResult) > 0 AndAlso IsNumeric(m_objOrdInfo.Price) Then
                ' The product goes into a Long, so fractions are rounded. A price of 12.5 with a
                ' volume of 100 gives 1250, which fails against a setting of 1000 unless the value
                ' bypass is set.
                lngOrderValue = CDbl(m_objOrdInfo.Price) * CLng(m_objOrdInfo.Volume)
                If CDbl(strFieldLogicResult) < lngOrderValue AndAlso Not pblnAllowValueAboveMaxValue Then
                    strValResult = FastOrderEntryMessages.MaxOrderValueAllowedPrefix & _
                               Format(FastOrderEntryMessages.Currency(), CStr(CDbl(strFieldLogicResult))) & _
                               FastOrderEntryMessages.LimitSuffix
                    pstrError = strValResult
                    Return False
                End If
            End If
        End If

        ' Both texts must be non-blank before parsing. A disclosed volume of 150 against a volume
        ' of 100 fails here.
        If m_objOrdInfo.DisclosedVolume.Trim.Length > 0 AndAlso m_objOrdInfo.Volume.Trim.Length > 0 Then
            If Long.Parse(m_objOrdInfo.DisclosedVolume) > Long.Parse(m_objOrdInfo.Volume) Then
                pstrError = FastOrderEntryMessages.DisclosedVolumeMOreThanVolume
                DisclosedQtyDTF.Focus()
                Return False
            End If
        End If

        ' The lot-multiple rule for disclosed quantity skips MCX, DGCX, ZALVITRO and USE, and the
        ' commodities and currency markets.
        If m_intExchangeType <> General.EX_MCX_VALUE AndAlso m_intExchangeType <> General.EX_DGCX_VALUE AndAlso _
            m_intExchangeType <> General.EX_ZALVITRO_VALUE AndAlso _
             m_strMarketType <> General.MKT_COMMODITIES_VALUE AndAlso _
            (m_intExchangeType <> General.EX_USE_VALUE AndAlso m_strMarketType <> General.MKT_CURRENCY_VALUE) Then
            ' A disclosed volume that is empty or zero skips the lot rule. Otherwise it must
            ' divide evenly by the board lot. With a lot of 50, 120 leaves 20 and fails, while 150
            ' passes.
            If m_objOrdInfo.DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(m_objOrdInfo.DisclosedVolume) > 0 Then
                If (Long.Parse(m_objOrdInfo.DisclosedVolume) Mod Long.Parse(CStr(m_objOrdInfo.ContractInfo.BoardLotQuantity))) <> 0 Then
                    strValResult = FastOrderEntryMessages.DisclosedQtyMultipleOfLot & CStr(m_objOrdInfo.ContractInfo.BoardLotQuantity)
                    pstrError = strValResult
                    DisclosedQtyDTF.Focus()
                    Return False
                End If
            End If
        End If

        ' Minimum disclosed share as a percentage of volume: 25 for MCX or DGCX in commodities, 20
        ' for MCX in currency, 10 in every other case.
        If m_strMarketType = General.MKT_COMMODITIES_VALUE AndAlso ((m_intExchangeType = General.EX_MCX_VALUE) OrElse (m_intExchangeType = General.EX_DGCX_VALUE)) Then
            dblValueLotSize = 25
        ElseIf (m_strMarketType = General.MKT_CURRENCY_VALUE) AndAlso (m_intExchangeType = General.EX_MCX_VALUE) Then
            dblValueLotSize = 20
        Else
            dblValueLotSize = 10
        End If

        ' The ZALVITRO exchange has no minimum disclosed percentage.
        If m_intExchangeType <> General.EX_ZALVITRO_VALUE Then

            If m_objOrdInfo.DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(m_objOrdInfo.DisclosedVolume) > 0 Then
                ' Compared as Doubles. With a volume of 1000 at 10 percent the floor is 100, so a
                ' disclosed volume of 80 fails, while 100 passes.
                If Double.Parse(m_objOrdInfo.DisclosedVolume) < (Double.Parse(m_objOrdInfo.Volume) * (dblValueLotSize / 100)) Then
                    strValResult = FastOrderEntryMessages.DisclosedQtyAtLeastValuePrefix & dblValueLotSize & FastOrderEntryMessages.DisclosedQtyOfVolume & m_objOrdInfo.Volume & FastOrderEntryMessages.DisclosedQtySufffix
                    pstrError = strValResult
                    DisclosedQtyDTF.Focus()
                    Return False
                End If
            End If

        End If

        ' Currency prices allow 4 decimal places and every other market allows 2. The range
        ' -9999999999 to 9999999999 is the same in both cases.
        If m_strMarketType = General.MKT_CURRENCY_VALUE Then
            strValResult = ValidatePrice(m_objOrdInfo.Price, 9999999999, -9999999999, 4, True)
        Else
            strValResult = ValidatePrice(m_objOrdInfo.Price, 9999999999, -9999999999, 2, True)
        End If

        If strValResult.Trim.ToUpper <> FastOrderEntryMessages.OK.ToUpper Then
            txtPriceButtonsDTF.Focus()
            pstrError = strValResult
            Return False
        End If

        If m_intExchangeType = General.EX_ZALVITRO_VALUE Then
            ' This reads the on-screen order type and price text, not m_objOrdInfo. A ZALVITRO SL
            ' order entered with a zero price is refused.
            If ((cmbOrderTypeButtonsDTF.Text = General.ORDER_TYPE_SL) AndAlso (txtPriceButtonsDTF.Text = 0)) Then
                pstrError = FastOrderEntryMessages.PriceCannotBeZero
                Return False
            End If
        End If

        Dim dblProtPercen As Double = 0.0
        If (Not String.IsNullOrEmpty(m_strDefaultSetting(21).Trim)) Then
            ' The setting text is converted to Double on assignment. A blank setting leaves 0,
            ' which disables the panel-level check further down.
            dblProtPercen = m_strDefaultSetting(21)
        End If

        If pblncheckProtPercn Then
            ' Protection checks skip ZALVITRO and the derivative and currency markets, and need a
            ' positive price.
            If ((m_intExchangeType <> General.EX_ZALVITRO_VALUE) AndAlso (m_strMarketType <> General.MKT_DERIVATIVE_VALUE _
                 AndAlso m_strMarketType <> General.MKT_CURRENCY_VALUE)) Then

                If (IsNumeric(m_objOrdInfo.Price) AndAlso CDbl(m_objOrdInfo.Price) > 0) Then
                    ' When the contract carries default order settings, its defaultProtPer is
                    ' used, and only if that value is numeric. Otherwise the panel percentage at
                    ' index 21 applies, and only when it is positive. pstrError is handed to
                    ' validateForProtPercentage, and a False result ends validation.
                    If (m_objOrdInfo.ContractInfo.IsDefaultOrdSettings) Then

                        If (IsNumeric(m_objOrdInfo.ContractInfo.defaultProtPer)) Then
                            If Not validateForProtPercentage(CDbl(m_objOrdInfo.ContractInfo.defaultProtPer), pstrError) Then
                                Return False
                            End If
                        End If

                    Else
                        If dblProtPercen > 0 Then
                            If Not validateForProtPercentage(dblProtPercen, pstrError) Then
                                Return False
                            End If
                        End If
                    End If

                End If
            End If
        End If

        ' The global cap applies only when gMaxOrderValueAmount is numeric. The price text is
        ' scaled through ShiftDecimalInText by 4 places for currency and 2 otherwise, then
        ' multiplied by volume. For USE in currency, the product is also multiplied by the board
        ' lot and divided by 100.
        If IsNumeric(gMaxOrderValueAmount) Then
            If (m_strMarketType = General.MKT_CURRENCY_VALUE) Then
                If (m_intExchangeType = General.EX_USE_VALUE) Then
                    lngOrderValue = CLng(Long.Parse(ShiftDecimalInText(m_objOrdInfo.Price, 4)) * Long.Parse(m_objOrdInfo.Volume) * m_objOrdInfo.ContractInfo.BoardLotQuantity / 100)
                Else
                    lngOrderValue = Long.Parse(ShiftDecimalInText(m_objOrdInfo.Price, 4)) * Long.Parse(m_objOrdInfo.Volume)
                End If
            Else
                lngOrderValue = Long.Parse(ShiftDecimalInText(m_objOrdInfo.Price, 2)) * Long.Parse(m_objOrdInfo.Volume)
            End If

            ' The limit is shown in the message divided by 100, and the same bypass flag as the
            ' settings-based value limit applies.
            If (CLng(gMaxOrderValueAmount) < lngOrderValue) AndAlso Not pblnAllowValueAboveMaxValue Then
                strValResult = FastOrderEntryMessages.ExceedValuePrefex & _
                                 Format(FastOrderEntryMessages.Currency(), CStr(CLng(gMaxOrderValueAmount) / 100)) & FastOrderEntryMessages.LimitSuffix

                pstrError = strValResult
                txtPriceButtonsDTF.Focus()
                Return False
            End If

        End If

        ' This runs only for NSE, NCDEX, NMCE, ZALVITRO or USE.
        If Not (m_intExchangeType <> General.EX_NSE_VALUE AndAlso m_intExchangeType <> General.EX_NCDEX_VALUE AndAlso m_intExchangeType <> General.EX_NMCE_VALUE AndAlso m_intExchangeType <> General.EX_ZALVITRO_VALUE) OrElse (m_intExchangeType = General.EX_USE_VALUE) Then
            ' The price must fall on the contract's tick. It is scaled by 7 places for currency,
            ' by 4 for ZALVITRO or NSE commodities and by 2 otherwise, then tested with Mod
            ' TickSize. For example, a scaled 10123 against a tick of 5 leaves 3 and fails. Empty
            ' or non-positive prices skip the test.
            If (m_objOrdInfo.Price.Length > 0) AndAlso (CDbl(m_objOrdInfo.Price.Trim) > 0) Then
                If m_strMarketType = General.MKT_CURRENCY_VALUE Then
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.Price, 7)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        ' The tick is divided back by the same power of ten so that the message
                        ' shows it in price units. The 2-place branch shows the raw tick instead.
                        strValResult = FastOrderEntryMessages.TickSizePrefex & m_objOrdInfo.ContractInfo.TickSize / (10 ^ 7) & FastOrderEntryMessages.TickSizeSuffix
                        pstrError = strValResult
                        txtPriceButtonsDTF.Focus()
                        Return False
                    End If
                ElseIf (m_intExchangeType = General.EX_ZALVITRO_VALUE OrElse m_intExchangeType = General.EX_NSE_VALUE) AndAlso m_strMarketType = General.MKT_COMMODITIES_VALUE Then
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.Price, 4)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        strValResult = FastOrderEntryMessages.TickSizePrefex & m_objOrdInfo.ContractInfo.TickSize / (10 ^ 4) & FastOrderEntryMessages.TickSizeSuffix
                        pstrError = strValResult
                        txtPriceButtonsDTF.Focus()
                        Return False
                    End If
                Else
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.Price, 2)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        strValResult = FastOrderEntryMessages.TickSizePrefex & m_objOrdInfo.ContractInfo.TickSize & FastOrderEntryMessages.RecordPriceActualPrice
                        pstrError = strValResult
                        txtPriceButtonsDTF.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        ' NMCE trigger prices must lie between 0 and 99.9 with up to 4 decimals. Elsewhere they
        ' use the same range and decimal places as the limit price.
        If m_intExchangeType = General.EX_NMCE_VALUE Then
            strValResult = ValidatePrice(m_objOrdInfo.TriggerPrice, 99.9, 0, 4, True)
        Else
            If m_strMarketType = General.MKT_CURRENCY_VALUE Then
                strValResult = ValidatePrice(m_objOrdInfo.TriggerPrice, 9999999999, -9999999999, 4, True)
            Else
                strValResult = ValidatePrice(m_objOrdInfo.TriggerPrice, 9999999999, -9999999999, 2, True)
            End If
        End If
        If strValResult.Trim.ToUpper <> FastOrderEntryMessages.OK.ToUpper Then
            pstrError = strValResult
            txtTriggerPriceButtonsDTF.Focus()
            Return False
        End If

        ' Both stop-loss order types need a trigger price that is present and non-zero.
        If (m_objOrdInfo.OrderType = General.ORDER_TYPE_STOPLOSS_NONCONV_VALUE) OrElse (m_objOrdInfo.OrderType = General.ORDER_TYPE_SL_VALUE) Then
            If (m_objOrdInfo.TriggerPrice.Length = 0) OrElse (CDbl(m_objOrdInfo.TriggerPrice.Trim) = 0) Then
                strValResult = FastOrderEntryMessages.TriggerPriceCannotBeZero()
                pstrError = strValResult
                txtTriggerPriceButtonsDTF.Focus()
                Return False
            End If
        End If

        ' For ZALVITRO OCO orders the direction is the reverse of the check below. A sell trigger must
        ' not exceed the limit price, and a buy trigger must not fall below it.
        If (m_intExchangeType = General.EX_ZALVITRO_VALUE And m_objOrdInfo.OrderType = General.ORDER_TYPE_OCO_VALUE) Then
            If (m_objOrdInfo.TriggerPrice.Length > 0) Then
                ' Trigger and price are compared as whole hundredths held in Longs. A trigger of
                ' zero skips the check, and a trigger given with an empty price fails as a blank
                ' limit price.
                intTempVal = CDbl(m_objOrdInfo.TriggerPrice) * 100
                If (intTempVal > 0) Then
                    If (m_objOrdInfo.Price.Length > 0) Then
                        intTempPrice = (CDbl(m_objOrdInfo.Price) * 100)
                        If (intTempPrice <> 0) Then
                            If (m_objOrdInfo.BuySellIndicator.ToUpper = General.SELL.ToUpper) Then
                                If (intTempVal > intTempPrice) Then
                                    strValResult = FastOrderEntryMessages.limitPriceGerater
                                    pstrError = strValResult
                                    txtTriggerPriceButtonsDTF.Focus()
                                    Return False
                                End If
                            Else
                                If (intTempVal < intTempPrice) Then
                                    strValResult = FastOrderEntryMessages.limitPriceLess
                                    pstrError = strValResult
                                    txtTriggerPriceButtonsDTF.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strValResult = FastOrderEntryMessages.limitPriceBlank
                        pstrError = strValResult
                        txtTriggerPriceButtonsDTF.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        ' Outside NMCE, ZALVITRO and USE, a buy trigger must not exceed the limit price and a sell
        ' trigger must not fall below it. For example, a buy at 100 with a trigger of 101 compares
        ' 10100 > 10000 and fails.
        If ((m_intExchangeType <> General.EX_NMCE_VALUE) AndAlso (m_intExchangeType <> General.EX_ZALVITRO_VALUE) AndAlso (m_intExchangeType <> General.EX_USE_VALUE)) Then
            If (m_objOrdInfo.TriggerPrice.Length > 0) Then
                intTempVal = CDbl(m_objOrdInfo.TriggerPrice) * 100
                If (intTempVal > 0) Then
                    If (m_objOrdInfo.Price.Length > 0) Then
                        intTempPrice = (CDbl(m_objOrdInfo.Price) * 100)
                        If (intTempPrice <> 0) Then
                            If (m_objOrdInfo.BuySellIndicator.ToUpper = General.BUY.ToUpper) Then
                                If (intTempVal > intTempPrice) Then
                                    strValResult = FastOrderEntryMessages.limitPriceGerater
                                    pstrError = strValResult
                                    txtTriggerPriceButtonsDTF.Focus()
                                    Return False
                                End If
                            Else
                                If (intTempVal < intTempPrice) Then
                                    strValResult = FastOrderEntryMessages.limitPriceLess
                                    pstrError = strValResult
                                    txtTriggerPriceButtonsDTF.Focus()
                                    Return False
                                End If
                            End If
                        End If
                    Else
                        strValResult = FastOrderEntryMessages.limitPriceBlank
                        pstrError = strValResult
                        txtTriggerPriceButtonsDTF.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        ' The trigger price goes through the same tick rule and scaling as the limit price, but
        ' any non-empty trigger is tested, including zero.
        If Not (m_intExchangeType <> General.EX_NSE_VALUE AndAlso m_intExchangeType <> General.EX_NCDEX_VALUE AndAlso m_intExchangeType <> General.EX_NMCE_VALUE AndAlso m_intExchangeType <> General.EX_ZALVITRO_VALUE) OrElse (m_intExchangeType = General.EX_USE_VALUE) Then
            If m_objOrdInfo.TriggerPrice.Length > 0 Then
                If m_strMarketType = General.MKT_CURRENCY_VALUE Then
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.TriggerPrice, 7)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        strValResult = FastOrderEntryMessages.trigerPriceDecimal & (m_objOrdInfo.ContractInfo.TickSize / (10 ^ 7)) & FastOrderEntryMessages.TickSizeSuffix
                        pstrError = strValResult
                        txtTriggerPriceButtonsDTF.Focus()
                        Return False
                    End If
                ElseIf (m_intExchangeType = General.EX_ZALVITRO_VALUE OrElse m_intExchangeType = General.EX_NSE_VALUE) AndAlso m_strMarketType = General.MKT_COMMODITIES_VALUE Then
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.TriggerPrice, 4)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        strValResult = FastOrderEntryMessages.trigerPriceDecimal & (m_objOrdInfo.ContractInfo.TickSize / (10 ^ 4)) & FastOrderEntryMessages.TriggerTickSizeSuffix
                        pstrError = strValResult
                        txtTriggerPriceButtonsDTF.Focus()
                        Return False
                    End If
                Else
                    If (CLng(ShiftDecimalInText(m_objOrdInfo.TriggerPrice, 2)) Mod m_objOrdInfo.ContractInfo.TickSize) <> 0 Then
                        strValResult = FastOrderEntryMessages.trigerPriceDecimal & m_objOrdInfo.ContractInfo.TickSize & FastOrderEntryMessages.RecordPriceActualPrice
                        pstrError = strValResult
                        txtTriggerPriceButtonsDTF.Focus()
                        Return False
                    End If
                End If
            End If
        End If

        ' This is true for every exchange except MCX and DGCX. For those two it holds only outside
        ' the commodities and currency markets, since MCX and DGCX already differ from ZALVITRO.
        If (m_intExchangeType <> General.EX_MCX_VALUE AndAlso m_intExchangeType <> General.EX_DGCX_VALUE) OrElse _
            (m_intExchangeType <> General.EX_ZALVITRO_VALUE AndAlso m_strMarketType <> General.MKT_COMMODITIES_VALUE AndAlso _
             m_strMarketType <> General.MKT_CURRENCY_VALUE) Then

            ' The volume text is converted to Decimal on assignment and must be a whole multiple
            ' of the board lot. A volume of 75 with a lot of 50 leaves 25 and fails.
            decOrdQty = m_objOrdInfo.Volume
            decPvOrdQty = m_objOrdInfo.ContractInfo.BoardLotQuantity

            If Decimal.Remainder(decOrdQty, decPvOrdQty) <> 0 Then
                strValResult = FastOrderEntryMessages.RecordOrderQty & CStr(decPvOrdQty)
                grpOrderEntry.Focus()
                pstrError = strValResult
                Return False
            End If

        End If

        ' A client code is always required. When gblnPreventProOrder is set, a client code that
        ' matches the login id, ignoring case, is refused unless the order is flagged as a pro
        ' order.
        If m_objOrdInfo.BackOfficeId.Trim.Length = 0 Then
            strValResult = FastOrderEntryMessages.EnterClientCode()
            pstrError = strValResult
            CType(cmbBODP, Control).Focus()
            Return False
        ElseIf gblnPreventProOrder AndAlso (gObjUserInfo.UserLoginId.Trim.ToUpper = m_objOrdInfo.BackOfficeId.Trim.ToUpper AndAlso Not m_objOrdInfo.ProClientIndicator) Then
            strValResult = FastOrderEntryMessages.ProOrderNotPermitted
            pstrError = strValResult
            CType(cmbBODP, Control).Focus()
            Return False
        End If

        ' Reached only after every applicable check has passed, so pstrError is not written on
        ' success.
        Return True

    End Function

#End Region


End Class
