' Keeps expiry dates in two parallel forms, a Long value and a display string, for each exchange
' and market. Each exchange and market pair is joined into one text key with
' gcstrOPTION_SEPERATOR, and for that key m_expiryLong and m_expiryString each hold an inner
' table. Each inner table carries the whole list under gcstrALL_INDICES plus single MyExpiryDates
' entries, keyed by the Long value or by the trimmed upper-case string. The list methods must run
' first, since they create the inner tables that Add and AddExpiryList only fill.
Namespace UtilitiesHelper
''' <summary>
''' Holds one expiry in both its numeric and its text form, so a lookup by either form yields the
''' other.
''' </summary>
<Serializable()> _
Public Class MyExpiryDates
    Public LongExpiryDate As Long
    Public StringExpiryDate As String
End Class
''' <summary>
''' Two-way lookup between numeric and text expiry dates, scoped by exchange and market.
''' </summary>
<Serializable()> _
Public Class MyExpiryDatesHash
    Private m_expiryLong As Hashtable
    Private m_expiryString As Hashtable
    Public Sub New()
        m_expiryLong = New Hashtable()
        m_expiryString = New Hashtable()
    End Sub
    ''' <summary>
    ''' Does nothing unless the inner table for this exchange and market already exists; a Long
    ''' value that is already present is skipped, so the first entry stored for a date wins.
    ''' </summary>
    Public Sub Add(ByVal pobjMyExpiryDates As MyExpiryDates, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjCurrExchangeExpiryLongHash As Hashtable = CType(m_expiryLong.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)

        If lobjCurrExchangeExpiryLongHash IsNot Nothing Then
            If lobjCurrExchangeExpiryLongHash.Contains(pobjMyExpiryDates.LongExpiryDate) = False Then
                lobjCurrExchangeExpiryLongHash.Add(pobjMyExpiryDates.LongExpiryDate, pobjMyExpiryDates)
                lobjCurrExchangeExpiryLongHash = CType(m_expiryString.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
                ' The string key is trimmed and upper-cased so that GetLongExpiryDate, which
                ' normalizes its input the same way, matches regardless of spacing or case; for
                ' example ' mar ' and 'MAR' share one key.
                lobjCurrExchangeExpiryLongHash.Add(pobjMyExpiryDates.StringExpiryDate.Trim.ToUpper, pobjMyExpiryDates)
            End If
        End If

    End Sub
    Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjCurrExchangeExpiryLongHash As Hashtable = CType(m_expiryLong.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)

        ' With no table yet, a new inner table is created and registered under the joined key;
        ' otherwise only the list stored under gcstrALL_INDICES is replaced and the single entries
        ' already added stay in place.
        If lobjCurrExchangeExpiryLongHash Is Nothing OrElse lobjCurrExchangeExpiryLongHash.Contains(gcstrALL_INDICES) = False Then
            lobjCurrExchangeExpiryLongHash = New Hashtable()
            m_expiryLong.Add(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId, lobjCurrExchangeExpiryLongHash)
            lobjCurrExchangeExpiryLongHash.Add(gcstrALL_INDICES, pstrExpiryDatesList)
        Else
            lobjCurrExchangeExpiryLongHash.Item(gcstrALL_INDICES) = pstrExpiryDatesList
        End If

    End Sub
    Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
        Dim lobjCurrExchangeExpiryStringHash As Hashtable = CType(m_expiryString.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
        If lobjCurrExchangeExpiryStringHash Is Nothing OrElse lobjCurrExchangeExpiryStringHash.Contains(gcstrALL_INDICES) = False Then
            lobjCurrExchangeExpiryStringHash = New Hashtable()
            m_expiryString.Add(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId, lobjCurrExchangeExpiryStringHash)
            lobjCurrExchangeExpiryStringHash.Add(gcstrALL_INDICES, pstrExpiryDatesList)
        Else
            lobjCurrExchangeExpiryStringHash.Item(gcstrALL_INDICES) = pstrExpiryDatesList
        End If
    End Sub
    ''' <summary>
    ''' Pairs the two lists by index and loops over the length of the long list, so the string list
    ''' needs at least as many entries, and each long entry must convert with CLng.
    ''' </summary>
    Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList() As String, ByVal pstrStringExpiryDatesList() As String, _
                                                    ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")

        If pstrLongExpiryDatesList IsNot Nothing AndAlso pstrStringExpiryDatesList IsNot Nothing Then
            Dim lobjCurrExchangeExpiryLongHash As Hashtable = CType(m_expiryLong.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
            Dim lobjCurrExchangeExpiryStringHash As Hashtable = CType(m_expiryString.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
            Dim lintExpiryDateCount As Integer = pstrLongExpiryDatesList.Length
            For lintCtr As Integer = 0 To lintExpiryDateCount - 1
                Dim lMyExpiryDate As New MyExpiryDates
                With lMyExpiryDate
                    .StringExpiryDate = pstrStringExpiryDatesList(lintCtr)
                    .LongExpiryDate = CLng(pstrLongExpiryDatesList(lintCtr))
                End With
                ' Each form is added only when its table exists and its key is absent, so repeated
                ' calls with overlapping lists add only the dates not yet stored.
                If lobjCurrExchangeExpiryLongHash IsNot Nothing AndAlso lobjCurrExchangeExpiryLongHash.Contains(lMyExpiryDate.LongExpiryDate) = False Then _
                    lobjCurrExchangeExpiryLongHash.Add(lMyExpiryDate.LongExpiryDate, lMyExpiryDate)
                If lobjCurrExchangeExpiryStringHash IsNot Nothing AndAlso lobjCurrExchangeExpiryStringHash.Contains(lMyExpiryDate.StringExpiryDate.Trim.ToUpper) = False Then _
                    lobjCurrExchangeExpiryStringHash.Add(lMyExpiryDate.StringExpiryDate.Trim.ToUpper, lMyExpiryDate)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Returns gcstrEMPTY when either the exchange and market table or the date itself is unknown.
    ''' </summary>
    Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Long, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
        Dim lobjCurrExchangeExpiryHash As Hashtable = CType(m_expiryLong.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
        If lobjCurrExchangeExpiryHash IsNot Nothing Then
            Dim lMyExpiryDate As MyExpiryDates = CType(lobjCurrExchangeExpiryHash.Item(plngLongExpiryDate), MyExpiryDates)
            If lMyExpiryDate IsNot Nothing Then
                Return lMyExpiryDate.StringExpiryDate
            End If
        End If
        Return gcstrEMPTY
    End Function
    ''' <summary>
    ''' Returns the Long value as text, or gcstrZERO when nothing matches.
    ''' </summary>
    Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
        Dim lobjCurrExchangeExpiryHash As Hashtable = CType(m_expiryString.Item(pstrExchangeId & gcstrOPTION_SEPERATOR & pstrMarketId), Hashtable)
        If lobjCurrExchangeExpiryHash IsNot Nothing Then
            Dim lMyExpiryDate As MyExpiryDates = CType(lobjCurrExchangeExpiryHash.Item(pstrStringExpiryDate.Trim.ToUpper), MyExpiryDates)
            If lMyExpiryDate IsNot Nothing Then
                Return CStr(lMyExpiryDate.LongExpiryDate)
            End If
        End If
        Return gcstrZERO
    End Function
    ''' <summary>
    ''' The &amp; operator turns the integer ids into text, so exchange 5 with the default market
    ''' builds the same key as the string methods called with "5" and their default "-1". Returns
    ''' Nothing when no list is stored.
    ''' </summary>
    Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim lstrLongExpiryDates() As String = Nothing
        Dim lobjCurrExchangeExpiryHash As Hashtable = CType(m_expiryString.Item(pintExchangeId & gcstrOPTION_SEPERATOR & pintMarketId), Hashtable)
        If lobjCurrExchangeExpiryHash IsNot Nothing Then
            lstrLongExpiryDates = CType(lobjCurrExchangeExpiryHash.Item(gcstrALL_INDICES), String())
        End If
        Return lstrLongExpiryDates
    End Function
    ''' <summary>
    ''' Returns the list stored by AddLongExpiryList, or Nothing when no table exists for the joined
    ''' key.
    ''' </summary>
    Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
        Dim lstrLongExpiryDates() As String = Nothing
        Dim lobjCurrExchangeExpiryHash As Hashtable = CType(m_expiryLong.Item(pintExchangeId & gcstrOPTION_SEPERATOR & pintMarketId), Hashtable)
        If lobjCurrExchangeExpiryHash IsNot Nothing Then
            lstrLongExpiryDates = CType(lobjCurrExchangeExpiryHash.Item(gcstrALL_INDICES), String())
        End If
        Return lstrLongExpiryDates
    End Function
End Class
End Namespace
