Public Class Formula

#Region "Normal Distribution Functions"

#Region "Standard Normal Cumulative Distribution"

    ' Source:  "The Handbook of Mathematical Functions"
    '             Edited by Milton Abramowitz and Irene A. Stegun,
    '             Dover Publications, New York, pp 931
    '

    ''' <summary>
    '''     Stanadard Normal Cumulative Distribution Function
    ''' </summary>
    ''' <param name="pDistribution">Value - C double type value</param>
    ''' <returns>Returns probability</returns>
    Public Function StandardNormalCumulativeDistribution(ByVal pDistribution As Double) As Double

        Dim dblExpResult As Double
        Dim dblAccuracy As Double = 0.0002
        Dim dblSum As Double
        Dim dblBufferFunctionResult As Double
        Dim dblBufferVariable1 As Double
        Dim dblBufferVariable2 As Double
        Dim dblFunctionResult As Double
        Dim i As Double = 0

        If pDistribution >= 4 Then
            Return 1
        ElseIf pDistribution <= -4 Then
            Return 0
        End If

        ' Uses Phi(x) = 0.5(1 + erf(x/sqrt 2)). For example, x = 1 gives erf(0.7071) ≈ 0.6827, so
        ' the result is about 0.8413.
        dblExpResult = pDistribution / Math.Sqrt(2)
        dblSum = 2 / Math.Sqrt(System.Math.PI)

        ' Stops once the latest series term is below 1e-6 in size. The 0.0002 start value only
        ' forces the first pass.
        Do While System.Math.Abs(dblAccuracy) >= 0.000001

            ' Term i of the erf series is (-1)^i z^(2i+1) / ((2i+1) i!).
            dblBufferVariable1 = Math.Pow(-1, i) * Math.Pow(dblExpResult, 2 * i + 1)
            dblBufferVariable2 = (2 * i + 1) * Factorial(i)
            dblAccuracy = dblBufferVariable1 / dblBufferVariable2
            dblBufferFunctionResult += dblAccuracy
            dblBufferVariable1 = dblSum * dblBufferFunctionResult
            i += 1

        Loop

        dblFunctionResult = 0.5 * (1 + dblBufferVariable1)
        Return dblFunctionResult

    End Function

#Region "Factorial"

    ''' <summary>
    '''     Calculate factorial of a given number
    ''' </summary>
    ''' <param name="n">Number</param>
    ''' <returns>Returns factorial</returns>
    Public Function Factorial(ByVal n As Double) As Double

        If n = 0 Then
            Return 1
        Else
            ' Ends only for non-negative whole n. The loop passes 0, 1, 2, ...
            Return n * Factorial(n - 1)
        End If

    End Function

#End Region

#End Region

#Region "Standard Normal Probability Density"

    ''' <summary>
    '''     Standard normal probability density
    ''' </summary>
    ''' <param name="pdblValue">Distribution value</param>
    ''' <returns>Returns probability</returns>
    Public Shared Function StandardNormalProbabilityDensity(ByVal pdblValue As Double) As Double

        Return Math.Exp(-0.5 * pdblValue * pdblValue) / Math.Sqrt(2 * Math.PI)

    End Function

#End Region

#End Region

#Region "Generic Functions"

    ''' <summary>
    ''' Round off any given number.
    ''' </summary>
    ''' <param name="pdblValue">Any given value</param>
    ''' <param name="pintNumberOfDecimals">Number of decimals</param>
    ''' <returns>Returns round off value</returns>
    Public Shared Function RoundOff(ByVal pdblValue As Double, ByVal pintNumberOfDecimals As Integer) As String

        Dim dblValue As Double
        ' Midpoints round to even, so 0.125 rounded to 2 decimals gives 0.12.
        dblValue = System.Math.Round(pdblValue, pintNumberOfDecimals)
        Return CStr(dblValue)

    End Function


#End Region

End Class
