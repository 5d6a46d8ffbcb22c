' Compiles a batch of infix formula strings into postfix token lists once, then evaluates them
' against variable values on demand. While compiling, each string is checked by VerifyData, split
' by getFunctionContent, and reordered into postfix with a precedence stack in isValidExpression
' and putInPostFixElementList. The results are cached in mobjListPostFixElements. Evaluate and
' EvaluateExpr walk those lists with an operand stack and hand every operator to one shared
' FunctionFactory. An invalid formula throws from the constructor.
Imports System.Collections

Public Class Evaluator
    Private mobjStrInFixElements As String()
    ''' <summary>
    ''' Holds one postfix list per input string, at the same index, and Nothing where the input was
    ''' Nothing.
    ''' </summary>
    Private mobjListPostFixElements As ArrayList()
    ''' <summary>
    ''' The same factory recognises function names while compiling and runs operators during
    ''' evaluation.
    ''' </summary>
    Private mobjFactory As FunctionFactory

    Public ReadOnly Property PostFixElements() As ArrayList()
        Get
            Return (mobjListPostFixElements)
        End Get
    End Property

    ''' <summary>
    ''' Compiles every non-Nothing string at once; the first invalid string throws, so no evaluator
    ''' is returned.
    ''' </summary>
    Public Sub New(ByRef pstrInFixElements As String())
        Dim lintCount As Integer
        mobjStrInFixElements = pstrInFixElements

        mobjFactory = New FunctionFactory
        ReDim mobjListPostFixElements(mobjStrInFixElements.Length - 1)

        For lintCount = 0 To mobjStrInFixElements.Length - 1
            If (mobjStrInFixElements(lintCount) IsNot Nothing) Then
                mobjListPostFixElements(lintCount) = isValidExpression(mobjStrInFixElements(lintCount))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Converts one infix string into a postfix ArrayList of Elements. Precedence is 1 for PLUS and
    ''' MINUS, 2 for MULT, DIV and MOD, and 3 for POWER. For tokens a + b * c: a goes out, + is
    ''' stacked, and b goes out. Then * sees + of lower precedence and is stacked above it, c goes
    ''' out, and the final drain gives a b c * +.
    ''' </summary>
    Private Function isValidExpression(ByVal pstrExpr As String) As ArrayList
        Dim lobjStack As ObjectStack
        Dim pobjListPostFixElements As ArrayList
        Dim lstrElements As String()
        Dim lstrElement As String
        Dim lintCount As Integer

        Dim lstrTopOper As String

        ' A string that trims down to Constants.WHITESPACE is rejected before any parsing.
        If Trim(pstrExpr) = Constants.WHITESPACE Then
            Throw New Exception(Constants.EmptyExpressionStr)
        End If

        lobjStack = New ObjectStack
        pobjListPostFixElements = New ArrayList

        ' VerifyData either returns True or throws, so in practice the Else branch is the only one
        ' that runs.
        If Not VerifyData(pstrExpr, Constants.FUNCTIONS) Then
            Throw New Exception(Constants.ErrorFunctionStr)
        Else
            lstrElements = getFunctionContent(pstrExpr, Constants.FUNCTIONS_SEPERATORS)

            For lintCount = 0 To lstrElements.Length - 1
                If lstrElements(lintCount) = Constants.PLUS_OPERATOR Or lstrElements(lintCount) = Constants.MINUS_OPERATOR Then
                    putInPostFixElementList(lstrElements(lintCount), 1, lobjStack, pobjListPostFixElements)
                ElseIf lstrElements(lintCount) = Constants.MULT_OPERATOR Or lstrElements(lintCount) = Constants.DIV_OPERATOR Or lstrElements(lintCount) = Constants.MOD_OPERATOR Then
                    putInPostFixElementList(lstrElements(lintCount), 2, lobjStack, pobjListPostFixElements)
                ElseIf lstrElements(lintCount) = Constants.POWER_OPERATOR Then
                    putInPostFixElementList(lstrElements(lintCount), 3, lobjStack, pobjListPostFixElements)
                ElseIf lstrElements(lintCount) = Constants.COMMA_OPERATOR Then
                    ' The COMMA_OPERATOR token is pushed as a barrier that opens a group, and a
                    ' RIGHTBRACE_OPERATOR later closes it. VerifyData counts depth the same way.
                    lobjStack.Push(lstrElements(lintCount))
                ElseIf lstrElements(lintCount) = Constants.RIGHTBRACE_OPERATOR Then
                    While Not lobjStack.IsEmpty()
                        lstrElement = CStr(lobjStack.Pop)
                        If lstrElement = Constants.COMMA_OPERATOR Then
                            If Not lobjStack.IsEmpty() Then
                                lstrTopOper = CStr(lobjStack.Peek)
                                If (mobjFactory.GetOperandCount(lstrTopOper) >= 0) Then
                                    lstrElement = CStr(lobjStack.Pop)
                                    pobjListPostFixElements.Add(New Element(Element.TYPE_OPERATOR, lstrElement, mobjFactory))
                                    Exit While
                                Else
                                    Exit While
                                End If
                            End If
                        Else
                            pobjListPostFixElements.Add(New Element(Element.TYPE_OPERATOR, lstrElement, mobjFactory))
                        End If
                    End While
                ElseIf lstrElements(lintCount) = Constants.LEFTBRACE_OPERATOR Then
                    While Not lobjStack.IsEmpty()
                        lstrElement = CStr(lobjStack.Peek)
                        If lstrElement = Constants.COMMA_OPERATOR Then
                            Exit While
                        End If
                        lstrElement = CStr(lobjStack.Pop)
                        pobjListPostFixElements.Add(New Element(Element.TYPE_OPERATOR, lstrElement, mobjFactory))
                    End While
                Else
                    ' A token with a non-negative factory operand count is held on the stack as a
                    ' function name. Every other token is an operand and goes straight to the
                    ' output.
                    If (mobjFactory.GetOperandCount(lstrElements(lintCount)) >= 0) Then
                        lobjStack.Push(lstrElements(lintCount))
                    Else
                        pobjListPostFixElements.Add(New Element(Element.TYPE_OPERAND, lstrElements(lintCount), mobjFactory))
                    End If
                End If
            Next

            ' Operators left after the last token are emitted from the top down, so the most
            ' recently stacked one runs first.
            While Not lobjStack.IsEmpty()
                pobjListPostFixElements.Add(New Element(Element.TYPE_OPERATOR, CStr(lobjStack.Pop()), mobjFactory))
            End While
            isValidExpression = (pobjListPostFixElements)
        End If
    End Function

    ''' <summary>
    ''' Emits stacked operators whose precedence is at least pintPrec, stopping at a COMMA_OPERATOR
    ''' barrier, and then stacks the new operator. Because equal precedence also pops, a - b - c
    ''' becomes a b - c -, which groups left to right; POWER_OPERATOR behaves the same way.
    ''' </summary>
    Private Sub putInPostFixElementList(ByVal pstrElement As String, ByVal pintPrec As Integer, ByRef pobjStack As ObjectStack, ByRef pobjListPostFixElements As ArrayList)
        Dim lstrElement As String
        Dim lintPrec As Integer

        While Not pobjStack.IsEmpty
            lstrElement = CStr(pobjStack.Peek())
            If lstrElement = Constants.COMMA_OPERATOR Then
                Exit While
            End If

            If lstrElement = Constants.PLUS_OPERATOR Or lstrElement = Constants.MINUS_OPERATOR Then
                lintPrec = 1
            ElseIf lstrElement = Constants.MULT_OPERATOR Or lstrElement = Constants.DIV_OPERATOR Or lstrElement = Constants.MOD_OPERATOR Then
                lintPrec = 2
            ElseIf lstrElement = Constants.POWER_OPERATOR Then
                lintPrec = 3
            End If

            If lintPrec < pintPrec Then
                Exit While
            End If
            lstrElement = CStr(pobjStack.Pop())
            pobjListPostFixElements.Add(New Element(Element.TYPE_OPERATOR, lstrElement, mobjFactory))
        End While
        pobjStack.Push(pstrElement)
    End Sub

    ''' <summary>
    ''' Checks the text without building anything. Whitespace is dropped first. Each character is
    ''' then checked for a bad first or last position, for bracket depth, and for two adjacent
    ''' operator characters from pstrOperChars. The function returns True or throws; it never
    ''' returns False.
    ''' </summary>
    Private Shared Function VerifyData(ByVal pstrExpr As String, ByVal pstrOperChars As String) As Boolean
        Dim lintLeftBrace, lintCount As Integer
        Dim lstrChar, lstrPreviousElement As Char

        Dim lobjList = New ArrayList
        Dim lblnStartReadingString = 0
        Dim lstrData As String

        lstrData = Constants.WHITESPACE
        For lintCount = 0 To pstrExpr.Length - 1
            lstrChar = pstrExpr.Chars(lintCount)
            If Trim(CStr(lstrChar)) <> Constants.WHITESPACE Then
                lstrData = lstrData & lstrChar
            End If
        Next

        ' pstrExpr is ByVal, so this stripped copy is used only for these checks; the caller still
        ' tokenises the original text.
        pstrExpr = lstrData

        For lintCount = 0 To pstrExpr.Length - 1
            lstrChar = pstrExpr.Chars(lintCount)

            If (lintCount = 0 And lstrChar = Constants.RIGHTBRACE_OPERATOR) _
                Or (lintCount = pstrExpr.Length - 1 And lstrChar = Constants.COMMA_OPERATOR) Then
                Throw New Exception(Constants.UnexpectedOperator1Str + CStr(lstrChar) + Constants.UnexpectedOperator2Str)
            End If

            ' COMMA_OPERATOR raises the depth and RIGHTBRACE_OPERATOR lowers it. Depth below zero
            ' means a closer with no opener, and non-zero depth at the end means an unclosed
            ' group.
            If lstrChar = Constants.COMMA_OPERATOR Then
                lintLeftBrace += 1
            ElseIf lstrChar = Constants.RIGHTBRACE_OPERATOR Then
                lintLeftBrace -= 1
            End If

            If lintLeftBrace < 0 Then
                Throw New Exception(Constants.UnexpectedRightBracesStr)
            End If

            ' lstrPreviousElement holds the previous non-whitespace character, which is what lets
            ' adjacent operators be detected.
            If pstrOperChars.IndexOf(lstrChar) >= 0 Then
                If pstrOperChars.IndexOf(lstrPreviousElement) >= 0 Then
                    Throw New Exception(Constants.ConsecutiveOperatorStr1 + CStr(lstrPreviousElement) + Constants.ConsecutiveOperatorStr2 + CStr(lstrChar) + Constants.ConsecutiveOperatorStr3)
                ElseIf lintCount = 0 Or lintCount = pstrExpr.Length - 1 Then
                    Throw New Exception(Constants.InvalidOperatorBeginOrEndStr)
                End If
            End If
            lstrPreviousElement = lstrChar
        Next
        If lintLeftBrace <> 0 Then
            Throw New Exception(Constants.ErrorFunctionStr)
        End If
        VerifyData = True
    End Function

    ''' <summary>
    ''' Splits the text at each separator character. It returns the pieces between separators, plus
    ''' each separator as its own one-character token, in their original order. Empty pieces are
    ''' dropped. With separators + and *, a+b*2 gives a, +, b, *, 2.
    ''' </summary>
    Private Shared Function getFunctionContent(ByVal pstrExpr As String, ByVal pstrFuncSeparators As String) As String()
        Dim lintCount As Integer
        Dim lchr As Char
        Dim lintElementStart As Integer
        Dim lstrElement As String
        Dim lstrElements As String()
        Dim lstrData As ArrayList

        lstrData = New ArrayList
        lintElementStart = 0

        For lintCount = 0 To pstrExpr.Length - 1
            lchr = pstrExpr.Chars(lintCount)
            If pstrFuncSeparators.IndexOf(lchr) >= 0 Then
                If lintElementStart < lintCount Then
                    lstrElement = pstrExpr.Substring(lintElementStart, lintCount - lintElementStart)
                    lstrData.Add(lstrElement)
                End If
                lintElementStart = lintCount + 1
                lstrElement = New String(lchr, 1)
                lstrData.Add(lstrElement)
            End If
        Next

        ' Adds the trailing piece after the last separator, if there is one.
        If lintElementStart < pstrExpr.Length Then
            lstrElement = pstrExpr.Substring(lintElementStart, pstrExpr.Length - lintElementStart)
            lstrData.Add(lstrElement)
        End If

        ReDim lstrElements(lstrData.Count - 1)
        For lintCount = 0 To lstrData.Count - 1
            lstrElements(lintCount) = CType(lstrData.Item(lintCount), String)
        Next
        getFunctionContent = (lstrElements)
    End Function

    ''' <summary>
    ''' Evaluates every cached formula against one context and returns the results at the same
    ''' indexes; slots for Nothing inputs stay Nothing.
    ''' </summary>
    Public Function Evaluate(ByRef pobjEvaluationContext As EvaluationContext) As Element()
        Dim lintCount As Integer
        Dim pobjElements As Element()

        ReDim pobjElements(mobjListPostFixElements.Length - 1)

        For lintCount = 0 To mobjListPostFixElements.Length - 1
            If mobjListPostFixElements(lintCount) IsNot Nothing Then
                pobjElements(lintCount) = evalPostfix(pobjEvaluationContext, mobjListPostFixElements(lintCount))
            End If
        Next
        Evaluate = (pobjElements)
    End Function

    ''' <summary>
    ''' Postfix walk: operands, including the cached Element instances themselves, are pushed as
    ''' they come. Each operator pops its OperandCount operands, runs through the factory, and
    ''' pushes the result. For a b c * +, * takes the top two operands and + takes a and that
    ''' product. The single element left is returned.
    ''' </summary>
    Private Function evalPostfix(ByRef pobjEvaluationContext As EvaluationContext, ByRef pobjListPostFixElements As ArrayList) As Element
        Dim lpobjStack As ObjectStack
        Dim pintCount As Integer
        Dim pintTotElements As Integer
        Dim pobjElement, presultobjElement As Element
        Dim pobjOperands As Object()

        lpobjStack = New ObjectStack

        pintTotElements = pobjListPostFixElements.Count

        For pintCount = 0 To pintTotElements - 1
            pobjElement = CType(pobjListPostFixElements(pintCount), Element)
            If pobjElement.IsOperand() Then
                lpobjStack.Push(pobjElement)
            ElseIf pobjElement.IsOperator() Then
                pobjOperands = lpobjStack.PopArray(pobjElement.OperandCount)
                presultobjElement = mobjFactory.Execute(pobjElement.Operator, pobjOperands, pobjEvaluationContext)
                lpobjStack.Push(presultobjElement)
            End If
        Next
        Return (CType(lpobjStack.Pop(), Element))
    End Function

    ''' <summary>
    ''' Same stack walk for a postfix list passed in by the caller. It passes the caller's context
    ''' to Execute; without one, variables keep the DoubleValue the caller set on them.
    ''' </summary>
    Public Function EvaluateExpr(ByVal pobjPostFixElements As ArrayList, Optional ByVal pobjEvaluationContext As EvaluationContext = Nothing) As Element
        ' Can be given one entry of PostFixElements to re-run a single compiled formula.
        Dim lpobjStack As ObjectStack
        Dim pintCount As Integer
        Dim pintTotElements As Integer
        Dim pobjElement, presultobjElement As Element
        Dim pobjOperands As Object()

        lpobjStack = New ObjectStack

        pintTotElements = pobjPostFixElements.Count

        For pintCount = 0 To pintTotElements - 1
            pobjElement = CType(pobjPostFixElements(pintCount), Element)
            If pobjElement.IsOperand() Then
                lpobjStack.Push(pobjElement)
            ElseIf pobjElement.IsOperator() Then
                pobjOperands = lpobjStack.PopArray(pobjElement.OperandCount)
                If pobjEvaluationContext Is Nothing Then
                    presultobjElement = mobjFactory.Execute(pobjElement.Operator, pobjOperands)
                Else
                    presultobjElement = mobjFactory.Execute(pobjElement.Operator, pobjOperands, pobjEvaluationContext)
                End If
                lpobjStack.Push(presultobjElement)
            End If
        Next
        EvaluateExpr = CType(lpobjStack.Pop(), Element)
    End Function

    ''' <summary>
    ''' Demonstration: compiles one test expression, evaluates it with three named values, and
    ''' prints the long, double and string views of the result. Only the view matching the result's
    ''' operand type is set.
    ''' </summary>
    Public Shared Sub Main()
        Dim lobjVars As System.Collections.Hashtable
        Dim llngValue As Long
        Dim ldblValue As Double
        Dim lstrValue As String
        Dim lstrElements As String()
        Dim lobjresultElements As Element()

        Dim lobjEvaluator As Evaluator
        Dim lobjEvaluationContext As EvaluationContext

        lobjVars = New Hashtable
        llngValue = 23
        ldblValue = 23.54
        lstrValue = Constants.TestString
        ReDim lstrElements(0)

        lobjVars.Add(Constants.TestLong, llngValue)
        lobjVars.Add(Constants.TestDouble, ldblValue)
        lobjVars.Add(Constants.TextString, lstrValue)

        lstrElements(0) = Constants.TestExpr1
        lobjEvaluator = New Evaluator(lstrElements)
        lobjEvaluationContext = New EvaluationContext(lobjVars)

        lobjresultElements = lobjEvaluator.Evaluate(lobjEvaluationContext)

        System.Console.WriteLine(lobjresultElements(0).LongValue)
        System.Console.WriteLine(lobjresultElements(0).DoubleValue)
        System.Console.WriteLine(lobjresultElements(0).StringValue)
    End Sub

End Class
