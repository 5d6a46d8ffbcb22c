Imports MultiLegMW
Imports Xunit
Imports Symbols = MultiLegMW.Constants

Public Class MultiLegMWTests

    Private Shared Function Context(ByVal ParamArray pobjPairs() As Object) As EvaluationContext
        Dim lobjVars As New Hashtable
        For lintIdx As Integer = 0 To pobjPairs.Length - 1 Step 2
            lobjVars.Add(pobjPairs(lintIdx), New MWData(CStr(pobjPairs(lintIdx + 1)), Constant.GridConstants.DataType.Price))
        Next
        Return New EvaluationContext(lobjVars)
    End Function

    ' A multi-leg formula column: each row's legs are the formula's variables, evaluated again
    ' for every row's values; operator precedence and brackets hold.
    <Fact>
    Public Sub EvaluatorComputesMultiLegFormulas()
        Dim lobjEvaluator As New Evaluator(New String() {
            "0~LTP" & Symbols.MINUS_OPERATOR & "1~LTP",
            "0~LTP" & Symbols.MINUS_OPERATOR & "1~LTP" & Symbols.MULT_OPERATOR & "2",
            Symbols.COMMA_OPERATOR & "0~LTP" & Symbols.MINUS_OPERATOR & "1~LTP" & Symbols.RIGHTBRACE_OPERATOR & Symbols.DIV_OPERATOR & "2"})

        Dim lobjResults() As Element = lobjEvaluator.Evaluate(Context("0~LTP", "105.5", "1~LTP", "100.25"))
        Assert.Equal(5.25, lobjResults(0).DoubleValue, 6)
        Assert.Equal(-95.0, lobjResults(1).DoubleValue, 6)
        Assert.Equal(2.625, lobjResults(2).DoubleValue, 6)

        lobjResults = lobjEvaluator.Evaluate(Context("0~LTP", "90", "1~LTP", "100"))
        Assert.Equal(-10.0, lobjResults(0).DoubleValue, 6)
    End Sub

    ' A malformed formula is refused when the evaluator is made: two operators in a row, an
    ' operator at an end, a closing bracket with no opening one, an empty formula.
    <Fact>
    Public Sub EvaluatorRefusesMalformedFormulas()
        Dim lstrBad() As String = {
            "0~LTP" & Symbols.MINUS_OPERATOR & Symbols.MULT_OPERATOR & "1~LTP",
            "0~LTP" & Symbols.MINUS_OPERATOR,
            "0~LTP" & Symbols.RIGHTBRACE_OPERATOR & Symbols.MINUS_OPERATOR & "1~LTP",
            "   "}
        For Each lstrFormula As String In lstrBad
            Assert.ThrowsAny(Of Exception)(Function() New Evaluator(New String() {lstrFormula}))
        Next
    End Sub

    ' The market watch's formula columns walk the stored postfix list again: with a row's context,
    ' or with the values its caller set on the variables. A negative divisor still divides.
    <Fact>
    Public Sub EvaluateExprTakesContextOrSetValues()
        Dim lobjEvaluator As New Evaluator(New String() {"0~LTP" & Symbols.DIV_OPERATOR & "1~LTP"})
        Dim lobjPostFix As ArrayList = lobjEvaluator.PostFixElements(0)
        Assert.Equal(-2.5, lobjEvaluator.EvaluateExpr(lobjPostFix, Context("0~LTP", "10", "1~LTP", "-4")).DoubleValue, 6)

        CType(lobjPostFix(0), Element).DoubleValue = 9
        CType(lobjPostFix(1), Element).DoubleValue = 3
        Assert.Equal(3.0, lobjEvaluator.EvaluateExpr(lobjPostFix).DoubleValue, 6)
    End Sub

    ' Black-Scholes: spot 100, strike 100, 5 % interest, no dividend, 20 % volatility, one year.
    <Fact>
    Public Sub OptionCalculatorPricesKnownInputs()
        Dim lobjCalc As New OptionCalculator With {.SpotPrice = 100, .StrikePrice = 100}
        lobjCalc.IntrestRate = 5
        lobjCalc.DividentYield = 0
        lobjCalc.Volatility = 20
        lobjCalc.TimeToExpiry = 365

        Assert.Equal(10.4506, CalculatorUtils.CallPrice(lobjCalc), 3)
        Assert.Equal(5.5735, CalculatorUtils.PutPrice(lobjCalc), 3)
        Assert.Equal(0.6368, CalculatorUtils.CallDelta(lobjCalc), 3)
        Assert.Equal(-0.3632, CalculatorUtils.PutDelta(lobjCalc), 3)

        ' The implied volatility of the call's own price is the volatility it was priced at.
        lobjCalc.ActualValue = 10.4506
        Assert.Equal(20.0, CalculatorUtils.CallVolatility(lobjCalc), 1)
        lobjCalc.ActualValue = 5.5735
        Assert.Equal(20.0, CalculatorUtils.PutVolatility(lobjCalc), 1)
    End Sub
End Class
