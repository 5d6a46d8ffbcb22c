''' <summary>
''' Carries one alert-hit report, mostly as strings, and turns it into display text. Header gives
''' the symbol line, and Condition gives the readable rule built from price type, operator, value
''' and an optional percent sign. Key recovers an instrument key from the HASH-delimited message key
''' passed to the constructor.
''' </summary>
Public Class UserAlertHitNotification
    Private strMessageKey As String

    Public Sub New(ByVal pstrAlertId As String, ByVal pstrPriceType As String, ByVal pstrType As String,
                   ByVal pstrValueType As String, ByVal pstrValue As String, ByVal pstrValueHit As String,
                   ByVal pstrTotalCount As String, ByVal pstrNoOfTimesHit As String, ByVal pstrLastHitAs As String,
                   ByVal pstrRemarks As String, ByVal pstrKey As String, ByVal pstrSymbol As String)
        AlertID = pstrAlertId
        PriceType = pstrPriceType
        ' Type and LastHitAt are converted from string on assignment, so a non-numeric type or an
        ' unparseable date makes the constructor throw.
        Type = pstrType
        ValueType = pstrValueType
        Value = pstrValue
        ValueHit = pstrValueHit
        TotalCount = pstrTotalCount
        NoOfTimesHit = pstrNoOfTimesHit
        LastHitAt = pstrLastHitAs
        Remarks = pstrRemarks
        strMessageKey = pstrKey
        Symbol = pstrSymbol
    End Sub

    Public Property AlertID As String
    Public Property PriceType As String
    Public Property Type As Integer = -1
    Public Property ValueType As String
    Public Property Value As String
    Public Property ValueHit As String
    Public Property TotalCount As String
    Public Property NoOfTimesHit As String
    Public Property LastHitAt As Date
    Public Property Remarks As String
    Public Property Symbol As String = getEmptyString()

    ''' <summary>
    ''' Splits the stored key on HASH and, when the first field is 60, rejoins the rest with the
    ''' general separator: "60#1#2" becomes 1, separator, 2. Any other prefix, a non-numeric one or
    ''' a missing key gives an empty string.
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            Try
                Dim mstrKey As String = getEmptyString()

                Dim fxdSplitUnsplit() As String = strMessageKey.Split(Constants.General.HASH)

                If fxdSplitUnsplit(0) = 60 Then
                    ' Start index 1 with count Length - 1 drops only the prefix field, so a key of
                    ' just 60 joins zero fields.
                    mstrKey = String.Join(Constants.General.FIELD_SEPERATOR, fxdSplitUnsplit, 1, fxdSplitUnsplit.Length - 1)
                End If
                Return mstrKey
            Catch ex As Exception
                Return getEmptyString()
            End Try
        End Get
    End Property

    Public Function Header() As String
        Dim strHeader As New Text.StringBuilder()

        strHeader.Append(getEmptyString())
        strHeader.Append(Symbol)
        Return strHeader.ToString()
    End Function

    Public Function Condition() As String
        Dim strCondition As New Text.StringBuilder()

        ' Gives price-type text, then operator text, a space and the value. For example, a
        ' percentage condition of value 5 ends with "5%".
        strCondition.Append(GetPriceTypeString(PriceType))
        strCondition.Append(GetOperatorString(Type))
        strCondition.Append(Constants.General.EMPTY_SPACE)
        strCondition.Append(Value)

        ' ValueType is held as a string and compared against the percentage constant to decide
        ' whether "%" is appended.
        If ValueType = Constants.UserAlertDetailBean.VALUE_TYPE_PERCENTAGE Then
            strCondition.Append("%")
        End If
        Return strCondition.ToString()
    End Function

End Class
