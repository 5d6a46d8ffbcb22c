''' <summary>
''' The filters a list screen sends with its request (exchange, token, account and the rest, each
''' under its slot or name), kept so that the screen can compare them with the request it made
''' before. The order book, trade book, net position and OFS book fill these.
''' </summary>
Public Class ScreenInfo
    ''' <summary>
    ''' The filters under their slot number or name. Each key holds one value, so setting a key
    ''' again replaces it rather than adding a second entry, and SameAs compares exactly these
    ''' entries.
    ''' </summary>
    Protected ReadOnly mdicValues As New Dictionary(Of String, String)

    ''' <summary>
    ''' Returns the dictionary object itself, so a caller that changes it changes this screen's
    ''' filters and what SameAs later compares.
    ''' </summary>
    Public ReadOnly Property Values() As Dictionary(Of String, String)
        Get
            Return mdicValues
        End Get
    End Property

    ''' <summary>
    ''' Nothing is stored as an empty string, so a filter set to Nothing and one set to "" compare
    ''' as equal in SameAs. The indexer adds the key if it is new and overwrites it otherwise.
    ''' </summary>
    Protected Sub SetField(ByVal pstrName As String, ByVal pstrValue As String)
        mdicValues(pstrName) = If(pstrValue, String.Empty)
    End Sub

    ''' <summary>
    ''' The screen id, user id and session are kept in the same dictionary as the filters, so a
    ''' change in any of them also makes SameAs report a different request.
    ''' </summary>
    Public Sub SetScreenId(ByVal pstrValue As String)
        SetField("ScreenId", pstrValue)
    End Sub
    Public Sub SetUserId(ByVal pstrValue As String)
        SetField("UserId", pstrValue)
    End Sub
    Public Sub SetSessionInfo(ByVal pstrValue As String)
        SetField("Session", pstrValue)
    End Sub
    ''' <summary>
    ''' The slot setters store under the slot number as text; for example, SetValue3("NSE") stores
    ''' key "3" with value "NSE". A slot that was never set has no key, which SameAs treats as
    ''' different from a slot set to empty.
    ''' </summary>
    Public Sub SetValue0(ByVal pstrValue As String)
        SetField("0", pstrValue)
    End Sub
    Public Sub SetValue1(ByVal pstrValue As String)
        SetField("1", pstrValue)
    End Sub
    Public Sub SetValue2(ByVal pstrValue As String)
        SetField("2", pstrValue)
    End Sub
    Public Sub SetValue3(ByVal pstrValue As String)
        SetField("3", pstrValue)
    End Sub
    Public Sub SetValue4(ByVal pstrValue As String)
        SetField("4", pstrValue)
    End Sub
    Public Sub SetValue5(ByVal pstrValue As String)
        SetField("5", pstrValue)
    End Sub
    Public Sub SetValue6(ByVal pstrValue As String)
        SetField("6", pstrValue)
    End Sub
    Public Sub SetValue8(ByVal pstrValue As String)
        SetField("8", pstrValue)
    End Sub
    Public Sub SetValue9(ByVal pstrValue As String)
        SetField("9", pstrValue)
    End Sub
    Public Sub SetValue10(ByVal pstrValue As String)
        SetField("10", pstrValue)
    End Sub
    Public Sub SetValue11(ByVal pstrValue As String)
        SetField("11", pstrValue)
    End Sub
    Public Sub SetValue12(ByVal pstrValue As String)
        SetField("12", pstrValue)
    End Sub
    Public Sub SetValue13(ByVal pstrValue As String)
        SetField("13", pstrValue)
    End Sub
    Public Sub SetValue14(ByVal pstrValue As String)
        SetField("14", pstrValue)
    End Sub
    Public Sub SetValue15(ByVal pstrValue As String)
        SetField("15", pstrValue)
    End Sub
    Public Sub SetValue16(ByVal pstrValue As String)
        SetField("16", pstrValue)
    End Sub
    Public Sub SetValue17(ByVal pstrValue As String)
        SetField("17", pstrValue)
    End Sub
    Public Sub SetValue18(ByVal pstrValue As String)
        SetField("18", pstrValue)
    End Sub
    Public Sub SetValue19(ByVal pstrValue As String)
        SetField("19", pstrValue)
    End Sub
    Public Sub SetValue20(ByVal pstrValue As String)
        SetField("20", pstrValue)
    End Sub

    ''' <summary>True when both hold the same filters.</summary>
    Public Function SameAs(ByVal pobjOther As ScreenInfo) As Boolean
        ' Nothing never matches. Equal counts, together with every key of this object being found
        ' in the other with the same value, mean both hold the same set of keys. For example,
        ' {"0":"A"} against {"0":"A","1":""} fails here on the count.
        If pobjOther Is Nothing OrElse pobjOther.mdicValues.Count <> mdicValues.Count Then Return False
        For Each lobjPair As KeyValuePair(Of String, String) In mdicValues
            Dim lstrOther As String = Nothing
            ' OrElse skips the value test when the key is missing, so an absent key fails without
            ' comparing an unset lstrOther.
            If Not pobjOther.mdicValues.TryGetValue(lobjPair.Key, lstrOther) OrElse lstrOther <> lobjPair.Value Then Return False
        Next
        Return True
    End Function
End Class

''' <summary>The net position's request filters under their names.</summary>
Public Class ScreenParameterDetails
    Inherits ScreenInfo

    ''' <summary>
    ''' The named keys share one dictionary with the numeric slot keys of the base class. Because
    ''' these names are not numbers, a named filter never overwrites a slot.
    ''' </summary>
    Public Sub SetExchange(ByVal pstrValue As String)
        SetField("Exchange", pstrValue)
    End Sub
    Public Sub SetToken(ByVal pstrValue As String)
        SetField("Token", pstrValue)
    End Sub
    Public Sub SetAccNo(ByVal pstrValue As String)
        SetField("AccNo", pstrValue)
    End Sub
    Public Sub SetSubBrkr(ByVal pstrValue As String)
        SetField("SubBrkr", pstrValue)
    End Sub
    Public Sub SetTM(ByVal pstrValue As String)
        SetField("TM", pstrValue)
    End Sub
    Public Sub SetBranch(ByVal pstrValue As String)
        SetField("Branch", pstrValue)
    End Sub
    Public Sub SetPrd(ByVal pstrValue As String)
        SetField("Prd", pstrValue)
    End Sub
    Public Sub SetInst(ByVal pstrValue As String)
        SetField("Inst", pstrValue)
    End Sub
    Public Sub SetConsol(ByVal pstrValue As String)
        SetField("Consol", pstrValue)
    End Sub
    Public Sub SetScripGroup(ByVal pstrValue As String)
        SetField("ScripGroup", pstrValue)
    End Sub
    Public Sub SetSortBy(ByVal pstrValue As String)
        SetField("SortBy", pstrValue)
    End Sub
    Public Sub SetDetStat(ByVal pstrValue As String)
        SetField("DetStat", pstrValue)
    End Sub
    Public Sub SetSelDay(ByVal pstrValue As String)
        SetField("SelDay", pstrValue)
    End Sub
    Public Sub SetAction(ByVal pstrValue As String)
        SetField("Action", pstrValue)
    End Sub
    Public Sub SetGroupFilter(ByVal pstrValue As String)
        SetField("GroupFilter", pstrValue)
    End Sub
    Public Sub SetGroupFilterValue(ByVal pstrValue As String)
        SetField("GroupFilterValue", pstrValue)
    End Sub
    Public Sub SetPrevClick(ByVal pstrValue As String)
        SetField("PrevClick", pstrValue)
    End Sub
End Class

''' <summary>The order book's broadcast filter: which order messages the open book shows.</summary>
Public Class BroadCastCriteria
    ''' <summary>
    ''' Plain public fields with no logic. Each one is Nothing until a caller assigns it.
    ''' </summary>
    Public BroadCastScreen, BroadCastTag, InstrumentCode, InstrumentName, ExchangeString, ExchangeId, SymbolString,
        SegmentString, ProductTypeString, ProductTypeValue, SeriesString, ExpiryDate, OptionType, StrikePriceString,
        OrderStatusString, BuySellString, QuantityString, PriceString, Location, MarketValue, MarketTypeString, GnType,
        CurrentPrefix As String
End Class

''' <summary>The trade book's request filters.</summary>
Public Class FilterParams
    ''' <summary>
    ''' Plain public fields. Each one stays Nothing until the trade book assigns it.
    ''' </summary>
    Public CallerScreen, Account, Series, Pcl, Exchange, TradeRefNo, OrderNo, Segment, AccountType, UserID, LegRefNo,
        Symbol, StrikePrice, ExpiryDate, InstrumentName, Token, ClientCode, OptionType, RecordType, TradeNo, ColFunc,
        ControlCharacter, SecurityDescriptor As String
End Class
