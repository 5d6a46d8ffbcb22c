' Maps an alert's stored numeric codes to the names the alert window shows, comparing each code
' with UserAlertDetailBean's constants. Both lookups return String.Empty for an unknown code, the
' same text getEmptyString returns, so one check covers every miss.
Imports Constants

''' <summary>
''' The texts of an alert that the alert window shows: an empty text to start from, the name of a
''' condition's price type and of its comparison.
''' </summary>
Public Module UserAlertFunctions

    ''' <summary>
    ''' Returns String.Empty, the same value the two lookups return when no case matches.
    ''' </summary>
    Public Function getEmptyString() As String
        Return String.Empty
    End Function

    ''' <summary>The name of a price type value (UserAlertDetailBean.PRICETYPE_*_VALUE).</summary>
    Public Function GetPriceTypeString(ByVal pstrPriceType As String) As String
        ' Val reads the leading number of the text, skipping spaces, so "3", " 3" and "3abc"
        ' select the same case. CInt rounds half to even, so 2.5 becomes 2, and a value beyond the
        ' Integer range throws OverflowException. Empty or non-numeric text becomes 0.
        Select Case CInt(Val(pstrPriceType))
            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE : Return UserAlertDetailBean.PRICETYPE_LTP
            ' The amount and percentage codes share one name, so the result does not say which of
            ' the two was stored.
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE, UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE : Return UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE : Return UserAlertDetailBean.PRICETYPE_MBPBUY
            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE : Return UserAlertDetailBean.PRICETYPE_MBPSELL
            ' Arbitrage by amount and by percentage also give one name.
            Case UserAlertDetailBean.PRICETYPE_ARBITRAG_VALUE, UserAlertDetailBean.PRICETYPE_ARBITRAG_PERCENTAGE_VALUE : Return UserAlertDetailBean.PRICETYPE_ARBITRAG
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE : Return UserAlertDetailBean.PRICETYPE_TRADEVOLUME
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE : Return UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE : Return UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE : Return UserAlertDetailBean.PRICETYPE_INDEX
            ' Index change by amount and by percentage likewise give one name.
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE, UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE : Return UserAlertDetailBean.PRICETYPE_INDEXCHANGE
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE : Return UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
        End Select
        ' Reached by any code that no Case lists, including 0 unless some constant equals it.
        Return String.Empty
    End Function

    ''' <summary>The name of a comparison value (UserAlertDetailBean.TYPE_*_VALUE).</summary>
    Public Function GetOperatorString(ByVal pintType As Integer) As String
        ' The code arrives as an Integer, so unlike the price type lookup nothing is parsed here.
        Select Case pintType
            Case UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE : Return UserAlertDetailBean.TYPE_GREATER_EQUAL
            Case UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE : Return UserAlertDetailBean.TYPE_LESS_EQUAL
            Case UserAlertDetailBean.TYPE_EQUAL_VALUE : Return UserAlertDetailBean.TYPE_EQUAL
            Case UserAlertDetailBean.TYPE_RANGE_VALUE : Return UserAlertDetailBean.TYPE_RANGE
        End Select
        ' Any code other than the four comparisons gives String.Empty.
        Return String.Empty
    End Function

End Module
