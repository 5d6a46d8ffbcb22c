' Rebuilds one net-position row of frmListNetPosition from a delimited message and returns it with
' derived quantities, amounts, average rates and profit figures written back into its fields.
' ReCalculateValues reads the header fields and fetches the start-of-day carry-forward figures
' from StartOfDayPositions. It then takes one of two paths: a Select on the field-8 code, or, when
' pblnCreateIntra is set, a single branch that always uses fields 17–20. Every path leaves its
' results in the form-level m-prefixed fields, which a shared tail scales per market type, formats
' and writes back through the same RecordHelper. The form-level fields are shared state, so the
' numbers depend on the order of steps inside the method.
Imports ZALRORO
Imports GUI
Imports RecordSplitter
Imports Infrastructure
Imports AppGlobals
Imports AppText

Partial Public Class frmListNetPosition
    Inherits cmpForm

    Implements IBaseForm

#Region "Methods"
    ''' <summary>
    ''' Parses pstrMsg, recomputes the position values and returns the same RecordHelper with its
    ''' fields rewritten. pintTotalRecinData is ByRef and is zeroed and incremented only when
    ''' pblnCreateIntra is False. It counts how many rows, zero to two, the first Case group says
    ''' the record yields. With pblnCreateIntra True, the caller's value is left untouched. On any
    ''' exception the helper is still returned, holding whatever fields had been set before the
    ''' failure.
    ''' </summary>
    Public Function ReCalculateValues(ByVal pstrMsg As String, ByVal pblnCreateIntra As Boolean, ByRef pintTotalRecinData As Short) As RecordHelper
        ' Runs before any field is read, so the form-level position fields go through that reset
        ' before this record is processed. Several branches below assign only some of those
        ' fields.
        ClearPositionValues()
        ' The local rates and quantities start at zero and are only assigned when their divisor is
        ' positive. A side with no quantity therefore contributes a rate of 0 to the profit
        ' formulas further down.
        Dim dblCurrentNetPrice As Double = 0
        Dim dblSellPrice As Double = 0
        Dim lngFinalNetQty As Long = 0
        Dim dblFinalNetBuyRate As Double = 0
        Dim dblFinalNetSellRate As Double = 0
        Dim dblIntraDayProfit As Double = 0.0
        Dim dblNetQtyBuyPrice As Double = 0.0
        Dim dblNetQtySellPrice As Double = 0.0
        ' Every getField and setField below addresses record 0 of this helper. The helper is
        ' created outside the Try, so it can always be returned.
        Dim objRecordHelper As RecordHelper = New RecordHelper(pstrMsg)

        ' CShort, CLng and CDbl throw on non-numeric field text. The Catch then logs the error and
        ' the method returns the helper only partly updated.
        Try
            mstrExchangeCode = objRecordHelper.getField(0, 3)
            mstrMarketType = objRecordHelper.getField(0, 6)
            mstrTraderAccountNo = objRecordHelper.getField(0, 7)
            ' This code drives both the carry-forward product choice and the Select below. A code
            ' that matches no Case leaves the quantity and amount fields as they were when the
            ' Select was entered.
            mintBuyOrSell = CShort(objRecordHelper.getField(0, 8))
            mstrOrderBookType = objRecordHelper.getField(0, 4)
            mstrSymbolToken = objRecordHelper.getField(0, 58)

            mstrSegmentfromExchange = objRecordHelper.getField(0, 47)
            ' The raw segment value is replaced by its display string and written back into field
            ' 47 in place, so callers see the converted text rather than the original code.
            mstrSegmentfromExchange = GlobalVariables.objCommonFunctions.GetSegmentString(mstrSegmentfromExchange)
            objRecordHelper.setField(0, 47, mstrSegmentfromExchange)
            ' Field 9 receives the display string for the exchange code read from field 3.
            objRecordHelper.setField(0, 9, GlobalVariables.objCommonFunctions.GetExchangeString(mstrExchangeCode))
            mdblClosingPrice = CDbl(objRecordHelper.getField(0, 33))
            ' Field 33 is divided by 10000, so 1234500 becomes 123.45. The value is overwritten
            ' with the realised profit/loss before field 33 is written back, so this result never
            ' reaches the output.
            mdblClosingPrice = mdblClosingPrice / 10000

            ' Codes 2 through 6 look up carry-forward data under the current product and every
            ' other code uses the selected product. This choice is independent of the product
            ' label assigned to the row later.
            If (mintBuyOrSell = 4) OrElse (mintBuyOrSell = 3) OrElse (mintBuyOrSell = 6) OrElse (mintBuyOrSell = 2) OrElse (mintBuyOrSell = 5) Then
                moCarryForwardData = StartOfDayPositions.getSDBSQtyNAmnt(mstrOrderBookType, mstrExchangeCode, mstrMarketType, mstrTraderAccountNo, mstrSymbolToken, TextValues.GetCurrentProduct())
            Else
                moCarryForwardData = StartOfDayPositions.getSDBSQtyNAmnt(mstrOrderBookType, mstrExchangeCode, mstrMarketType, mstrTraderAccountNo, mstrSymbolToken, TextValues.GetSelectedProduct())
            End If

            ' Start-of-day nets are buy minus sell. With SD buy 100 / 1,000,000 and SD sell 40 /
            ' 380,000, net qty is 60 and net amount is 620,000. A positive net qty means an
            ' opening long and a negative one an opening short.
            mintTotal_SD_Net_Amount = moCarryForwardData.SDBuyAmount - moCarryForwardData.SDSellAmount
            mintTotal_SD_Net_Qty = moCarryForwardData.SDBuyQuantity - moCarryForwardData.SDSellQuantity
            Dim blnDoublePosition As Boolean
            Dim strTemp1 As String
            Dim strTemp2 As String

            ' The False path picks fields and labels by the record's code. The True path always
            ' uses the day fields 17–20 and labels the row with the current product.
            If (pblnCreateIntra = False) Then
                ' The counter is reset only on this path. It reaches 2 when the first Case group
                ' finds both carry-forward or exercise activity and day activity.
                pintTotalRecinData = 0

                Select Case mintBuyOrSell
                    ' This group can stand for two display rows. blnDoublePosition records whether
                    ' the exercise/carry-forward figures were used; if not, the day fields replace
                    ' them further down.
                    Case 1, 7, 19, 20
                        blnDoublePosition = False

                        'If BuyExercise Qty>0 then BuyQty,Amt,Rate else If BuyQty>0 then BuyQty, Amt,Rate
                        'If SellExercise Qty>0 then SellQty,Amt,Rate else If SellQty>0 then SellQty,Amt,Rate
                        '(To avoid the display of 0 values in Buy/Sell-SqQty/SqAmt/Rate.)
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 21))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 23))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 22))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 24))
                        ' The day quantities are read only to decide whether a second row is
                        ' counted. Their amounts are read later, and only when the fallback runs.
                        mintDayBuyQty = CLng(objRecordHelper.getField(0, 17))
                        mintDaySellQty = CLng(objRecordHelper.getField(0, 19))

                        ' Any exercise quantity, or any start-of-day quantity on either side,
                        ' makes this record use the exercise fields 21–24 instead of the day
                        ' fields.
                        If (mintBuy_Excercise_Qty > 0) OrElse (mintSell_Excercise_Qty > 0) OrElse (moCarryForwardData.SDBuyQuantity > 0) OrElse (moCarryForwardData.SDSellQuantity > 0) Then
                            mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount
                            ' mintTotalNetQty is the plain exercise difference, while mintNetQty
                            ' also removes the start-of-day net. Buy 150 and sell 40 with SD net
                            ' 60 give 110 and 50.
                            mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty
                            mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                            mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount
                            '  Net Quantity= BuyQty-SellQty
                            ' Net Amount= BuyAmt-Sellamt
                            If mintTotal_SD_Net_Qty >= 0 Then
                                ' For an opening long, the buy side is reduced by the carried
                                ' quantity and cost. Buy 150 for 1,600,000 with SD net 60 /
                                ' 620,000 leaves 90 units at (1,600,000 − 620,000) / 90 ≈
                                ' 10,888.89. The sell rate stays a plain average.
                                lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                                If lngFinalNetQty > 0 Then
                                    dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                                End If
                                If mintSell_Excercise_Qty > 0 Then
                                    dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                                End If
                            Else
                                ' For an opening short, the mirror case applies. The absolute SD
                                ' net qty and amount are taken off the sell side, and the buy rate
                                ' is a plain average.
                                lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                                If lngFinalNetQty > 0 Then
                                    dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                                End If
                                If mintBuy_Excercise_Qty > 0 Then
                                    dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                                End If
                            End If
                            mstrPriceUnit = TextValues.GetSelectedProduct()
                            mstrBuyorSell = TextValues.GetSelectedProductName()
                            ' This marks that the exercise/carry-forward figures were used, so the
                            ' day-field fallback below is skipped.
                            blnDoublePosition = True
                            pintTotalRecinData = pintTotalRecinData + 1
                        End If
                        ' Code 19 forces the selected-product label and suppresses the fallback
                        ' even when the condition above was false. Code 20 only switches the label
                        ' to the current product and leaves blnDoublePosition as it was.
                        If mintBuyOrSell = 19 Then
                            mstrPriceUnit = TextValues.GetSelectedProduct()
                            mstrBuyorSell = TextValues.GetSelectedProductName()
                            blnDoublePosition = True
                        ElseIf mintBuyOrSell = 20 Then
                            mstrPriceUnit = TextValues.GetCurrentProduct()
                            mstrBuyorSell = TextValues.GetCurrentProductName()
                        End If
                        ' Day activity on either side counts as a second row, independent of
                        ' whether the first one was counted.
                        If (mintDayBuyQty > 0 OrElse mintDaySellQty > 0) Then
                            pintTotalRecinData = pintTotalRecinData + 1
                        End If
                        ' The fallback rebuilds every net and rate from the day fields 17–20 when
                        ' no exercise or carry-forward activity was found. It still nets against
                        ' the start-of-day figures when computing the final rates.
                        If blnDoublePosition = False Then

                            mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                            mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                            mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18))
                            mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20))
                            mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount
                            mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty
                            ' Unlike the exercise path, this net qty is not reduced by the
                            ' start-of-day net, so mintNetQty equals mintTotalNetQty here.
                            mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty
                            mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount
                            If mintTotal_SD_Net_Qty >= 0 Then
                                lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                                If lngFinalNetQty > 0 Then
                                    dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                                End If
                                If mintSell_Excercise_Qty > 0 Then
                                    dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                                End If
                            Else
                                lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                                If lngFinalNetQty > 0 Then
                                    dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                                End If
                                If mintBuy_Excercise_Qty > 0 Then
                                    dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                                End If
                            End If
                            mstrPriceUnit = TextValues.GetCurrentProduct()
                            mstrBuyorSell = TextValues.GetCurrentProductName()
                        End If
                    ' Code 4 reads the exercise fields, which include the start-of-day side
                    ' totals. It computes the final rates on those totals, then strips the
                    ' carry-forward so only the day's trades remain in the side fields.
                    Case 4
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 21))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 23))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 22))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 24))
                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount
                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If
                        ' Stripping happens after the rate calculation, which needs the gross
                        ' figures. Swapping the order would subtract the carry-forward twice in
                        ' the final rates.
                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        ' Adding the SD net back restores the gross difference. Gross buy 150 and
                        ' sell 40 with SD 100/0 become 50 and 40, and 50 − 40 + 100 = 110 = 150 −
                        ' 40.
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty
                        mstrPriceUnit = TextValues.GetCurrentProduct()
                        mstrBuyorSell = TextValues.GetCurrentProductName()

                    ' Code 15 takes quantities and amounts from the day fields but follows the
                    ' same net-then-strip sequence as code 4. Only the unsettled-sale label
                    ' differs.
                    Case 15
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If
                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetUnsettledSaleProduct()
                        mstrBuyorSell = TextValues.GetUnsettledSaleProductName()

                    ' Code 16 matches code 15 step for step and differs only in the unsettled
                    ' buy-exercise label.
                    Case 16
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetUnsettledBuyExProduct()
                        mstrBuyorSell = TextValues.GetUnsettledBuyExProductName()

                    ' Codes 3 and 6 pair the day quantities (fields 17, 19) with the exercise
                    ' amounts (fields 22, 24). The averages below therefore divide amounts and
                    ' quantities taken from different field pairs.
                    Case 3, 6
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 22))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 24))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetCurrentProduct()
                        mstrBuyorSell = TextValues.GetCurrentProductName()

                    ' Codes 2 and 5 use the day fields for both quantity and amount and label the
                    ' row with the current product.
                    Case 2, 5
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty
                        mstrPriceUnit = TextValues.GetCurrentProduct()
                        mstrBuyorSell = TextValues.GetCurrentProductName()

                    ' Codes 10 and 13 repeat the 2/5 calculation but carry the selected-product
                    ' label.
                    Case 10, 13
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetSelectedProduct()
                        mstrBuyorSell = TextValues.GetSelectedProductName()

                    ' Code 12 repeats the code-4 calculation on exercise fields 21–24 but carries
                    ' the selected-product label.
                    Case 12
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 21))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 23))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 22))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 24))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetSelectedProduct()
                        mstrBuyorSell = TextValues.GetSelectedProductName()

                    ' Codes 11 and 14 repeat the 3/6 mixed-field calculation with the
                    ' selected-product label.
                    Case 11, 14
                        mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17))
                        mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19))
                        mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 22))
                        mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 24))

                        mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                        mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                        If mintTotal_SD_Net_Qty >= 0 Then
                            lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty
                            If lngFinalNetQty > 0 Then
                                dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty
                            End If
                            If mintSell_Excercise_Qty > 0 Then
                                dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty
                            End If
                        Else
                            lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                            If lngFinalNetQty > 0 Then
                                dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty
                            End If
                            If mintBuy_Excercise_Qty > 0 Then
                                dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty
                            End If
                        End If

                        mintBuy_Excercise_Qty = mintBuy_Excercise_Qty - moCarryForwardData.SDBuyQuantity
                        mdblBuy_Excercise_Amount = mdblBuy_Excercise_Amount - moCarryForwardData.SDBuyAmount
                        mintSell_Excercise_Qty = mintSell_Excercise_Qty - moCarryForwardData.SDSellQuantity
                        mdblSell_Excercise_Amount = mdblSell_Excercise_Amount - moCarryForwardData.SDSellAmount
                        mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount + mintTotal_SD_Net_Amount
                        mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty + mintTotal_SD_Net_Qty

                        mstrPriceUnit = TextValues.GetSelectedProduct()
                        mstrBuyorSell = TextValues.GetSelectedProductName()

                End Select

            Else
                ' *********Extracting the Quantity, average rate and Amount for the record
                ' *********From the paramter message

                mintBuy_Excercise_Qty = CLng(objRecordHelper.getField(0, 17)) ' Buy qty being extracted from the msg
                mintSell_Excercise_Qty = CLng(objRecordHelper.getField(0, 19)) ' sell qty being extracted from the msg
                mdblBuy_Excercise_Amount = CDbl(objRecordHelper.getField(0, 18)) ' buy amount being extracted from the msg
                mdblSell_Excercise_Amount = CDbl(objRecordHelper.getField(0, 20)) ' sell amount being extracted from the msg

                mdblTotal_Sell_Amount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount  '  Net Amount = BuyAmt - SellAmt
                mintTotalNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty ' Net Qty= Buy Qty - Sell Qty

                ' In this path the side fields are never stripped of the carry-forward. Only
                ' mintNetQty and mdblNetAmount are reduced by the start-of-day net, while the
                ' Total values stay gross.
                mintNetQty = mintBuy_Excercise_Qty - mintSell_Excercise_Qty - mintTotal_SD_Net_Qty
                mdblNetAmount = mdblBuy_Excercise_Amount - mdblSell_Excercise_Amount - mintTotal_SD_Net_Amount

                If mintTotal_SD_Net_Qty >= 0 Then
                    lngFinalNetQty = mintBuy_Excercise_Qty - mintTotal_SD_Net_Qty

                    If lngFinalNetQty > 0 Then
                        dblFinalNetBuyRate = (mdblBuy_Excercise_Amount - mintTotal_SD_Net_Amount) / lngFinalNetQty ' calculating the average rate
                    End If
                    If mintSell_Excercise_Qty > 0 Then
                        dblFinalNetSellRate = mdblSell_Excercise_Amount / mintSell_Excercise_Qty 'calculating the average sell rate
                    End If
                Else
                    lngFinalNetQty = mintSell_Excercise_Qty - Math.Abs(mintTotal_SD_Net_Qty)
                    If lngFinalNetQty > 0 Then
                        dblFinalNetSellRate = (mdblSell_Excercise_Amount - Math.Abs(mintTotal_SD_Net_Amount)) / lngFinalNetQty 'calculating the average sell rate
                    End If
                    If mintBuy_Excercise_Qty > 0 Then
                        dblFinalNetBuyRate = mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty ' calculating the average rate
                    End If
                End If

                ' Rows built on this path are always labelled with the current product, whatever
                ' their code.
                mstrPriceUnit = TextValues.GetCurrentProduct()
                mstrBuyorSell = TextValues.GetCurrentProductName()
            End If
            ' Both price strings fall back to the default rate text if no branch below formats
            ' them.
            strTemp1 = TextValues.GetDefaultRate()
            strTemp2 = TextValues.GetDefaultRate()


            ' The per-side averages use whatever the branch left in the side fields, which is net
            ' of carry-forward in the stripping cases. A zero quantity leaves the average at 0.
            If mintBuy_Excercise_Qty > 0 Then
                dblNetQtyBuyPrice = CDbl(mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty)
            End If

            If mintSell_Excercise_Qty > 0 Then
                dblNetQtySellPrice = CDbl(mdblSell_Excercise_Amount / mintSell_Excercise_Qty)
            End If
            ' Realised profit is the matched quantity, the smaller side, times the spread between
            ' the average sell and buy prices. Buy 50 at 100 and sell 40 at 110 give 40 × (110 −
            ' 100) = 400.
            If (mintBuy_Excercise_Qty > mintSell_Excercise_Qty) Then
                mdblRealisedProfitLoss = CDbl(mintSell_Excercise_Qty * (dblNetQtySellPrice - dblNetQtyBuyPrice))
            Else
                mdblRealisedProfitLoss = CDbl(mintBuy_Excercise_Qty * (dblNetQtySellPrice - dblNetQtyBuyPrice))
            End If
            ' mdblClosingPrice is reused to hold the realised profit/loss. Its earlier value from
            ' field 33 is discarded, and field 33 is later written with this figure.
            mdblClosingPrice = mdblRealisedProfitLoss

            ' Intraday profit matches the carry-forward-adjusted quantity against the opposite
            ' side, using the smaller of the two, at the final rates. lngFinalNetQty 90 against
            ' sell 40 gives 40 × (sell rate − buy rate).
            If mintTotal_SD_Net_Qty >= 0 Then
                If (lngFinalNetQty > mintSell_Excercise_Qty) Then
                    dblIntraDayProfit = CDbl(mintSell_Excercise_Qty * (dblFinalNetSellRate - dblFinalNetBuyRate))
                Else
                    dblIntraDayProfit = CDbl(lngFinalNetQty * (dblFinalNetSellRate - dblFinalNetBuyRate))
                End If
            Else
                If (lngFinalNetQty > mintBuy_Excercise_Qty) Then
                    dblIntraDayProfit = CDbl(mintBuy_Excercise_Qty * (dblFinalNetSellRate - dblFinalNetBuyRate))
                Else
                    dblIntraDayProfit = CDbl(lngFinalNetQty * (dblFinalNetSellRate - dblFinalNetBuyRate))
                End If
            End If
            mdblIntraDayProfit = dblIntraDayProfit
            ' Field 20 is overwritten with the label here. Every getField(0, 20) read happens
            ' above, so this write must stay after them or the sell amount would be parsed from
            ' text.
            objRecordHelper.setField(0, 25, mstrPriceUnit)
            objRecordHelper.setField(0, 20, mstrBuyorSell)

            ' A flat position has its amount forced to 0. The net price then stays 0, because the
            ' division below is skipped for a zero quantity.
            If mintTotalNetQty = 0 Then
                mdblTotal_Sell_Amount = 0.0
            End If
            If mintNetQty = 0 Then
                mdblNetAmount = 0.0
            End If

            ' The per-unit display prices are reset here and set again only when the matching
            ' amount is non-zero in the market branches below.
            mdblNetQtyBuyPrice = 0
            mdblNetQtySellPrice = 0
            mdblCurrentNetPrice = 0

            If (Math.Abs(mintTotalNetQty) <> 0) Then
                ' Both the amount and the quantity carry the position's sign, so a short with −40
                ' units and −4,400,000 still gives a positive 110,000.
                mdblCurrentNetPrice = CDbl(mdblTotal_Sell_Amount / mintTotalNetQty)
            End If
            dblCurrentNetPrice = mdblCurrentNetPrice
            mdblSellPrice = 0
            If (Math.Abs(mintNetQty) <> 0) Then
                mdblSellPrice = CDbl(mdblNetAmount / mintNetQty) ' sell price = net amount / net quantity
            End If
            dblSellPrice = mdblSellPrice
            ' This value is used only as a divisor for the prices in the currency branch and the
            ' non-derivative, non-currency branch.
            mlngExchangeRate = CLng(objRecordHelper.getField(0, 54))
            ' Currency rows scale amounts by a market-specific factor and use four decimals. All
            ' other rows scale by 0.0001 and use two decimals for amounts.
            If (mstrMarketType = Constants.General.MKT_CURRENCY_VALUE) Then
                Dim strExchangeRate As String
                If (mstrExchangeCode = Constants.General.EX_MCX_VALUE) Then
                    strExchangeRate = TextValues.GetLotSize()
                    ' FormatNumber returns a string with a leading digit and no digit grouping,
                    ' which lets the implicit conversion back to Double parse it. Rounding to 4
                    ' places is what it does here.
                    mdblBuy_Excercise_Amount = FormatNumber(mdblBuy_Excercise_Amount * 0.00001, 4, TriState.True, TriState.UseDefault, TriState.False)
                    mdblSell_Excercise_Amount = FormatNumber(mdblSell_Excercise_Amount * 0.00001, 4, TriState.True, TriState.UseDefault, TriState.False)
                Else
                    strExchangeRate = TextValues.GetLotSize()
                    mdblBuy_Excercise_Amount = FormatNumber(mdblBuy_Excercise_Amount * 0.0001, 4, TriState.True, TriState.UseDefault, TriState.False)
                    mdblSell_Excercise_Amount = FormatNumber(mdblSell_Excercise_Amount * 0.0001, 4, TriState.True, TriState.UseDefault, TriState.False)
                End If
                ' The lot-size text from TextValues is the multiplier for the total amount, the
                ' net amount and the intraday profit. It is parsed with CDbl each time.
                mdblTotal_Sell_Amount = FormatNumber(mdblTotal_Sell_Amount * CDbl(strExchangeRate), 4, TriState.True, TriState.UseDefault, TriState.False)
                mdblNetAmount = FormatNumber(mdblNetAmount * CDbl(strExchangeRate), 4, TriState.True, TriState.UseDefault, TriState.False)
                mdblIntraDayProfit = FormatNumber(dblIntraDayProfit * CDbl(strExchangeRate), 4, TriState.True, TriState.UseDefault, TriState.False)

                ' Prices are scaled by the same lot-size multiplier and divided by the field-54
                ' value. The formatted strings below are built from these results.
                mdblCurrentNetPrice = mdblCurrentNetPrice * CDbl(strExchangeRate) / mlngExchangeRate
                mdblSellPrice = mdblSellPrice * CDbl(strExchangeRate) / mlngExchangeRate

                dblCurrentNetPrice = mdblCurrentNetPrice
                ' gblnTruncatePrices chooses between cutting to 4 decimals and rounding to 4. The
                ' same choice is repeated for each price string below.
                If (GlobalVariables.gblnTruncatePrices) Then
                    strTemp1 = TruncateNumber(dblCurrentNetPrice, 4)
                Else
                    strTemp1 = FormatNumber(dblCurrentNetPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                End If
                dblSellPrice = mdblSellPrice
                If (GlobalVariables.gblnTruncatePrices) Then
                    strTemp2 = TruncateNumber(dblSellPrice, 4)
                Else
                    strTemp2 = FormatNumber(dblSellPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                End If

                ' The per-unit prices are derived from the already scaled side amounts. A buy
                ' amount of 0 leaves mdblNetQtyBuyPrice at its reset value of 0.
                If mdblBuy_Excercise_Amount > 0 Then
                    mdblNetQtyBuyPrice = CDbl(mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty / mlngExchangeRate)
                End If
                If mdblSell_Excercise_Amount > 0 Then
                    mdblNetQtySellPrice = CDbl(mdblSell_Excercise_Amount / mintSell_Excercise_Qty / mlngExchangeRate)
                End If
                ' For this exchange code the per-unit prices are additionally multiplied by the
                ' lot-size value.
                If (mstrExchangeCode = Constants.General.EX_MCX_VALUE) Then
                    mdblNetQtyBuyPrice *= CDbl(TextValues.GetLotSize())
                    mdblNetQtySellPrice *= CDbl(TextValues.GetLotSize())
                End If

                ' The realised profit is scaled by the lot-size multiplier and rounded to 4
                ' decimals before it goes into field 33.
                mdblClosingPrice = FormatNumber(mdblRealisedProfitLoss * CDbl(strExchangeRate), 4, TriState.True, TriState.UseDefault, TriState.False)
            Else
                ' Non-currency amounts are scaled by 0.0001 and rounded to 2 decimals. 12,345,678
                ' becomes 1234.5678, shown as 1234.57.
                mdblBuy_Excercise_Amount = FormatNumber(mdblBuy_Excercise_Amount * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)
                mdblSell_Excercise_Amount = FormatNumber(mdblSell_Excercise_Amount * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)

                ' Both the form field and the local copy are scaled from the same unscaled local
                ' value, so each is multiplied by 0.0001 exactly once.
                mdblCurrentNetPrice = dblCurrentNetPrice * 0.0001
                dblCurrentNetPrice = CDbl(dblCurrentNetPrice * 0.0001)

                mdblTotal_Sell_Amount = FormatNumber(mdblTotal_Sell_Amount * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)

                mdblSellPrice = dblSellPrice * 0.0001
                dblSellPrice = CDbl(dblSellPrice * 0.0001)
                mdblNetAmount = FormatNumber(mdblNetAmount * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)
                mdblIntraDayProfit = FormatNumber(dblIntraDayProfit * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)
                mdblClosingPrice = FormatNumber(mdblRealisedProfitLoss * 0.0001, 2, TriState.True, TriState.UseDefault, TriState.False)
                ' Derivative rows skip the field-54 division. They format prices with the
                ' configured gintPriceDecimalPlaces.
                If (mstrMarketType = Constants.General.MKT_DERIVATIVE_VALUE) Then

                    ' The per-unit prices are built from the 2-decimal scaled amounts, so they
                    ' inherit that rounding.
                    If (Math.Abs(mdblBuy_Excercise_Amount) <> 0) Then ' Buy _excercise Amount <> 0
                        mdblNetQtyBuyPrice = CDbl(mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty)
                    End If
                    If (Math.Abs(mdblSell_Excercise_Amount) <> 0) Then ' sell _excercise amount <> 0 then
                        mdblNetQtySellPrice = CDbl(mdblSell_Excercise_Amount / mintSell_Excercise_Qty)
                    End If

                    If (GlobalVariables.gblnTruncatePrices) Then
                        strTemp1 = TruncateNumber(dblCurrentNetPrice, GlobalVariables.gintPriceDecimalPlaces)
                    Else
                        strTemp1 = FormatNumber(dblCurrentNetPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                    End If

                    If (GlobalVariables.gblnTruncatePrices) Then
                        strTemp2 = TruncateNumber(dblSellPrice, GlobalVariables.gintPriceDecimalPlaces)
                    Else
                        strTemp2 = FormatNumber(dblSellPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                    End If

                Else
                    ' Other non-currency rows also divide the per-unit prices by the field-54
                    ' value.
                    If (mdblBuy_Excercise_Amount <> 0) Then ' buy- Excercise - Amount <> 0 Then
                        mdblNetQtyBuyPrice = CDbl(mdblBuy_Excercise_Amount / mintBuy_Excercise_Qty / mlngExchangeRate)
                    End If
                    If (mdblSell_Excercise_Amount <> 0) Then ' sell_excercise- Amount <> 0 Then
                        mdblNetQtySellPrice = CDbl(mdblSell_Excercise_Amount / mintSell_Excercise_Qty / mlngExchangeRate)
                    End If

                    ' The local net price is divided before strTemp1 is formatted. The form field
                    ' gets the same division only afterwards, so the string and the field agree.
                    If (mdblTotal_Sell_Amount <> 0) Then
                        dblCurrentNetPrice = CDbl(dblCurrentNetPrice / mlngExchangeRate)
                    End If

                    If (mstrMarketType = Constants.General.MKT_CURRENCY_VALUE) Then
                        If (GlobalVariables.gblnTruncatePrices) Then
                            strTemp1 = TruncateNumber(dblCurrentNetPrice, 4)
                        Else
                            strTemp1 = FormatNumber(dblCurrentNetPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                    Else
                        If (GlobalVariables.gblnTruncatePrices) Then
                            strTemp1 = TruncateNumber(dblCurrentNetPrice, GlobalVariables.gintPriceDecimalPlaces)
                        Else
                            strTemp1 = FormatNumber(dblCurrentNetPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                    End If

                    If (mdblTotal_Sell_Amount <> 0) Then
                        mdblCurrentNetPrice = CDbl(mdblCurrentNetPrice / mlngExchangeRate)
                    End If

                    ' The sell price is adjusted only for a non-zero net amount, mirroring the
                    ' current-net-price handling above.
                    If (mdblNetAmount <> 0) Then
                        dblSellPrice = CDbl(dblSellPrice / mlngExchangeRate)
                    End If

                    If (mstrMarketType = Constants.General.MKT_CURRENCY_VALUE) Then
                        strTemp2 = FormatNumber(dblSellPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                    Else
                        If (GlobalVariables.gblnTruncatePrices) Then
                            strTemp2 = TruncateNumber(dblSellPrice, GlobalVariables.gintPriceDecimalPlaces)
                        Else
                            strTemp2 = FormatNumber(dblSellPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                        End If
                    End If

                    If (mdblNetAmount <> 0) Then
                        mdblSellPrice = CDbl(mdblSellPrice / mlngExchangeRate)
                    End If

                End If

            End If
            ' Repo rows get zeros in the total quantity, total amount and net price fields. The
            ' net-quantity, net-amount, sell-price and intraday-profit fields 70–74 are not
            ' written for them.
            If (mstrMarketType = Constants.General.MKT_REPO_VALUE) Then
                objRecordHelper.setField(0, 29, CStr(0))
                objRecordHelper.setField(0, 31, CStr(0))
                objRecordHelper.setField(0, 30, CStr(0))

            Else
                ' Field 29 gets the gross net quantity, field 31 the total amount and field 30 the
                ' formatted current net price. Fields 70–72 get the carry-forward-adjusted
                ' quantity, amount and price, and field 74 the intraday profit.
                objRecordHelper.setField(0, 29, CStr(mintTotalNetQty))

                objRecordHelper.setField(0, 31, CStr(mdblTotal_Sell_Amount))

                objRecordHelper.setField(0, 30, strTemp1)

                objRecordHelper.setField(0, 72, CStr(mdblNetAmount))
                objRecordHelper.setField(0, 71, strTemp2)

                objRecordHelper.setField(0, 70, CStr(mintNetQty))

                objRecordHelper.setField(0, 74, CStr(mdblIntraDayProfit))
            End If
            ' Field 33 now carries the realised profit/loss. Fields 21–24 get the side figures as
            ' left by the branch and scaled above, which overwrites the exercise values read from
            ' the message.
            objRecordHelper.setField(0, 33, CStr(mdblClosingPrice))
            objRecordHelper.setField(0, 21, CStr(mintBuy_Excercise_Qty))
            objRecordHelper.setField(0, 22, CStr(mdblBuy_Excercise_Amount))
            objRecordHelper.setField(0, 23, CStr(mintSell_Excercise_Qty))
            objRecordHelper.setField(0, 24, CStr(mdblSell_Excercise_Amount))
            ' Fields 42 and 43 duplicate the scaled buy and sell amounts written to 22 and 24.
            objRecordHelper.setField(0, 43, CStr(mdblSell_Excercise_Amount))
            objRecordHelper.setField(0, 42, CStr(mdblBuy_Excercise_Amount))

            Dim strBuyCrate As String
            strBuyCrate = TextValues.GetDefaultRate()
            ' Currency rows format the buy price to 4 decimals and other rows to
            ' gintPriceDecimalPlaces, truncating or rounding per gblnTruncatePrices.
            If (mstrMarketType = Constants.General.MKT_CURRENCY_VALUE) Then
                If (GlobalVariables.gblnTruncatePrices) Then
                    strBuyCrate = TruncateNumber(mdblNetQtyBuyPrice, 4)
                Else
                    strBuyCrate = FormatNumber(mdblNetQtyBuyPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                End If
            Else
                If (GlobalVariables.gblnTruncatePrices) Then
                    strBuyCrate = TruncateNumber(mdblNetQtyBuyPrice, GlobalVariables.gintPriceDecimalPlaces)
                Else
                    strBuyCrate = FormatNumber(mdblNetQtyBuyPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                End If
            End If
            objRecordHelper.setField(0, 10, strBuyCrate) 'net average buy price

            Dim strSellCrate As String
            ' The sell price follows the same decimal and truncate rules as the buy price and is
            ' written to field 11.
            strSellCrate = TextValues.GetDefaultRate()
            If (mstrMarketType = Constants.General.MKT_CURRENCY_VALUE) Then
                If (GlobalVariables.gblnTruncatePrices) Then
                    strSellCrate = TruncateNumber(mdblNetQtySellPrice, 4)
                Else
                    strSellCrate = FormatNumber(mdblNetQtySellPrice, 4, TriState.True, TriState.UseDefault, TriState.False)
                End If
            Else
                If (GlobalVariables.gblnTruncatePrices) Then
                    strSellCrate = TruncateNumber(mdblNetQtySellPrice, GlobalVariables.gintPriceDecimalPlaces)
                Else
                    strSellCrate = FormatNumber(mdblNetQtySellPrice, GlobalVariables.gintPriceDecimalPlaces, TriState.True, TriState.UseDefault, TriState.False)
                End If
            End If

            objRecordHelper.setField(0, 11, strSellCrate)


        Catch exc As Exception
            ' The exception is logged and swallowed. The caller gets the helper with the fields
            ' written so far, and pintTotalRecinData may be only partly counted.
            Logger.WriteLog(TextValues.GetGeneralLogDetails() & exc.Message)

        End Try
        ' The returned helper is the same one built from pstrMsg, carrying every field rewritten
        ' above.
        Return objRecordHelper

    End Function

#End Region

End Class
