' Caches expiry dates and symbol lists per exchange and market so they can be looked up in both
' directions. MyExpiryDatesSQLHash keeps two parallel tables keyed by "exchange|market". One maps
' the numeric form of each date to a MyExpiryDatesSQL pair, and the other maps its trimmed
' upper-case text form to the same pair. Each inner table also holds the full list under the key
' "ALL". The list methods must run first for a key, because only they create the inner tables that
' Add and AddExpiryList fill. MySymbolsSQL files symbol arrays by exchange and then by market.
Namespace UtilitiesHelper
    ''' <summary>
    ''' Holds one expiry date in both its numeric and text forms. The same instance is stored in
    ''' both the numeric and text tables, so it answers lookups from either side.
    ''' </summary>
    <Serializable()> Friend Class MyExpiryDatesSQL
        Public LongExpiryDate As Long
        Public StringExpiryDate As String
    End Class
    <Serializable()> Friend Class MyExpiryDatesSQLHash
        ''' <summary>
        ''' Maps an outer key "exchange|market" to an inner Hashtable whose keys are Long dates plus
        ''' the String "ALL". mobjStringExpiryDates mirrors this structure with upper-cased text
        ''' keys.
        ''' </summary>
        Private mobjLongExpiryDates As Hashtable
        Private mobjStringExpiryDates As Hashtable
        Public Sub New()
            mobjLongExpiryDates = New Hashtable
            mobjStringExpiryDates = New Hashtable
        End Sub
        ''' <summary>
        ''' The call does nothing when AddLongExpiryList has not run for this key, or when the
        ''' numeric date is already stored, so a repeated date keeps its first pair. The text table
        ''' for the same key is used without a Nothing check, so AddStringExpiryList must have run
        ''' for that key too. The default market "-1" gives keys such as "1|-1".
        ''' </summary>
        Public Sub Add(ByVal pobjMyExpiryDatesSQL As MyExpiryDatesSQL, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim objLongexpiryDates, objStringexpiryDates As Hashtable
            objLongexpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If objLongexpiryDates Is Nothing = False Then
                If objLongexpiryDates.Contains(pobjMyExpiryDatesSQL.LongExpiryDate) = False Then
                    objLongexpiryDates.Add(pobjMyExpiryDatesSQL.LongExpiryDate, pobjMyExpiryDatesSQL)
                    objStringexpiryDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
                    objStringexpiryDates.Add(pobjMyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper, pobjMyExpiryDatesSQL)
                End If
            End If
        End Sub
        Public Sub AddLongExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim objExpiryDates As Hashtable
            objExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            ' Inner tables are created only here, and always with an "ALL" entry. The first call
            ' for a key therefore creates the table, and later calls only replace the list.
            ' Per-date entries added earlier stay in place.
            If objExpiryDates Is Nothing = True OrElse objExpiryDates.Contains("ALL") = False Then
                objExpiryDates = New Hashtable
                mobjLongExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, objExpiryDates)
                objExpiryDates.Add("ALL", pstrExpiryDatesList)
            Else
                objExpiryDates.Item("ALL") = pstrExpiryDatesList
            End If
        End Sub
        ''' <summary>
        ''' This is the text-side counterpart of AddLongExpiryList, with the same
        ''' create-then-replace behaviour for "ALL".
        ''' </summary>
        Public Sub AddStringExpiryList(ByVal pstrExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim objExpiryDates As Hashtable
            objExpiryDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If objExpiryDates Is Nothing = True OrElse objExpiryDates.Contains("ALL") = False Then
                objExpiryDates = New Hashtable
                mobjStringExpiryDates.Add(pstrExchangeId & "|" & pstrMarketId, objExpiryDates)
                objExpiryDates.Add("ALL", pstrExpiryDatesList)
            Else
                objExpiryDates.Item("ALL") = pstrExpiryDatesList
            End If
        End Sub
        ''' <summary>
        ''' The numeric list drives the loop and entries are paired by index, so the text list must
        ''' be at least as long. For example, numeric {"100","200"} with text {"a ","b"} gives the
        ''' pairs 100/"a " and 200/"b", filed under the text keys "A" and "B". Each side skips keys
        ''' it already holds, independently of the other side. A side whose inner table is absent is
        ''' skipped, and CLng throws on a numeric entry that is not a number.
        ''' </summary>
        Public Sub AddExpiryList(ByVal pstrLongExpiryDatesList() As String, ByVal pstrStringExpiryDatesList() As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1")
            Dim objLongExpiryDates, objStringExpiryDates As Hashtable
            Dim objmyExpiryDatesSQL As MyExpiryDatesSQL
            Dim intCount As Integer
            ' If either list is Nothing, the call ends with nothing added.
            If pstrLongExpiryDatesList Is Nothing Then Exit Sub
            If pstrStringExpiryDatesList Is Nothing Then Exit Sub
            objLongExpiryDates = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            objStringExpiryDates = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            intCount = pstrLongExpiryDatesList.Length
            For count As Integer = 0 To intCount - 1
                objmyExpiryDatesSQL = New MyExpiryDatesSQL
                objmyExpiryDatesSQL.StringExpiryDate = pstrStringExpiryDatesList(count)
                objmyExpiryDatesSQL.LongExpiryDate = CLng(pstrLongExpiryDatesList(count))
                If objLongExpiryDates Is Nothing = False Then
                    If objLongExpiryDates.Contains(objmyExpiryDatesSQL.LongExpiryDate) = False Then
                        objLongExpiryDates.Add(objmyExpiryDatesSQL.LongExpiryDate, objmyExpiryDatesSQL)
                    End If
                End If
                If objStringExpiryDates Is Nothing = False Then
                    If objStringExpiryDates.Contains(objmyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper) = False Then
                        objStringExpiryDates.Add(objmyExpiryDatesSQL.StringExpiryDate.Trim.ToUpper, objmyExpiryDatesSQL)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Returns the text form exactly as it was first given, not the upper-cased key. Returns ""
        ''' when the key or the date is unknown.
        ''' </summary>
        Public Function GetStringExpiryDate(ByVal plngLongExpiryDate As Long, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
            Dim objHashTable As Hashtable
            Dim objMyExpiryDatesSQL As MyExpiryDatesSQL
            objHashTable = CType(mobjLongExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If objHashTable Is Nothing = False Then
                objMyExpiryDatesSQL = CType(objHashTable.Item(plngLongExpiryDate), MyExpiryDatesSQL)
                If objMyExpiryDatesSQL Is Nothing = False Then
                    Return objMyExpiryDatesSQL.StringExpiryDate
                End If
            End If
            Return ""
        End Function
        ''' <summary>
        ''' The input is trimmed and upper-cased the same way entries were stored, so " a" finds the
        ''' entry stored from "A ". The number comes back as text, and "-1" means it was not found.
        ''' </summary>
        Public Function GetLongExpiryDate(ByVal pstrStringExpiryDate As String, ByVal pstrExchangeId As String, Optional ByVal pstrMarketId As String = "-1") As String
            Dim objHashTable As Hashtable
            Dim objMyExpiryDatesSQL As MyExpiryDatesSQL
            objHashTable = CType(mobjStringExpiryDates(pstrExchangeId & "|" & pstrMarketId), Hashtable)
            If objHashTable Is Nothing = False Then
                objMyExpiryDatesSQL = CType(objHashTable.Item(pstrStringExpiryDate.Trim.ToUpper), MyExpiryDatesSQL)
                If objMyExpiryDatesSQL Is Nothing = False Then
                    Return CStr(objMyExpiryDatesSQL.LongExpiryDate)
                End If
            End If
            Return "-1"
        End Function
        ''' <summary>
        ''' Integer ids produce the same key text as the string-based methods, so
        ''' GetStringExpiryDates(1) reads what was stored with exchange "1" and the default market
        ''' "-1". Returns the stored "ALL" array itself, or Nothing when no list was registered.
        ''' </summary>
        Public Function GetStringExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim objOptionExpiryDates As Hashtable
            Dim strExpiryDates As String() = Nothing
            objOptionExpiryDates = CType(mobjStringExpiryDates(pintExchangeId & "|" & pintMarketId), Hashtable)
            If objOptionExpiryDates Is Nothing = False Then
                strExpiryDates = CType(objOptionExpiryDates("ALL"), String())
            End If
            Return strExpiryDates
        End Function
        ''' <summary>
        ''' This is the numeric-side counterpart of GetStringExpiryDates and also returns Nothing
        ''' for an unknown key.
        ''' </summary>
        Public Function GetLongExpiryDates(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim objOptionExpiryDates As Hashtable
            Dim strExpiryDates As String() = Nothing
            objOptionExpiryDates = CType(mobjLongExpiryDates(pintExchangeId & "|" & pintMarketId), Hashtable)
            If objOptionExpiryDates Is Nothing = False Then
                strExpiryDates = CType(objOptionExpiryDates("ALL"), String())
            End If
            Return strExpiryDates
        End Function
    End Class

    ''' <summary>
    ''' Uses a two-level table: exchange id maps to an inner Hashtable, which maps market id to a
    ''' symbol array. Both levels are keyed by Integer.
    ''' </summary>
    <Serializable()> Friend Class MySymbolsSQL
        Private mobjSymbols As Hashtable
        Public Sub New()
            mobjSymbols = New Hashtable
        End Sub
        ''' <summary>
        ''' Creates the exchange level on first use, then stores or replaces the array for the
        ''' market, so the last call for a pair wins.
        ''' </summary>
        Public Sub Add(ByVal pstrSymbols() As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
            Dim objExchangeOptions As Hashtable
            Dim objMarketData As String()
            objExchangeOptions = CType(mobjSymbols(pintExchangeId), Hashtable)
            If objExchangeOptions Is Nothing Then
                objExchangeOptions = New Hashtable
                mobjSymbols.Add(pintExchangeId, objExchangeOptions)
            End If
            objMarketData = CType(objExchangeOptions.Item(pintMarketId), String())
            If objMarketData Is Nothing Then
                objExchangeOptions.Add(pintMarketId, pstrSymbols)
            Else
                objExchangeOptions.Item(pintMarketId) = pstrSymbols
            End If
        End Sub
        Public Function GetSymbols(ByVal pintExchangeId As Integer, Optional ByVal pintMarketId As Integer = -1) As String()
            Dim objExchangeOptions As Hashtable
            Dim strSymbols As String() = Nothing
            Dim varMarketId As Integer
            objExchangeOptions = CType(mobjSymbols(pintExchangeId), Hashtable)
            If objExchangeOptions Is Nothing = False Then
                ' Only a positive market id is looked up directly. Zero and the default -1 both
                ' mean no market was given.
                If pintMarketId > 0 Then
                    'mostly used for FO
                    strSymbols = CType(objExchangeOptions.Item(pintMarketId), String())
                Else
                    ' When no market is given, a result comes back only if the exchange holds
                    ' exactly one market, and that market's array is returned whatever its id. For
                    ' example, markets {2} return the market 2 symbols, while markets {2, 3} write
                    ' a trace line and return Nothing.
                    If objExchangeOptions.Count = 1 Then    'Only 1 mkt 
                        For Each varMarketId In objExchangeOptions.Keys
                            strSymbols = CType(objExchangeOptions.Item(varMarketId), String())
                        Next
                    ElseIf objExchangeOptions.Count > 1 Then    '>1 mkts 
                        Trace.WriteLine(" MySymbolsSQL.GetSymbols() : MarketId is Zero. Multiple Symbols exists for this Exchange : " & pintExchangeId)
                    ElseIf objExchangeOptions.Count = 0 Then    'no sym for mktid 0.i.e. FO
                        Trace.WriteLine(" MySymbolsSQL.GetSymbols() : Zero Symbols for this Exchange : " & pintExchangeId)
                    End If
                End If
            End If
            Return strSymbols
        End Function
    End Class
    ''' <summary>
    ''' A plain pair of exchange and market ids. Because it is a Structure, it is copied on
    ''' assignment, and Equals compares both fields.
    ''' </summary>
    Friend Structure MyExMktKeySQL
        Dim ExchangeId As Integer
        Dim MarketId As Integer
    End Structure
End Namespace
