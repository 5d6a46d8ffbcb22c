''' <summary>
''' Black-Scholes prices and Greeks of European options with a continuous dividend yield, from an
''' OptionCalculator's inputs (rates and volatility as fractions, time in years). Vega and Rho are
''' per one percentage point, Theta per calendar day. The implied volatilities solve for the
''' volatility, in percent, at which the price equals ActualValue.
''' </summary>
Public NotInheritable Class CalculatorUtils

    Private Sub New()
    End Sub

    ''' <summary>Whole days from today to the expiry date.</summary>
    Public Shared Function CalculateDay(ByVal pdtExpiry As Date) As Integer
        ' Both dates are cut to midnight, so the difference is a whole number of days: an expiry
        ' of tomorrow gives 1, today 0, and a past expiry a negative count.
        Return CInt((pdtExpiry.Date - Date.Today).TotalDays)
    End Function

    Private Shared Function N(ByVal x As Double) As Double
        ' Cumulative standard normal (Abramowitz and Stegun 26.2.17).
        Dim t As Double = 1 / (1 + 0.2316419 * Math.Abs(x))
        ' The polynomial in t, weighted by the density, gives the tail beyond |x|; Density is
        ' even, so passing x instead of |x| gives the same value.
        Dim p As Double = Density(x) * t * (0.31938153 + t * (-0.356563782 + t * (1.781477937 + t * (-1.821255978 + t * 1.330274429))))
        ' At or above zero that tail lies above x, so N is one minus it; below zero it is already
        ' the area left of x, since N(-x) = 1 - N(x).
        Return If(x >= 0, 1 - p, p)
    End Function

    Private Shared Function Density(ByVal x As Double) As Double
        Return Math.Exp(-x * x / 2) / Math.Sqrt(2 * Math.PI)
    End Function

    ''' <summary>
    ''' Returns d1 and d2 through its ByRef arguments; sd is zero when time or volatility is zero,
    ''' so each caller tests Expired first. Example: spot and strike 100, rate and yield 0,
    ''' volatility 0.2, one year: sd 0.2, d1 = 0.02 / 0.2 = 0.1, d2 = -0.1.
    ''' </summary>
    Private Shared Sub D(ByVal c As OptionCalculator, ByRef d1 As Double, ByRef d2 As Double)
        Dim sd As Double = c.Volatility * Math.Sqrt(c.TimeToExpiry)
        d1 = (Math.Log(c.SpotPrice / c.StrikePrice) + (c.IntrestRate - c.DividentYield + c.Volatility * c.Volatility / 2) * c.TimeToExpiry) / sd
        d2 = d1 - sd
    End Sub

    Private Shared Function Expired(ByVal c As OptionCalculator) As Boolean
        ' With no time left or no volatility the formulas are not used: prices fall back to
        ' intrinsic value, deltas to 1, -1 or 0, the other Greeks to 0.
        Return c.TimeToExpiry <= 0 OrElse c.Volatility <= 0
    End Function

    Public Shared Function CallPrice(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return Math.Max(c.SpotPrice - c.StrikePrice, 0)
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * N(d1) - c.StrikePrice * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(d2)
    End Function

    Public Shared Function PutPrice(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return Math.Max(c.StrikePrice - c.SpotPrice, 0)
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return c.StrikePrice * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(-d2) - c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * N(-d1)
    End Function

    Public Shared Function CallDelta(ByVal c As OptionCalculator) As Double
        ' Exactly at the money (spot equal to strike) the delta is 0.
        If Expired(c) Then Return If(c.SpotPrice > c.StrikePrice, 1, 0)
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return Math.Exp(-c.DividentYield * c.TimeToExpiry) * N(d1)
    End Function

    Public Shared Function PutDelta(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return If(c.SpotPrice < c.StrikePrice, -1, 0)
        Dim d1, d2 As Double
        D(c, d1, d2)
        ' The call's delta less exp(-qT), because N(d1) - 1 = -N(-d1).
        Return Math.Exp(-c.DividentYield * c.TimeToExpiry) * (N(d1) - 1)
    End Function

    Public Shared Function CallGamma(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return Math.Exp(-c.DividentYield * c.TimeToExpiry) * Density(d1) / (c.SpotPrice * c.Volatility * Math.Sqrt(c.TimeToExpiry))
    End Function

    Public Shared Function PutGamma(ByVal c As OptionCalculator) As Double
        Return CallGamma(c)
    End Function

    Public Shared Function CallVega(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        ' Dividing by 100 gives the change per percentage point; with the example above, 100 ×
        ' 0.397 × 1 / 100 ≈ 0.40.
        Return c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * Density(d1) * Math.Sqrt(c.TimeToExpiry) / 100
    End Function

    Public Shared Function PutVega(ByVal c As OptionCalculator) As Double
        Return CallVega(c)
    End Function

    Public Shared Function CallTheta(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        ' The yearly decay is divided by 365 to give it per calendar day; the first term, the
        ' volatility's share, is the same in the put's theta.
        Return (-c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * Density(d1) * c.Volatility / (2 * Math.Sqrt(c.TimeToExpiry)) _
            - c.IntrestRate * c.StrikePrice * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(d2) _
            + c.DividentYield * c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * N(d1)) / 365
    End Function

    Public Shared Function PutTheta(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return (-c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * Density(d1) * c.Volatility / (2 * Math.Sqrt(c.TimeToExpiry)) _
            + c.IntrestRate * c.StrikePrice * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(-d2) _
            - c.DividentYield * c.SpotPrice * Math.Exp(-c.DividentYield * c.TimeToExpiry) * N(-d1)) / 365
    End Function

    Public Shared Function CallRho(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return c.StrikePrice * c.TimeToExpiry * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(d2) / 100
    End Function

    Public Shared Function PutRho(ByVal c As OptionCalculator) As Double
        If Expired(c) Then Return 0
        Dim d1, d2 As Double
        D(c, d1, d2)
        Return -c.StrikePrice * c.TimeToExpiry * Math.Exp(-c.IntrestRate * c.TimeToExpiry) * N(-d2) / 100
    End Function

    Public Shared Function CallVolatility(ByVal c As OptionCalculator) As Double
        Return ImpliedVolatility(c, True)
    End Function

    Public Shared Function PutVolatility(ByVal c As OptionCalculator) As Double
        Return ImpliedVolatility(c, False)
    End Function

    ''' <summary>
    ''' Bisection between 0.01 % and 500 %: the price rises with the volatility. A price outside
    ''' that range gives the nearer bound. The calculator's own volatility is left as it was.
    ''' </summary>
    Private Shared Function ImpliedVolatility(ByVal c As OptionCalculator, ByVal pblnCall As Boolean) As Double
        ' The search changes the calculator's volatility at each step, so the value it had is kept
        ' here for the Finally block.
        Dim ldblKept As Double = c.Volatility
        Dim ldblLow As Double = 0.01, ldblHigh As Double = 500, ldblMid As Double
        Try
            ' A hundred halvings shrink the interval to far below 0.01, the rounding of the
            ' result.
            For lintStep As Integer = 1 To 100
                ldblMid = (ldblLow + ldblHigh) / 2
                c.Volatility = ldblMid
                ' Only the chosen price is worked out, as If evaluates one branch; a price above
                ' ActualValue puts the answer below the middle, so the upper bound comes down,
                ' otherwise the lower bound goes up.
                If If(pblnCall, CallPrice(c), PutPrice(c)) > c.ActualValue Then ldblHigh = ldblMid Else ldblLow = ldblMid
            Next
        Finally
            c.Volatility = ldblKept * 100
        End Try
        ' The answer is the middle of the last interval, rounded to two decimals.
        Return Math.Round((ldblLow + ldblHigh) / 2, 2)
    End Function
End Class
