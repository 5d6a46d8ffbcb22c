''' <summary>
''' Holds the inputs for an implied-volatility calculation. The setters of IntrestRate,
''' DividentYield and Volatility store the value divided by 100, and TimeToExpiry divides by 365, so
''' passing 7 and 30 stores 0.07 and about 0.082. The getters return the scaled values. SpotPrice,
''' StrikePrice and ActualValue are stored as given.
''' </summary>
Public Class OptionCalculator
    Public SpotPrice As Double

    Public StrikePrice As Double

    Private mdblIntrestRate As Double
    Public Property IntrestRate() As Double
        Get
            Return mdblIntrestRate
        End Get
        Set(ByVal value As Double)
            mdblIntrestRate = value / 100
        End Set
    End Property

    Private mdblVolatility As Double
    Public Property Volatility() As Double
        Get
            Return mdblVolatility
        End Get
        Set(ByVal value As Double)
            mdblVolatility = value / 100
        End Set
    End Property

    Private mdblDividentYield As Double
    Public Property DividentYield() As Double
        Get
            Return mdblDividentYield
        End Get
        Set(ByVal value As Double)
            mdblDividentYield = value / 100
        End Set
    End Property

    Private mdblTimeToExpiry As Double
    Public Property TimeToExpiry() As Double
        Get
            Return mdblTimeToExpiry
        End Get
        Set(ByVal value As Double)
            mdblTimeToExpiry = value / 365
        End Set
    End Property

    Public ActualValue As Double
End Class
