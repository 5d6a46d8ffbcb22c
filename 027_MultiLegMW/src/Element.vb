''' <summary>
''' Represents one token of a compiled formula: either an operator or function name, together with
''' the number of operands it consumes, or an operand holding a long, double, string or variable
''' name. The string-based constructor classifies the raw tokens that Evaluator produces while
''' compiling. The typed constructors build results and resolved values during evaluation. mintType
''' decides between operator and operand, and mintOperandType says which one of the value fields is
''' meaningful; the other fields keep their defaults.
''' </summary>
Public Class Element
    Private mintType As Integer
    Private mstrOperator As String
    Private mintOperandCount As Integer
    Private mblnIsFunction As Boolean

    ''' <summary>
    ''' Only meaningful when mintType is TYPE_OPERAND, and then it holds one of the OPERANDTYPE_
    ''' values below.
    ''' </summary>
    Private mintOperandType As Integer
    Private mOperand As Long


    Private mOperandDouble As Double
    Private mOperandString As String
    Private mOperandVariableName As String

    Public Shared ReadOnly TYPE_OPERATOR As Integer = 1
    Public Shared ReadOnly TYPE_OPERAND As Integer = 2


    Private Shared ReadOnly OPERANDTYPE_VARIABLE As Integer = 1
    Private Shared ReadOnly OPERANDTYPE_LONG As Integer = 2
    Private Shared ReadOnly OPERANDTYPE_DOUBLE As Integer = 3
    Private Shared ReadOnly OPERANDTYPE_STRING As Integer = 4

    ''' <summary>
    ''' Classifies a raw token. An operator gets its operand count from the two constant lists;
    ''' failing those, the count comes from the factory, and the token is marked as a function.
    ''' pobjFunctionFactory is only read on that last path.
    ''' </summary>
    Public Sub New(ByVal pintType As Integer, ByVal pstrValue As String, ByRef pobjFunctionFactory As FunctionFactory)
        mintType = pintType

        If mintType = TYPE_OPERATOR Then
            mstrOperator = pstrValue
            ' IndexOf on a String is a substring search, so any token found anywhere inside
            ' FUNCTIONS counts as a two-operand operator.
            If Constants.FUNCTIONS.IndexOf(pstrValue) >= 0 Then
                mintOperandCount = 2
                mblnIsFunction = False
            ElseIf Constants.NINARY_FUNCTIONS.IndexOf(pstrValue) >= 0 Then
                mintOperandCount = 1
                mblnIsFunction = False
            Else
                ' The count is stored as returned, with no check; evalPostfix later pops exactly
                ' this many operands.
                mintOperandCount = pobjFunctionFactory.GetOperandCount(pstrValue)
                mblnIsFunction = True
            End If
        ElseIf mintType = TYPE_OPERAND Then
            ' Quoted tokens are tested first, and Length > 1 keeps a lone STRING_CHAR out of this
            ' branch. For a five-character quoted token, Substring(1, 3) keeps the middle three
            ' characters.
            If pstrValue.Length > 1 And pstrValue.StartsWith(Constants.STRING_CHAR) And pstrValue.EndsWith(Constants.STRING_CHAR) Then
                mintOperandType = OPERANDTYPE_STRING
                mOperandString = pstrValue.Substring(1, pstrValue.Length - 2)
            ElseIf System.Text.RegularExpressions.Regex.IsMatch(pstrValue, Constants.LONG_REGEX) Then
                mintOperandType = OPERANDTYPE_LONG
                mOperand = Long.Parse(pstrValue)
            ElseIf System.Text.RegularExpressions.Regex.IsMatch(pstrValue, Constants.DOUBLE_REGEX) Then
                mintOperandType = OPERANDTYPE_DOUBLE
                mOperandDouble = Double.Parse(pstrValue)
            Else
                mintOperandType = OPERANDTYPE_VARIABLE
                mOperandVariableName = pstrValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' The typed constructors build operands directly, so OperandCount stays 0 and isFunction stays
    ''' False.
    ''' </summary>
    Public Sub New(ByVal plngValue As Long)
        mintType = TYPE_OPERAND

        mintOperandType = OPERANDTYPE_LONG
        mOperand = plngValue
    End Sub

    Public Sub New(ByVal pdblValue As Double)
        mintType = TYPE_OPERAND

        mintOperandType = OPERANDTYPE_DOUBLE
        mOperandDouble = pdblValue
    End Sub

    Public Sub New(ByVal pstrValue As String)
        mintType = TYPE_OPERAND

        mintOperandType = OPERANDTYPE_STRING
        mOperandString = pstrValue
    End Sub

    Public Sub New(ByRef pObjElement As Element, ByRef pobjEvaluationContext As EvaluationContext)
        Dim lobjMWData As MWData

        mintType = TYPE_OPERAND
        mintOperandType = OPERANDTYPE_DOUBLE

        lobjMWData = CType(pobjEvaluationContext.GetVarValue(pObjElement.VariableName), MWData)
        If Not lobjMWData Is Nothing Then
            If lobjMWData.Value.Trim.Length > 0 Then
                mOperandDouble = Convert.ToDouble(lobjMWData.Value)
            End If
        End If
    End Sub

    Public Sub New(ByRef pObjElement As Element)
        mintType = TYPE_OPERAND
        mintOperandType = OPERANDTYPE_DOUBLE

        Dim lobjMWData As MWData
        If Not lobjMWData Is Nothing Then
            If lobjMWData.Value.Trim.Length > 0 Then
                mOperandDouble = Convert.ToDouble(lobjMWData.Value)
            End If
        End If
    End Sub

    Public ReadOnly Property [Operator]() As String
        Get
            Return (mstrOperator)
        End Get
    End Property

    Public ReadOnly Property OperandCount() As Integer
        Get
            Return (mintOperandCount)
        End Get
    End Property

    ''' <summary>
    ''' Gives 0 unless this is a Long operand, since mOperand is set nowhere else.
    ''' </summary>
    Public ReadOnly Property LongValue() As Long
        Get
            Return (mOperand)
        End Get
    End Property

    ''' <summary>
    ''' The only writable value. Setting it does not change mintOperandType, so IsDouble can still
    ''' be False afterwards.
    ''' </summary>
    Public Property DoubleValue() As Double
        Get
            Return (mOperandDouble)
        End Get
        Set(ByVal Value As Double)
            mOperandDouble = Value
        End Set
    End Property

    Public ReadOnly Property StringValue() As String
        Get
            Return (mOperandString)
        End Get
    End Property

    Public ReadOnly Property VariableName() As String
        Get
            Return (mOperandVariableName)
        End Get
    End Property

    Public Function IsOperator() As Boolean
        Return (mintType = TYPE_OPERATOR)
    End Function

    ''' <summary>
    ''' True only for operators resolved through the factory. FUNCTIONS and NINARY_FUNCTIONS entries
    ''' report False, and so does every operand.
    ''' </summary>
    Public Function isFunction() As Boolean
        Return mblnIsFunction
    End Function

    Public Function IsOperand() As Boolean
        Return (mintType = TYPE_OPERAND)
    End Function

    Public Function IsLong() As Boolean
        Return (mintOperandType = OPERANDTYPE_LONG)
    End Function

    Public Function IsDouble() As Boolean
        Return (mintOperandType = OPERANDTYPE_DOUBLE)
    End Function

    Public Function IsString() As Boolean
        Return (mintOperandType = OPERANDTYPE_STRING)
    End Function

    Public Function IsVariable() As Boolean
        Return (mintOperandType = OPERANDTYPE_VARIABLE)
    End Function
End Class
