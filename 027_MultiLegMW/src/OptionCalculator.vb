''' <summary>
''' Inputs for implied volatility. The setters scale to fractions, so the getters return the scaled
''' value.
''' </summary>
Public Class OptionCalculator
    Public SpotPrice As Double

    Public StrikePrice As Double

    Private mintIntrestRate As Double
    Public Property IntrestRate() As Double
        Get
            Return mintIntrestRate
        End Get
        Set(ByVal value As Double)
            ' Stores a percentage as a fraction, e.g. 6.5 becomes 0.065. Reading it and setting it
            ' back divides again.
            mintIntrestRate = value / 100
        End Set
    End Property

    Private mintVolatility As Double
    Public Property Volatility() As Double
        Get
            Return mintVolatility
        End Get
        Set(ByVal value As Double)
            mintVolatility = value / 100
        End Set
    End Property

    Private mintDividentYield As Double
    Public Property DividentYield() As Double
        Get
            Return mintDividentYield
        End Get
        Set(ByVal value As Double)
            mintDividentYield = value / 100
        End Set
    End Property

    Private mblnTimeToExpiry As Double
    Public Property TimeToExpiry() As Double
        Get
            Return mblnTimeToExpiry
        End Get
        Set(ByVal value As Double)
            ' Converts days to years on a 365-day basis, e.g. 73 becomes 0.2.
            mblnTimeToExpiry = value / 365
        End Set
    End Property

    Public ActualValue As Double
End Class
