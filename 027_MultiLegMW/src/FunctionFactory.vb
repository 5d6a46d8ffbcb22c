' Applies arithmetic operators and named functions to Element operands for an expression
' evaluator. Execute is the entry point: an operator found in Constants.FUNCTIONS goes to the
' two-operand arithmetic Calculate overloads, otherwise it is looked up in hashTbl, whose stored
' count picks a two- or three-operand Calculate overload. Each Execute form has a twin that
' carries an EvaluationContext through, so variable operands are rebuilt from the operand and that
' context rather than from their own DoubleValue. Callers can use GetOperandCount to learn how
' many operands to gather before calling Execute.
Option Strict On

Public Class struFormula
    Public intFormulaId As Integer
    Public strFormulaName As String
    Public strFormula As String
    Public strUser As String
    Public strFormulaDesc As String
End Class

Public Class FunctionFactory
    ''' <summary>
    ''' Maps each registered function name to its operand count; it is filled once in the
    ''' constructor and only read afterwards.
    ''' </summary>
    Private hashTbl As New Hashtable
    Public Sub New()
        hashTbl.Add(a.g.졂(), 2)
        hashTbl.Add(a.g.졐(), 3)
    End Sub
    ''' <summary>
    ''' Returns the registered operand count, or -1 when the name is not a key; Hashtable keys
    ''' compare case-sensitively by default, and a Nothing name makes ContainsKey throw
    ''' ArgumentNullException.
    ''' </summary>
    Public Function GetOperandCount(ByVal pstrFunctionName As String) As Integer
        If hashTbl.ContainsKey(pstrFunctionName) Then
            Return CInt(hashTbl(pstrFunctionName))
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' The FUNCTIONS check runs first, so a name present in both lists is treated as a binary
    ''' operator. Only the first two or three entries of pobjOperands are read, so the array must
    ''' hold at least that many Element values or the index or cast fails. An operator found in
    ''' neither list returns Nothing.
    ''' </summary>
    Public Function Execute(ByVal pstrOperator As String, ByRef pobjOperands() As Object) As Element
        Dim obj As Element = Nothing
        If Constants.FUNCTIONS.IndexOf(pstrOperator) >= 0 Then
            obj = Calculate(pstrOperator, CType(pobjOperands(0), Element), _
                            CType(pobjOperands(1), Element))
        Else
            If hashTbl.ContainsKey(pstrOperator) Then
                If (pstrOperator = a.g.졂()) Then
                    obj = Calculate(CType(pobjOperands(0), Element), _
                                    CType(pobjOperands(1), Element))
                Else
                    If pstrOperator = a.g.졐() Then
                        obj = Calculate(CType(pobjOperands(0), Element), _
                                        CType(pobjOperands(1), Element), _
                                        CType(pobjOperands(2), Element))
                    End If
                End If
            End If
        End If
        Return obj
    End Function
    ''' <summary>
    ''' Same dispatch order as the overload above, but each Calculate call also receives
    ''' pobjEvaluationContext.
    ''' </summary>
    Public Function Execute(ByVal pstrOperator As String, ByRef pobjOperands() As Object, ByRef pobjEvaluationContext As EvaluationContext) As Element
        Dim obj As Element = Nothing
        If Constants.FUNCTIONS.IndexOf(pstrOperator) >= 0 Then
            obj = Calculate(pstrOperator, CType(pobjOperands(0), Element), _
                            CType(pobjOperands(1), Element), pobjEvaluationContext)
        Else
            If hashTbl.ContainsKey(pstrOperator) Then
                If (pstrOperator = a.g.졂()) Then
                    obj = Calculate(CType(pobjOperands(0), Element), _
                                    CType(pobjOperands(1), Element), pobjEvaluationContext)
                Else
                    If pstrOperator = a.g.졐() Then
                        obj = Calculate(CType(pobjOperands(0), Element), _
                                        CType(pobjOperands(1), Element), _
                                        CType(pobjOperands(2), Element), pobjEvaluationContext)
                    End If
                End If
            End If
        End If
        Return obj
    End Function
    ''' <summary>
    ''' Variable operands are first replaced by a new Element built from their DoubleValue, then the
    ''' operator is applied on either a Double or a Long path. For example, Long 7 and Long 2 with
    ''' the division operator take the Double path because division forces it, giving 3.5, while 7
    ''' plus 2 stays on the Long path and gives 9. An operator that matches no branch returns
    ''' Nothing.
    ''' </summary>
    Private Shared Function Calculate(ByVal pstrOperator As String, ByRef pobjOperand1 As Element, _
                                       ByRef pobjOperand2 As Element) As Element
        Dim obj1 As Element = Nothing
        Dim obj2 As Element = Nothing
        Dim objReturn As Element = Nothing
        If pobjOperand1.IsVariable() Then
            obj1 = New Element(pobjOperand1.DoubleValue)
        Else
            obj1 = pobjOperand1
        End If

        If (pobjOperand2.IsVariable()) Then
            obj2 = New Element(pobjOperand2.DoubleValue)
        Else
            obj2 = pobjOperand2
        End If

        ' Division always takes the Double path, which is why the Long branch below has no
        ' division case.
        If obj1.IsDouble() Or obj2.IsDouble() Or pstrOperator = a.g.졎() Then
            Dim dbl1, dbl2 As Double
            If obj1.IsDouble() Then
                dbl1 = obj1.DoubleValue()
            Else
                ' A Long operand is widened to Double here, so Double 1.5 and Long 2 become 1.5
                ' and 2.0 before the operation.
                dbl1 = obj1.LongValue()
            End If
            If obj2.IsDouble() Then
                dbl2 = obj2.DoubleValue
            Else
                dbl2 = obj2.LongValue
            End If
            If pstrOperator = a.g.졡() Then
                objReturn = New Element(dbl1 + dbl2)
            ElseIf pstrOperator = a.g.젯() Then
                objReturn = New Element(dbl1 - dbl2)
            ElseIf pstrOperator = a.g.젗() Then
                objReturn = New Element(dbl1 * dbl2)
            ElseIf pstrOperator = a.g.졎() Then
                ' A divisor of zero returns a whole-number 0 instead of dividing.
                If dbl2 <> 0 Then
                    objReturn = New Element(dbl1 / dbl2)
                Else
                    objReturn = New Element(CLng(0))
                End If
            ElseIf pstrOperator = a.g.졕() Then
                ' Double Mod keeps the sign of the dividend, e.g. 7.5 Mod 2 gives 1.5 and -7.5 Mod
                ' 2 gives -1.5.
                objReturn = New Element(dbl1 Mod dbl2)
            ElseIf pstrOperator = a.g.졗() Then
                objReturn = New Element(dbl1 ^ dbl2)
            End If
        Else
            Dim lng1, lng2 As Long
            lng1 = obj1.LongValue
            lng2 = obj2.LongValue
            If pstrOperator = a.g.졡() Then
                objReturn = New Element(lng1 + lng2)
            ElseIf pstrOperator = a.g.젯() Then
                objReturn = New Element(lng1 - lng2)
            ElseIf pstrOperator = a.g.젗() Then
                objReturn = New Element(lng1 * lng2)
            ElseIf pstrOperator = a.g.졕() Then
                objReturn = New Element(lng1 Mod lng2)
            ElseIf pstrOperator = a.g.졗() Then
                ' In VB the ^ operator always yields a Double, so this result is built from a
                ' Double even on the Long path, e.g. 2 ^ 3 gives 8.0.
                objReturn = New Element(lng1 ^ lng2)
            End If
        End If

        Return objReturn
    End Function

    ''' <summary>
    ''' Mirrors the context-free overload step for step, except that variable operands become a new
    ''' Element made from the operand and pobjEvaluationContext.
    ''' </summary>
    Private Shared Function Calculate(ByVal pstrOperator As String, ByRef pobjOperand1 As Element, _
                                     ByRef pobjOperand2 As Element, ByRef pobjEvaluationContext As EvaluationContext) As Element
        Dim obj1, obj2 As Element
        Dim obj As Element = Nothing
        obj1 = Nothing
        obj2 = Nothing
        If pobjOperand1.IsVariable() Then
            obj1 = New Element(pobjOperand1, pobjEvaluationContext)
        Else
            obj1 = pobjOperand1
        End If
        If pobjOperand2.IsVariable() Then
            obj2 = New Element(pobjOperand2, pobjEvaluationContext)
        Else
            obj2 = pobjOperand2
        End If
        If obj1.IsDouble Or obj2.IsDouble Or pstrOperator = a.g.졎() Then
            Dim dbl1 As Double
            If obj1.IsDouble Then
                dbl1 = obj1.DoubleValue()
            Else
                dbl1 = obj1.LongValue()
            End If
            Dim dbl2 As Double
            If obj2.IsDouble Then
                dbl2 = obj2.DoubleValue()
            Else
                dbl2 = obj2.LongValue()
            End If
            If pstrOperator = a.g.졡() Then
                obj = New Element(dbl1 + dbl2)
            ElseIf pstrOperator = a.g.젯() Then
                obj = New Element(dbl1 - dbl2)
            ElseIf pstrOperator = a.g.젗() Then
                obj = New Element(dbl1 * dbl2)
            ElseIf pstrOperator = a.g.졎() Then
                ' Same zero divisor rule as the context-free overload.
                If dbl2 <> 0 Then
                    obj = New Element(dbl1 / dbl2)
                Else
                    obj = New Element(CLng(0))
                End If
            ElseIf pstrOperator = a.g.졕() Then
                obj = New Element(dbl1 Mod dbl2)
            ElseIf pstrOperator = a.g.졗() Then
                obj = New Element(dbl1 ^ dbl2)
            End If
        Else
            Dim lng1 As Long
            lng1 = obj1.LongValue()
            Dim lng2 As Long
            lng2 = obj2.LongValue()
            If pstrOperator = a.g.졡() Then
                obj = New Element(lng1 + lng2)
            ElseIf pstrOperator = a.g.젯() Then
                obj = New Element(lng1 - lng2)
            ElseIf pstrOperator = a.g.젗() Then
                obj = New Element(lng1 * lng2)
            ElseIf pstrOperator = a.g.졕() Then
                obj = New Element(lng1 Mod lng2)
            ElseIf pstrOperator = a.g.졗() Then
                ' As in the first overload, ^ returns a Double here as well.
                obj = New Element(lng1 ^ lng2)
            End If
        End If
        Return obj
    End Function
    Private Shared Function Calculate(ByRef pobjOperand1 As Element, ByRef pobjOperand2 As Element, _
                        ByRef pobjEvaluationContext As EvaluationContext) As Element
        Return Nothing
    End Function
    Private Shared Function Calculate(ByRef pobjOperand1 As Element, ByRef pobjOperand2 As Element, _
                    ByRef pobjOperand3 As Element, ByRef pobjEvaluationContext As EvaluationContext) As Element
        Return Nothing
    End Function
    Private Shared Function Calculate(ByRef pobjOperand1 As Element, _
                        ByRef pobjOperand2 As Element) As Element
        Return Nothing
    End Function
    Private Shared Function Calculate(ByRef pobjOperand1 As Element, _
                    ByRef pobjOperand2 As Element, ByRef pobjOperand3 As Element) As Element
        Return Nothing
    End Function
End Class
