' Prices options with the Black–Scholes formula, including a continuous dividend yield, and
' searches for the volatility whose model price matches a given option price. Rates, yield and
' volatility are given in percent and time in days, converted inside the formulas by /100 and
' /365. CalculateOptionPrice works out d1 and d2, picks the call or put formula, and then passes
' the same d1 and d2 to CalculateGreeks, which overwrites the private Greek fields. Every search
' calls CalculateOptionPrice repeatedly, so afterwards the Greek properties describe the last
' volatility tried.
Imports System.Math

Public Class BlackScholes

    Private od As New Formula()

    ''' <summary>
    ''' Bisection search for implied volatility. It assumes the model price rises with volatility,
    ''' and it measures convergence against a fixed price tolerance of 0.00001. It returns 0 when
    ''' volatility 1 already prices too high and −1.0E+40 when no upper bracket is found. Otherwise
    ''' it returns the midpoint that met the tolerance, or the last midpoint tried.
    ''' </summary>
    Public Function CalculateImpliedVolatalityOld(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, _
        ByVal pDividendYield As Double, ByVal pOptionPrice As Double, ByVal pDelta As Double, ByVal pintMaxIterations As Integer) As Double
        Dim lVolMin As Double = 1 ' Less 1% is not possible by SEBI
        Dim lVolMax As Double = 100
        Dim lVolTarget As Double
        Dim lObjectiveTolerance As Double = 0.00001
        Dim lVolMinMax As Double = 100.0R
        Dim lVolMinMaxLimit As Double = 10000000000.0
        Dim lVolMinMaxLimitDown As Double = -1.0E+40
        Dim lOptionPriceLow As Double
        Dim i As Integer
        ' This is the model price at the minimum volatility. A market price below it returns 0 here
        ' instead of searching lower.
        lOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolMin)
        If lOptionPriceLow > pOptionPrice Then
            ' Passing −1 for both d values makes CalculateGreeks derive them itself, so the Greek
            ' properties describe volatility 1 when 0 is returned.
            CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolMin, -1, -1)
            Return 0
        End If
        lOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolMax)
        ' The upper edge is widened by doubling it: 100, 200, 400, and so on. The 27th doubling
        ' reaches about 1.34e10, which is past the 1e10 limit, so at most 27 extra pricings run
        ' before the −1.0E+40 result.
        While lOptionPriceLow < pOptionPrice
            ' Adjust high edge of the searching range 
            lVolMax *= 2
            lOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolMax)
            If lVolMax > lVolMinMaxLimit Then ' lVolMax is getting too big, the option price is not converging, exit from this function
                Return lVolMinMaxLimitDown
            End If
        End While
        ' Binary searching in range [lVolMin, lVolMax] to find implied volatilty
        For i = 0 To pintMaxIterations
            lVolTarget = (lVolMin + lVolMax) * 0.5

            lOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolTarget)
            Dim lObjectiveTarget As Double = lOptionPriceLow - pOptionPrice

            ' Comparing if we found proper volitility
            If Math.Abs(lObjectiveTarget) < lObjectiveTolerance Then
                CalculateGreeks(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lVolTarget, -1, -1)
                Return lVolTarget
            End If
            ' Adjust search range edges
            If lObjectiveTarget < 0 Then
                lVolMin = lVolTarget
            Else
                lVolMax = lVolTarget
            End If
        Next i
        ' When the search does not converge, the last midpoint is returned, and the Greek fields
        ' hold the values from its pricing call.
        Return lVolTarget
    End Function

    ''' <summary>
    ''' Two-point search that keeps a high and a low volatility, starting at 100 and 50, and
    ''' reprices only the point that moved. The flags initialHighIterated and initialLowIterated
    ''' mark which point that is. A price within pDelta at either point ends the search. The high
    ''' point is checked second, so it wins if both points qualify.
    ''' </summary>
    Public Function CalculateImpliedVolatality1(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim lImpliedInterest As Double = 0
        Dim lInterestHigh As Double = 0
        Dim lInterestLow As Double = 0
        Dim lInterestPrevLow As Double = 0
        Dim lOptionPriceHigh As Double = 0
        Dim lOptionPriceLow As Double = 0
        Dim i As Long
        Dim found As Boolean = False
        Dim initialHighIterated As Boolean = True
        Dim initialLowIterated As Boolean = True
        lInterestHigh = 100.0
        lInterestLow = 50.0
        ' The temporary values remember each point's previous volatility, so a later step can go
        ' back to it instead of halving or doubling again.
        Dim lTempInterestHigh As Double = lInterestHigh
        Dim lTempInterestLow As Double = lInterestLow
        i = 0
        While Not found And (initialHighIterated Or initialLowIterated) And i < pMaxIterations
            ' Each pass writes a console trace in the form "i#high#low".
            Console.WriteLine((CStr(i) & "#") + CStr(lInterestHigh) & "#" & CStr(lInterestLow))
            If initialHighIterated = True Then
                lOptionPriceHigh = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lInterestHigh)
            End If
            If initialLowIterated = True Then
                lOptionPriceLow = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lInterestLow)
            End If
            If Math.Abs(lOptionPriceLow - pOptionsPrice) <= pDelta Then
                lImpliedInterest = lInterestLow
                found = True
            End If
            If Math.Abs(lOptionPriceHigh - pOptionsPrice) <= pDelta Then
                lImpliedInterest = lInterestHigh
                found = True
            End If
            If found = False Then
                ' When both prices are above the market, the bracket shifts downward. The high
                ' point takes the low point's volatility and price, and the low point drops.
                ' Example: starting at 100/50 with price(100) > price(50), high becomes 50.
                ' lTempInterestLow equals 50, so low becomes 25, and only 25 is priced on the next
                ' pass.
                If lOptionPriceHigh > pOptionsPrice And lOptionPriceLow > pOptionsPrice Then
                    If lOptionPriceHigh > lOptionPriceLow Then
                        lTempInterestHigh = lInterestHigh
                        lInterestHigh = lInterestLow
                        lOptionPriceHigh = lOptionPriceLow
                        ' The remembered low is reused only if it lies strictly below the new high
                        ' and differs from the current low; otherwise the low is halved.
                        If lTempInterestLow = lInterestLow Or lTempInterestLow = lInterestHigh Or lTempInterestLow > lInterestHigh Then
                            lTempInterestLow = lInterestLow
                            lInterestLow /= 2
                        Else
                            lInterestLow = lTempInterestLow
                        End If
                        initialHighIterated = False
                        initialLowIterated = True
                    Else
                        lTempInterestLow = lInterestLow
                        lInterestLow = lInterestHigh
                        lOptionPriceLow = lOptionPriceHigh
                        ' The low now equals the high, so the high doubles unless the remembered
                        ' high lies above it.
                        If lInterestHigh = lTempInterestHigh Or lInterestLow = lTempInterestHigh Or lInterestLow > lTempInterestHigh Then
                            lTempInterestHigh = lInterestHigh
                            lInterestHigh = lInterestHigh * 2
                        Else
                            lInterestHigh = lTempInterestHigh
                        End If
                        initialHighIterated = True
                        initialLowIterated = False
                    End If
                ElseIf lOptionPriceHigh > pOptionsPrice And lOptionPriceLow < pOptionsPrice Then
                    lTempInterestHigh = lInterestHigh
                    lInterestHigh -= (lInterestHigh - lInterestLow) / 2
                    initialHighIterated = True
                    initialLowIterated = False
                ElseIf lOptionPriceHigh < pOptionsPrice And lOptionPriceLow > pOptionsPrice Then
                    lTempInterestLow = lInterestLow
                    lInterestLow += (lInterestHigh - lInterestLow) / 2
                    initialHighIterated = False
                    initialLowIterated = True
                ElseIf lOptionPriceHigh < pOptionsPrice And lOptionPriceLow < pOptionsPrice Then
                    If lOptionPriceLow < lOptionPriceHigh Then
                        lTempInterestLow = lInterestLow
                        lInterestLow = lInterestHigh
                        lOptionPriceLow = lOptionPriceHigh
                        If lInterestHigh = lTempInterestHigh Or lInterestLow = lTempInterestHigh Or lInterestLow > lTempInterestHigh Then
                            lTempInterestHigh = lInterestHigh
                            lInterestHigh = lInterestHigh * 2
                        Else
                            lInterestHigh = lTempInterestHigh
                        End If
                        initialHighIterated = True
                        initialLowIterated = False
                    Else
                        lTempInterestHigh = lInterestHigh
                        lInterestHigh = lInterestLow
                        lOptionPriceHigh = lOptionPriceLow
                        If lTempInterestLow = lInterestLow Or lTempInterestLow = lInterestHigh Or lTempInterestLow > lInterestHigh Then
                            lTempInterestLow = lInterestLow
                            lInterestLow /= 2
                        Else
                            lInterestLow = lTempInterestLow
                        End If
                        initialHighIterated = False
                        initialLowIterated = True
                    End If
                End If
            End If
            i += 1
        End While
        ' When nothing matched, the point whose last price is closer to the market is returned,
        ' and ties go to the low point.
        If found = False Then
            If Math.Abs(lOptionPriceLow - pOptionsPrice) <= Math.Abs(lOptionPriceHigh - pOptionsPrice) Then
                lImpliedInterest = lInterestLow
            Else
                lImpliedInterest = lInterestHigh
            End If
        End If
        Return lImpliedInterest
    End Function

    ''' <summary>
    ''' Computes d1 = [ln(S/K) + (r − q + σ²/2)·t] / (σ·√t), with t = days/365. Example: S = K =
    ''' 100, r = q = 0, σ = 20 and 365 days give 0.02 / 0.2 = 0.1. The overload below then gives d2
    ''' = 0.1 − 0.2 = −0.1.
    ''' </summary>
    Private Shared Function DifferenceOfSpot(ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatality As Double, ByVal pTimeToExpiryInDayes As Long) As Double
        Return (Log(pUnderlyingAssetPrice / pStrikePrice) + (pRiskFreeInterest / 100.0 - pDividendYield / 100.0 + (pVolatality / 100.0) ^ 2 / 2) * (pTimeToExpiryInDayes / 365.0)) / (pVolatality / 100.0 * Sqrt(pTimeToExpiryInDayes / 365.0))
    End Function

    Private Shared Function DifferenceOfSpot(ByVal pDifferenceOfSpotA As Double, ByVal pVola As Double, ByVal pTimeToExpiryInDayes As Long) As Double
        Return (pDifferenceOfSpotA - pVola / 100.0 * Sqrt(pTimeToExpiryInDayes / 365.0))
    End Function

    ''' <summary>
    ''' Uses the call formula only when pCallPutFlag is exactly "CALL_FLAG" (case-sensitive); any
    ''' other string prices a put. Days and volatility must be positive, because a zero in either
    ''' makes the d1 denominator zero. The Double day count is passed into Long parameters, so
    ''' fractional days are rounded to whole days for d1, d2 and the price.
    ''' </summary>
    Public Function CalculateOptionPrice(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double) As Double
        Dim lDifferenceOfSpot, lDifferenceOfSpotB As Double
        Dim lReturnOptionPrice As Double
        lDifferenceOfSpot = DifferenceOfSpot(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, pTimeToExpiry)
        lDifferenceOfSpotB = DifferenceOfSpot(lDifferenceOfSpot, pVolatility, pTimeToExpiry)
        If pCallPutFlag.Equals("CALL_FLAG") Then
            lReturnOptionPrice = GetCallPutOptionPrice(pUnderlyingAssetPrice, pTimeToExpiry, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, lDifferenceOfSpot, lDifferenceOfSpotB)
        Else
            lReturnOptionPrice = GetPutOptionPrice(pUnderlyingAssetPrice, pTimeToExpiry, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatility, lDifferenceOfSpot, lDifferenceOfSpotB)
        End If
        ' Every pricing call also refreshes the Greeks from the same d1 and d2. A negative d value
        ' is recomputed there from the same inputs, which yields the same number.
        CalculateGreeks(pCallPutFlag, CStr(pEuropeanAmericanFlag), pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, pVolatility, lDifferenceOfSpot, lDifferenceOfSpotB)
        Return lReturnOptionPrice
    End Function

    ''' <summary>
    ''' Call value is S·e^(−q·t)·N(d1) − K·e^(−r·t)·N(d2), where N is the
    ''' StandardNormalCumulativeDistribution result. Volatility enters only through d1 and d2. With
    ''' the example from DifferenceOfSpot, this is 100·(N(0.1) − N(−0.1)).
    ''' </summary>
    Private Function GetCallPutOptionPrice(ByVal pUnderlyingAssetPrice As Double, ByVal pTimeToExpiry As Long, ByVal pStrikePrice As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double, ByVal pDifferenceOfSpot As Double, ByVal pDifferenceOfSpotB As Double) As Double
        Dim lProbalityAt_d1, lProbalityAt_d2, DividendYieldRate, RiskFreeRate As Double
        lProbalityAt_d1 = od.StandardNormalCumulativeDistribution(pDifferenceOfSpot)
        lProbalityAt_d2 = od.StandardNormalCumulativeDistribution(pDifferenceOfSpotB)
        DividendYieldRate = Math.Exp(-1 * (pDividendYield / 100.0) * (pTimeToExpiry / 365.0))
        RiskFreeRate = Math.Exp(-(pRiskFreeInterest / 100.0) * (pTimeToExpiry / 365.0))
        Return pUnderlyingAssetPrice * DividendYieldRate * lProbalityAt_d1 - pStrikePrice * RiskFreeRate * lProbalityAt_d2
    End Function

    ''' <summary>
    ''' Put value is K·e^(−r·t)·N(−d2) − S·e^(−q·t)·N(−d1), using the same d values as the call.
    ''' </summary>
    Private Function GetPutOptionPrice(ByVal pUnderlyingAssetPrice As Double, ByVal pTimeToExpiry As Long, ByVal pStrikePrice As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pVolatility As Double, ByVal pDifferenceOfSpot As Double, ByVal pDifferenceOfSpotB As Double) As Double
        Dim lProbalityAt_d1, lProbalityAt_d2 As Double
        lProbalityAt_d1 = od.StandardNormalCumulativeDistribution(-pDifferenceOfSpot)
        lProbalityAt_d2 = od.StandardNormalCumulativeDistribution(-pDifferenceOfSpotB)
        Return pStrikePrice * Math.Exp(-(pRiskFreeInterest / 100.0) * pTimeToExpiry / 365.0) * lProbalityAt_d2 - pUnderlyingAssetPrice * Math.Exp(-(pDividendYield / 100.0) * pTimeToExpiry / 365.0) * lProbalityAt_d1
    End Function

    ''' <summary>
    ''' Treats any negative pDistribution1 or pDistribution2 as not supplied and derives it from the
    ''' other inputs. Callers pass −1 to request this.
    ''' </summary>
    Public Sub CalculateGreeks(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As String, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double,
                ByVal pVolatality As Double, ByVal pDistribution1 As Double, ByVal pDistribution2 As Double)

        If pDistribution1 < 0 Then
            pDistribution1 = DifferenceOfSpot(pUnderlyingAssetPrice, pStrikePrice, pRiskFreeInterest, pDividendYield, pVolatality, pTimeToExpiry)
        End If
        If pDistribution2 < 0 Then
            pDistribution2 = DifferenceOfSpot(pDistribution1, pVolatality, pTimeToExpiry)
        End If
        ' Effect of gamma on price per d(price)% move in spot 
        _Gamma = (Formula.StandardNormalProbabilityDensity(pDistribution1)) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) / (pUnderlyingAssetPrice * (pVolatality / 100) * Math.Sqrt(pTimeToExpiry / 365))
        ' Effect of Time decay on option price
        Dim lThetaPartA As Double = -1 * pUnderlyingAssetPrice * Formula.StandardNormalProbabilityDensity(pDistribution1) * (pVolatality / 100) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) / (2 * Math.Sqrt(pTimeToExpiry / 365))
        ' Gamma above is φ(d1)·e^(−q·t)/(S·σ·√t), where φ is the StandardNormalProbabilityDensity
        ' result. Theta part A is the volatility term common to both sides, and part B adds the
        ' dividend and interest terms for the chosen side.
        Dim lThetaPartB As Double
        If pCallPutFlag.Equals("CALL_FLAG") Then
            ' Effect of delta for call on price per $1 increase in spot
            _Delta = od.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))
            ' For a call, part B is q·S·N(d1)·e^(−q·t) − r·K·e^(−r·t)·N(d2).
            lThetaPartB = (pDividendYield / 100) * pUnderlyingAssetPrice * od.StandardNormalCumulativeDistribution(pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) - (pRiskFreeInterest / 100) * pStrikePrice * Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * od.StandardNormalCumulativeDistribution(pDistribution2)
            _Theta = lThetaPartA + lThetaPartB
            ' Effect of rho for call on price per incremental 1% (0.01) increase in interest rate 
            _Rho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * od.StandardNormalCumulativeDistribution(-pDistribution2)
            ' The call rho kept is K·t·e^(−r·t)·N(d2), with t in years and no further scaling.
            _Rho = pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * od.StandardNormalCumulativeDistribution(pDistribution2)
        Else
            ' Effect of delta for put on price per $1 increase in spot
            _Delta = -1 * od.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365))
            ' For a put, part B is −q·S·N(−d1)·e^(−q·t) + r·K·e^(−r·t)·N(−d2), and rho is
            ' −K·t·e^(−r·t)·N(−d2).
            lThetaPartB = -(pDividendYield / 100) * pUnderlyingAssetPrice * od.StandardNormalCumulativeDistribution(-pDistribution1) * Math.Exp(-(pDividendYield / 100) * (pTimeToExpiry / 365)) + (pRiskFreeInterest / 100) * pStrikePrice * Math.Exp(-(pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * od.StandardNormalCumulativeDistribution(-pDistribution2)
            _Theta = lThetaPartA + lThetaPartB
            ' Effect of rho for put on price per incremental 1% (0.01) increase in interest rate 
            _Rho = -1 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(pTimeToExpiry / 365) * od.StandardNormalCumulativeDistribution(-pDistribution2)
            _Rho = -1 * pStrikePrice * (pTimeToExpiry / 365) * Math.Exp(-1 * (pRiskFreeInterest / 100) * (pTimeToExpiry / 365)) * od.StandardNormalCumulativeDistribution(-pDistribution2)
        End If
        ' Example: an annual theta of −3.65 is stored as −0.01.
        _Theta /= 365 ' theta is measeured here as decay per day, other methods for decay per year
        ' Effect of vega on price per 1% (0.01) incremental increase in volatility (uniformly across all strikes)
        _Vega = pUnderlyingAssetPrice * Math.Sqrt(pTimeToExpiry / 365) * Formula.StandardNormalProbabilityDensity(pDistribution1) * Math.Exp(-pDividendYield / 100 * (pTimeToExpiry / 365))
    End Sub

    ''' <summary>
    ''' Each Greek field is 0 until the first calculation. After that it holds the values from the
    ''' most recent pricing or Greek call, whichever method triggered it.
    ''' </summary>
    Private _Delta As Double ' d(option price)/ d(spot)
    Public ReadOnly Property GetGamma() As Double
        Get
            Return _Gamma
        End Get
    End Property
    Private _Gamma As Double ' d(option price)/ d(spot)^2
    Public ReadOnly Property GetTheta() As Double
        Get
            Return _Theta
        End Get
    End Property
    Private _Theta As Double ' d(option price)/ d(maturity) (generally expressed as change in price per calendar day)
    Public ReadOnly Property GetDelta() As Double
        Get
            Return _Delta
        End Get
    End Property

    Public ReadOnly Property GetVega() As Double
        Get
            Return _Vega
        End Get
    End Property
    Private _Vega As Double 'd(option price)/ d(volatility)
    Public ReadOnly Property GetRho() As Double
        Get
            Return _Rho
        End Get
    End Property
    Private _Rho As Double 'd(option price)/ d(interest rate)

    ''' <summary>
    ''' Steps volatility down from 100 by lDiff, which starts at 10, while the model price exceeds
    ''' pOptionsPrice. On overshooting, it returns to the last volatility that was still too
    ''' expensive and divides the step by 10. Example: 100, 90, …, 20, where 20 is too cheap, so it
    ''' goes back to 30 and continues 29, 28, and so on. Because it never moves above its start, the
    ''' result never exceeds 100.
    ''' </summary>
    Public Function CalculateImpliedVolatalityDown(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim i As Integer
        Dim lOptionsPriceCalculated, lImpliedVolatality, lTempImpliedVolatality As Double
        Dim found As Boolean
        Dim lDiff As Double = 10
        lImpliedVolatality = 100
        lTempImpliedVolatality = 100
        found = False
        i = 0
        ' The search ends on a match, after pMaxIterations passes, or once lDiff is no longer
        ' above 0.0001. Each pass writes an "i#vol,price" trace.
        While Not found And i < pMaxIterations And lDiff > 0.0001
            lOptionsPriceCalculated = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lImpliedVolatality)
            Console.WriteLine((CStr(i) & "#") + CStr(lImpliedVolatality) & "," & CStr(lOptionsPriceCalculated))
            If Math.Abs(lOptionsPriceCalculated - pOptionsPrice) <= pDelta Then
                found = True
            End If
            If lOptionsPriceCalculated > pOptionsPrice And found = False Then
                ' A step that would land exactly on zero refines lDiff instead. For example, at 10
                ' with a step of 10, the next pass prices 10 again and then steps to 9.
                If Not lImpliedVolatality - lDiff = 0 Then
                    lTempImpliedVolatality = lImpliedVolatality
                    lImpliedVolatality -= lDiff
                Else
                    lDiff /= 10
                End If
            ElseIf found = False Then
                lImpliedVolatality = lTempImpliedVolatality
                lDiff /= 10
            End If
            i += 1
        End While
        If found = True Then
            Return lImpliedVolatality
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Mirrors the downward search, starting at 0.1 and adding lDiff while the model price is below
    ''' pOptionsPrice. Example: 0.1, 10.1, 20.1, 30.1, where 30.1 is too expensive, so it goes back
    ''' to 20.1 and continues 21.1, 22.1, and so on. The result is never below 0.1, and 0 is
    ''' returned when nothing matched within pDelta.
    ''' </summary>
    Public Function CalculateImpliedVolatalityUp(ByVal pCallPutFlag As String, ByVal pEuropeanAmericanFlag As Integer, ByVal pUnderlyingAssetPrice As Double, ByVal pStrikePrice As Double, ByVal pTimeToExpiry As Double, ByVal pRiskFreeInterest As Double, ByVal pDividendYield As Double, ByVal pOptionsPrice As Double, ByVal pDelta As Double, ByVal pMaxIterations As Long) As Double
        Dim i As Integer
        Dim lOptionsPriceCalculated, lImpliedVolatality, lTempImpliedVolatality As Double
        Dim found As Boolean
        Dim lDiff As Double = 10
        lImpliedVolatality = 0.1
        lTempImpliedVolatality = 0.1
        found = False
        i = 0
        While Not found And i < pMaxIterations And lDiff > 0.0001
            lOptionsPriceCalculated = CalculateOptionPrice(pCallPutFlag, pEuropeanAmericanFlag, pUnderlyingAssetPrice, pStrikePrice, pTimeToExpiry, pRiskFreeInterest, pDividendYield, lImpliedVolatality)
            Console.WriteLine((CStr(i) & "#") + CStr(lImpliedVolatality) & "," & CStr(lOptionsPriceCalculated))
            If Math.Abs(lOptionsPriceCalculated - pOptionsPrice) <= pDelta Then
                found = True
            End If
            If lOptionsPriceCalculated < pOptionsPrice And found = False Then
                If Not lImpliedVolatality - lDiff = 0 Then
                    lTempImpliedVolatality = lImpliedVolatality
                    lImpliedVolatality += lDiff
                Else
                    lDiff /= 10
                End If
            ElseIf found = False Then
                lImpliedVolatality = lTempImpliedVolatality
                lDiff /= 10
            End If
            i += 1
        End While
        If found = True Then
            Return lImpliedVolatality
        Else
            Return 0
        End If
    End Function
End Class
