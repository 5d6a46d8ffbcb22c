''' <summary>
''' Shared pricing helpers for a futures contract. CalculateFuturesPrice compounds spot
''' continuously, delta is fixed at 1, and CalculateTheta spreads the futures-spot gap evenly over
''' the days left. Theta expects the price from CalculateFuturesPrice with the same days.
''' </summary>
Public Class Futures

    'Constructor
    Sub New()

    End Sub

    '////////////////////////////////////////////////////////////////////////////////
    Public Shared Function CalculateFuturesPrice(ByVal pSpotPrice As Double, _
                            ByVal pInterestRate As Double, _
                            ByVal pDivYield As Double, _
                            ByVal pDaysToExpire As Long) As Double

        ' Rates are percentages over a 365-day year; spot 100, rate 8, yield 2, 365 days gives
        ' 100*e^0.06 ≈ 106.18.
        CalculateFuturesPrice = Math.Round(pSpotPrice * (Math.Exp(((pInterestRate - pDivYield) / 100) * (pDaysToExpire / 365))), 2)

    End Function

    '////////////////////////////////////////////////////////////////////////////////
    Public Shared Function CalculateDelta() As Double
        'Delta would be always 1
        CalculateDelta = 1
    End Function

    '////////////////////////////////////////////////////////////////////////////////
    Public Shared Function CalculateTheta(ByVal pFuturesPrice As Double, ByVal pSpotPrice As Double, _
                                          ByVal pDaysToExpire As Long) As Double
        ' For example, (106.18 - 100) / 365 rounds to 0.0169 per day.
        CalculateTheta = Math.Round((pFuturesPrice - pSpotPrice) / pDaysToExpire, 4)
    End Function

End Class
