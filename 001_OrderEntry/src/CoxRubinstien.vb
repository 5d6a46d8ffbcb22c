''' <summary>
''' Binomial-tree option pricing, plus three searches for the volatility whose tree price matches a
''' quoted option price. The class has no fields, so one instance can serve any number of calls.
''' </summary>
Public Class CoxRubinstien

    ''' <summary>
    ''' Constructor of CoxRubinstien Model
    ''' </summary>
    ''' 
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Calculates the implied volatality using Binomal Tree Method
    ''' </summary>
    ''' <param name="pCallPutFlag">CE/PE</param>
    ''' <param name="pEuropeanAmericanFlag">1 for european options and 2 for american options</param>
    ''' <param name="pUnderlyingAssetPrice">Price of the underlying asset</param>
    ''' <param name="pStrikePrice">Strike Price of the asset</param>
    ''' <param name="pTimeToExpiry">Time till the model matures</param>
    ''' <param name="pRiskFreeInterest">Risk free interest rate on the base market</param>
    ''' <param name="pDividendYield">Dividend yield to the investment holding the option</param>
    ''' <param name="pOptionsPrice">Options price of the instrument</param>
    ''' <param name="pDelta">Delta value set to desired deviation</param>
    ''' <param name="pMaxIterations">Maximum iterations allowed for the model to reach pOptionsPrice</param>
    ''' <returns>Returns the Implied volatality value of the option or the asset</returns>
    ''' <remarks>http://www.csidglobal.com/insights/blogs/new-financial-blog/item/487-estimating-implied-volatility-of-option-prices-using-the-bisec.html
    ''' http://en.wikipedia.org/wiki/Newton%27s_method
    ''' </remarks>
    Public Function CalculateImpliedVolatality(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double
        Dim CEVolatality As Double = Constants.General.ZERO
        Dim LowVolatality As Double = Constants.General.ZERO
        Dim HighVolatality As Double = Constants.General.ZERO
        Dim TmpLowVolatalityOptionsPrice As Double = Constants.General.ZERO
        Dim LowVolatalityOptionsPrice As Double = Constants.General.ZERO
        Dim HighVolatalityOptionsPrice As Double = Constants.General.ZERO
        Dim lIterations As Long
        Dim HLFLAG As Boolean = Constants.General.NO
        Dim lVolatalityFlag As Boolean = True
        Dim lOptionsPriceFlag As Boolean = True
        ' The search keeps two trial volatilities, Low and High. The branches below compare their
        ' prices, not which volatility is larger, so the names do not promise that Low is below
        ' High.
        LowVolatality = Constants.General.ONE
        HighVolatality = 0.5
        ' These hold each side's previous value. A side is doubled or halved only while it still
        ' equals its saved value. Once bisection has moved it, the same branch restores the saved
        ' value instead.
        Dim tmpVolatalityLow As Double = LowVolatality
        Dim tmpVolatalityHigh As Double = HighVolatality

        lIterations = Constants.General.ZERO

        ' Ends on a match within pDelta or after pMaxIterations passes. The two flags mark which
        ' side changed last pass, so only that side is repriced. Every branch sets exactly one of
        ' them.
        While (HLFLAG = Constants.General.NO And (lVolatalityFlag Or lOptionsPriceFlag) And lIterations < pMaxIterations)
            If lVolatalityFlag = True Then
                LowVolatalityOptionsPrice = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, LowVolatality, pTimeSteps)
            End If

            If lOptionsPriceFlag = True Then
                HighVolatalityOptionsPrice = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, HighVolatality, pTimeSteps)
            End If

            ' When both sides are within pDelta, the Low check runs second and wins.
            If (Math.Abs(HighVolatalityOptionsPrice - pOptionsPrice) <= pDelta) Then
                CEVolatality = HighVolatality
                HLFLAG = Constants.General.YES
            End If

            If (Math.Abs(LowVolatalityOptionsPrice - pOptionsPrice) <= pDelta) Then
                CEVolatality = LowVolatality
                HLFLAG = Constants.General.YES
            End If

            If (HLFLAG = Constants.General.NO) Then

                ' Both prices are above the target. The side with the higher price takes over the
                ' other side's volatility and price. Only the vacated side gets a new trial value.
                If ((LowVolatalityOptionsPrice > pOptionsPrice) And (HighVolatalityOptionsPrice > pOptionsPrice)) Then

                    If (LowVolatalityOptionsPrice > HighVolatalityOptionsPrice) Then

                        tmpVolatalityLow = LowVolatality
                        LowVolatality = HighVolatality
                        LowVolatalityOptionsPrice = HighVolatalityOptionsPrice

                        If (tmpVolatalityHigh = HighVolatality) Then
                            ' Example: High 0.5 becomes 0.25, and only High is repriced next pass.
                            HighVolatality = HighVolatality / 2
                            tmpVolatalityHigh = HighVolatality

                        Else
                            HighVolatality = tmpVolatalityHigh

                        End If

                        lVolatalityFlag = Constants.General.NO
                        lOptionsPriceFlag = Constants.General.YES

                    Else

                        tmpVolatalityHigh = HighVolatality
                        HighVolatality = LowVolatality
                        HighVolatalityOptionsPrice = LowVolatalityOptionsPrice

                        If (tmpVolatalityLow = LowVolatality) Then
                            tmpVolatalityLow = LowVolatality
                            ' Example: Low 0.4 becomes 0.8, and only Low is repriced next pass.
                            LowVolatality = LowVolatality * 2

                        Else
                            LowVolatality = tmpVolatalityLow

                        End If

                        lVolatalityFlag = Constants.General.YES
                        lOptionsPriceFlag = Constants.General.NO

                    End If

                ElseIf ((LowVolatalityOptionsPrice > pOptionsPrice) And (HighVolatalityOptionsPrice < pOptionsPrice)) Then

                    ' The target lies between the prices with Low's above it, so Low moves halfway
                    ' toward High. Low 0.8 and High 0.4 give 0.8 - 0.2 = 0.6.
                    tmpVolatalityLow = LowVolatality
                    LowVolatality = LowVolatality - ((LowVolatality - HighVolatality) / 2)

                    lVolatalityFlag = Constants.General.YES
                    lOptionsPriceFlag = Constants.General.NO

                ElseIf ((LowVolatalityOptionsPrice < pOptionsPrice) And (HighVolatalityOptionsPrice > pOptionsPrice)) Then

                    ' The target lies between the prices with High's above it, so High moves
                    ' halfway toward Low. High 0.4 and Low 0.8 give 0.4 + 0.2 = 0.6.
                    tmpVolatalityHigh = HighVolatality
                    HighVolatality = HighVolatality + ((LowVolatality - HighVolatality) / 2)

                    lVolatalityFlag = Constants.General.NO
                    lOptionsPriceFlag = Constants.General.YES

                ElseIf ((LowVolatalityOptionsPrice < pOptionsPrice) And (HighVolatalityOptionsPrice < pOptionsPrice)) Then

                    ' Both prices are below the target. The side with the lower price takes over
                    ' the other's volatility and price, and the vacated side is doubled or halved
                    ' as above.
                    If (HighVolatalityOptionsPrice < LowVolatalityOptionsPrice) Then

                        tmpVolatalityHigh = HighVolatality
                        HighVolatality = LowVolatality
                        HighVolatalityOptionsPrice = LowVolatalityOptionsPrice

                        If (tmpVolatalityLow = LowVolatality) Then
                            LowVolatality = LowVolatality * 2
                            tmpVolatalityLow = LowVolatality
                        Else
                            LowVolatality = tmpVolatalityLow
                        End If

                        lVolatalityFlag = Constants.General.YES
                        lOptionsPriceFlag = Constants.General.NO

                    Else

                        tmpVolatalityLow = LowVolatality
                        LowVolatality = HighVolatality
                        LowVolatalityOptionsPrice = HighVolatalityOptionsPrice

                        If (tmpVolatalityHigh = HighVolatality) Then
                            tmpVolatalityHigh = HighVolatality
                            HighVolatality = HighVolatality / 2
                        Else
                            HighVolatality = tmpVolatalityHigh
                        End If

                        lVolatalityFlag = Constants.General.NO
                        lOptionsPriceFlag = Constants.General.YES

                    End If

                End If

            End If

            lIterations += 1

        End While

        ' A return of Constants.General.ZERO means no trial price came within pDelta.
        Return CEVolatality

    End Function

    ''' <summary>
    ''' Calculates the Figure Binomal Model of Cox Rubinstien
    ''' </summary>
    ''' <param name="pCallPutFlag">CE/PE</param>
    ''' <param name="pEuropeanAmericanFlag">1 for european options and 2 for american options</param>
    ''' <param name="pUnderlyingAssetPrice">Price of the underlying asset</param>
    ''' <param name="pStrikePrice">Strike Price of the asset</param>
    ''' <param name="pTimeToExpiry">Time till the model matures</param>
    ''' <param name="pRiskFreeInterest">Risk free interest rate on the base market</param>
    ''' <param name="pDividendYield">Dividend yield to the investment holding the option</param>
    ''' <param name="pVolatility">Volatatility value of the instrument</param>
    ''' <param name="pTimeSteps">Time steps for the model</param>
    ''' <returns>Figure Options price</returns>
    ''' <remarks>http://www.maxi-pedia.com/Cox-Ross-Rubinstein+binomial+tree+European+put+option_1</remarks>
    Public Function CalculateOptionsPrice(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double, ByVal pTimeSteps As Integer) As Double

        ' VB sizes this array at pTimeSteps + 2 elements. Only indexes 0 to pTimeSteps are used,
        ' one per terminal node.
        Dim lOptionPrice(pTimeSteps + 1) As Double
        Dim lPutCallMultiplier As Double
        Dim i As Integer
        Dim j As Integer
        Dim dblDeltaT As Double
        Dim dblFactorUp As Double
        Dim dblFactorDown As Double
        Dim dblProbabilityUp As Double
        Dim dblDiscount As Double
        Dim dblAmericanValue As Double
        Dim dblContinuationValue As Double

        ' Only the exact string "CE" prices a call. Any other value, Nothing included, prices a
        ' put.
        If pCallPutFlag = "CE" Then
            lPutCallMultiplier = 1
        Else
            lPutCallMultiplier = -1
        End If

        ' pTimeSteps must be positive. Zero gives a non-finite step length and a meaningless
        ' price.
        dblDeltaT = pTimeToExpiry / pTimeSteps
        ' Example: volatility 0.2, expiry 1 and 4 steps give dblDeltaT 0.25, an up factor of
        ' exp(0.1) ≈ 1.1052 and a down factor of ≈ 0.9048.
        dblFactorUp = Math.Exp((pVolatility * (Math.Sqrt(dblDeltaT))))
        dblFactorDown = 1 / dblFactorUp
        ' With rate 0.1 and no dividend in that example, exp(0.025) ≈ 1.0253 gives (1.0253 -
        ' 0.9048) / (1.1052 - 0.9048) ≈ 0.601. A zero volatility makes both factors 1 and divides
        ' by zero.
        dblProbabilityUp = (Math.Exp((pRiskFreeInterest - pDividendYield) * dblDeltaT) - dblFactorDown) / (dblFactorUp - dblFactorDown)
        dblDiscount = Math.Exp(-pRiskFreeInterest * dblDeltaT)

        ' Terminal node i has i up moves and pTimeSteps - i down moves. The multiplier turns the
        ' call payoff into the put payoff.
        For i = 0 To pTimeSteps
            lOptionPrice(i) = Math.Max(0, lPutCallMultiplier * (pUnderlyingAssetPrice * dblFactorUp ^ i * dblFactorDown ^ (pTimeSteps - i) - pStrikePrice))
        Next

        ' Backward induction in one array. Ascending i is required, because slot i is overwritten
        ' while slot i + 1 still holds the later step's value it needs.
        For j = (pTimeSteps - 1) To 0 Step -1
            For i = 0 To j

                ' Only a flag equal to Constants.General.EURO_PUT skips early exercise. Every
                ' other value, calls included, compares exercise against continuation at each
                ' node.
                If pEuropeanAmericanFlag = Constants.General.EURO_PUT Then
                    lOptionPrice(i) = ((dblProbabilityUp * lOptionPrice(i + 1) + (1 - dblProbabilityUp) * lOptionPrice(i)) * dblDiscount)
                Else
                    ' At step j, node i has i up moves and j - i down moves. Since i never exceeds
                    ' j, Math.Abs(i - j) equals j - i.
                    dblAmericanValue = lPutCallMultiplier * (pUnderlyingAssetPrice * dblFactorUp ^ i * dblFactorDown ^ Math.Abs(i - j) - pStrikePrice)
                    dblContinuationValue = (dblProbabilityUp * lOptionPrice(i + 1) + (1 - dblProbabilityUp) * lOptionPrice(i)) * dblDiscount
                    lOptionPrice(i) = Math.Max(dblAmericanValue, dblContinuationValue)
                End If

            Next

        Next

        ' The root node holds the price today.
        CalculateOptionsPrice = lOptionPrice(0)

    End Function

    ''' <summary>
    ''' Calculates the implied volatality using Binomal Tree Method estimating the upside
    ''' </summary>
    ''' <param name="pCallPutFlag">CE/PE</param>
    ''' <param name="pEuropeanAmericanFlag">1 for european options and 2 for american options</param>
    ''' <param name="pUnderlyingAssetPrice">Price of the underlying asset</param>
    ''' <param name="pStrikePrice">Strike Price of the asset</param>
    ''' <param name="pTimeToExpiry">Time till the model matures</param>
    ''' <param name="pRiskFreeInterest">Risk free interest rate on the base market</param>
    ''' <param name="pDividendYield">Dividend yield to the investment holding the option</param>
    ''' <param name="pOptionsPrice">Options price of the instrument</param>
    ''' <param name="pDelta">Delta value set to desired deviation</param>
    ''' <param name="pMaxIterations">Maximum iterations allowed for the model to reach pOptionsPrice</param>
    ''' <returns>Returns the Implied volatality value of the option or the asset</returns>
    ''' <remarks></remarks>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double

        Dim lIV As Double
        Dim lOP As Double
        Dim lOldIV As Double
        Dim lDeviation As Double = 10


        ' The search starts at 0.1 with step 10 and climbs while the tree price is below the
        ' target. Example: 10.1 overshoots, so it goes back to 0.1 with step 1, then tries 1.1,
        ' 2.1, and so on.
        lIV = 0.1
        lOldIV = 0.1
        Dim lFlag As Boolean
        Dim i As Integer = 0
        ' Also stops once the step has shrunk to about 0.0001.
        While Not lFlag And i < pMaxIterations And lDeviation > 0.0001
            lOP = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lIV, pTimeSteps)
            If Math.Abs(lOP - pOptionsPrice) <= pDelta Then
                lFlag = True
            End If
            If lOP < pOptionsPrice And Not lFlag Then
                ' When lIV equals the step, the step shrinks and lIV stays where it is.
                If lIV - lDeviation <> 0 Then
                    lOldIV = lIV
                    lIV = lIV + lDeviation
                Else
                    lDeviation = lDeviation / 10
                End If
            ElseIf Not lFlag Then
                ' On overshoot it returns to the last value below the target and cuts the step
                ' tenfold. If the price at 0.1 already exceeds the target, the step only shrinks
                ' until the loop ends with 0.
                lIV = lOldIV
                lDeviation = lDeviation / 10
            End If
            i += 1
        End While
        If lFlag Then
            Return lIV
        Else
            ' 0 here means no match was found, not a volatility of zero.
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Calculates the implied volatality using Binomal Tree Method estimating the downside
    ''' </summary>
    ''' <param name="pCallPutFlag">CE/PE</param>
    ''' <param name="pEuropeanAmericanFlag">1 for european options and 2 for american options</param>
    ''' <param name="pUnderlyingAssetPrice">Price of the underlying asset</param>
    ''' <param name="pStrikePrice">Strike Price of the asset</param>
    ''' <param name="pTimeToExpiry">Time till the model matures</param>
    ''' <param name="pRiskFreeInterest">Risk free interest rate on the base market</param>
    ''' <param name="pDividendYield">Dividend yield to the investment holding the option</param>
    ''' <param name="pOptionsPrice">Options price of the instrument</param>
    ''' <param name="pDelta">Delta value set to desired deviation</param>
    ''' <param name="pMaxIterations">Maximum iterations allowed for the model to reach pOptionsPrice</param>
    ''' <returns>Returns the Implied volatality value of the option or the asset</returns>
    ''' <remarks></remarks>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long, ByVal pTimeSteps As Integer) As Double

        Dim lIV As Double
        Dim lOP As Double
        Dim lOldIV As Double
        Dim lDeviation As Double = 10


        ' This mirrors the upward search. It starts at 100 and steps down by 10 while the tree
        ' price is above the target: 100, 90, and on down to 10.
        lIV = 100
        lOldIV = 100
        Dim lFlag As Boolean
        Dim i As Integer = 0
        While Not lFlag And i < pMaxIterations And lDeviation > 0.0001
            lOP = CalculateOptionsPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lIV, pTimeSteps)
            If Math.Abs(lOP - pOptionsPrice) <= pDelta Then
                lFlag = True
            End If
            If lOP > pOptionsPrice And Not lFlag Then
                ' This keeps lIV from reaching exactly zero, where the tree divides by zero. At
                ' lIV 10 with step 10, the step becomes 1 and the search continues 9, 8, down to
                ' 1, then moves to step 0.1.
                If lIV - lDeviation <> 0 Then
                    lOldIV = lIV
                    lIV = lIV - lDeviation
                Else
                    lDeviation = lDeviation / 10
                End If
            ElseIf Not lFlag Then
                ' On undershoot it returns to the last value above the target and cuts the step
                ' tenfold.
                lIV = lOldIV
                lDeviation = lDeviation / 10
            End If
            i += 1
        End While
        If lFlag Then
            Return lIV
        Else
            ' 0 means no volatility matched.
            Return 0
        End If
    End Function

End Class
