''' <summary>
''' Keeps the most recent broadcast field set for each instrument key, so that each incoming
''' market-data message is merged in one place. MWBroadcastMsgColl wraps a Hashtable keyed by
''' MWBroadcastMsg.Key. The Add overloads turn a delimited string or a field array into an
''' MWBroadcastMsg, then either store it or merge its non-blank fields into the object already
''' stored. Lookups return the stored object or its rejoined string, and GetBroadcastMessages
''' gathers one market and token under two fixed exchange values. MWBroadcastMsg holds the field
''' array indexed by BROADCAST_MSG, builds keys from market, token and exchange, and reads market
''' and token back out of a pipe-separated key.
''' </summary>
Public Class MWBroadcastMsgColl
    ''' <summary>
    ''' Assigned only in the constructor, so the IsNot Nothing checks below pass for every instance;
    ''' Count, Keys and Item use it without a check.
    ''' </summary>
    Dim mhtBroadcastMessages As Hashtable

    ''' <summary>
    ''' Collection with Exchange-Token as key has to be maintained
    ''' Purpose is assigning the broadcast message at one place
    ''' </summary>
    Public Sub New()
        Me.mhtBroadcastMessages = New Hashtable
    End Sub

    ''' <summary>
    ''' Adds the MWBroadcastMsg object to the collection
    ''' </summary>
    Function Add(ByVal pstrKey As String, ByVal pobjMWBroadcastMsg As MWBroadcastMsg) As Boolean

        Try

            If Me.mhtBroadcastMessages IsNot Nothing Then

                ' The message's own key wins over the caller's: when the trimmed argument differs
                ' from pobjMWBroadcastMsg.Key, that key is used instead, so entries stay filed
                ' under their objects' keys. A Nothing argument throws on Trim, and the call
                ' returns False.
                If Not pstrKey.Trim.ToString = pobjMWBroadcastMsg.Key Then
                    pstrKey = pobjMWBroadcastMsg.Key
                End If

                If Me.mhtBroadcastMessages.ContainsKey(pstrKey) Then

                    Dim objMWBroadcastMsg As MWBroadcastMsg = CType(Me.mhtBroadcastMessages(pstrKey), MWBroadcastMsg)

                    ' An existing entry keeps its object and key, and only non-blank fields from
                    ' index 1 up are copied into it. For example, an incoming blank LastTradePrice
                    ' leaves the stored price unchanged. The incoming object itself is not kept.
                    objMWBroadcastMsg.UpdateBroadcastMessage(pobjMWBroadcastMsg.BroadcastMessageArray)

                    objMWBroadcastMsg = Nothing

                Else
                    Me.mhtBroadcastMessages.Add(pstrKey, pobjMWBroadcastMsg)
                End If

                ' True covers both the insert and the merge, so callers cannot tell which one
                ' happened.
                Return True

            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Function Add(ByVal pstrBroadcastMsg As String()) As Boolean

        Try
            If pstrBroadcastMsg IsNot Nothing AndAlso pstrBroadcastMsg.Length > 0 Then

                ' Building the object reads the Token, Market and Exchange positions for the key,
                ' so an array with fewer than five elements throws here and the method returns
                ' False.
                Dim objMWBroadcastMsg As New MWBroadcastMsg(pstrBroadcastMsg)

                ' The result of the inner Add is not used, so this overload reports True once the
                ' object has been built.
                Add(objMWBroadcastMsg.Key, objMWBroadcastMsg)
                Return True

            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Function Add(ByVal pstrBroadcastMsg As String) As Boolean

        Try

            ' A Nothing string throws on Split and gives False. Any non-null string splits into at
            ' least one element, so the length check in the array overload passes.
            Return Add(pstrBroadcastMsg.Split(Constants.StockConstants.COLUMNSEPARATOR))

        Catch ex As Exception
            Return False
        End Try

    End Function

    Function Remove(ByVal pstrKey As String) As Boolean

        Try
            If Me.mhtBroadcastMessages IsNot Nothing AndAlso Me.mhtBroadcastMessages.Count > 0 Then
                If Me.mhtBroadcastMessages.ContainsKey(pstrKey) Then
                    Me.mhtBroadcastMessages.Remove(pstrKey)
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues As String()) As Boolean

        Try
            If Me.mhtBroadcastMessages IsNot Nothing AndAlso Me.mhtBroadcastMessages.Count > 0 Then

                Dim htValues As Hashtable = Nothing

                ' The Hashtable overload returns True for a non-empty collection even when no
                ' exchange matches, so the count check below decides the outcome. When that check
                ' fails, the function ends without a Return and yields False, the Boolean default.
                If GetBroadcastMessages(pstrKey, htValues) Then

                    If htValues IsNot Nothing AndAlso htValues.Count > 0 Then

                        ReDim pstrReturnValues(htValues.Count - 1)

                        Dim objMWBroadcastMsg As MWBroadcastMsg = Nothing
                        Dim intCount As Integer = 0

                        ' Order follows Hashtable enumeration, not the order in which the
                        ' exchanges were looked up, so callers cannot rely on which exchange comes
                        ' first.
                        For Each objMWBroadcastMsg In htValues.Values
                            pstrReturnValues(intCount) = objMWBroadcastMsg.BroadcastMessageString
                            intCount = intCount + 1
                        Next

                        If intCount > 0 Then
                            Return True
                        End If

                    End If

                End If

            Else
                Return False
            End If
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Looks up the same market and token under both the ZALVITRO and the NSE exchange. The table is
    ''' created only when one is found; otherwise it is appended to. The result is True even when
    ''' neither is found, as long as the collection is not empty.
    ''' </summary>
    Function GetBroadcastMessages(ByVal pstrKey As String, ByRef pstrReturnValues As Hashtable) As Boolean

        Try
            If Me.mhtBroadcastMessages IsNot Nothing AndAlso Me.mhtBroadcastMessages.Count > 0 Then

                Dim objMWBroadcastMsg As MWBroadcastMsg

                ' Market and token come from the fourth and fifth pipe-separated parts of pstrKey;
                ' a shorter key or Nothing throws, and the method returns False. Any exchange part
                ' of pstrKey is ignored, because the two keys below are rebuilt with fixed
                ' exchange values.
                Dim strToken As String = MWBroadcastMsg.GetToken(pstrKey)
                Dim strMarket As String = MWBroadcastMsg.GetMarket(pstrKey)

                Dim strKey As String = MWBroadcastMsg.GetKey(strToken, strMarket, Constants.General.EX_ZALVITRO_VALUE)

                ' The Hashtable indexer returns Nothing for a missing key, so no ContainsKey check
                ' is needed before the cast.
                objMWBroadcastMsg = CType(Me.mhtBroadcastMessages(strKey), MWBroadcastMsg)

                If objMWBroadcastMsg IsNot Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If

                    ' Hashtable.Add throws if the caller's table already holds this key, and that
                    ' turns the whole call into False.
                    pstrReturnValues.Add(strKey, objMWBroadcastMsg)
                End If

                objMWBroadcastMsg = Nothing

                strKey = MWBroadcastMsg.GetKey(strToken, strMarket, Constants.General.EX_NSE_VALUE)

                objMWBroadcastMsg = CType(Me.mhtBroadcastMessages(strKey), MWBroadcastMsg)

                If objMWBroadcastMsg IsNot Nothing Then
                    If pstrReturnValues Is Nothing Then
                        pstrReturnValues = New Hashtable
                    End If

                    pstrReturnValues.Add(strKey, objMWBroadcastMsg)
                End If

                objMWBroadcastMsg = Nothing

                Return True

            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pstrReturnValue As String) As Boolean

        Try
            If Me.mhtBroadcastMessages IsNot Nothing AndAlso Me.mhtBroadcastMessages.Count > 0 Then

                If Me.mhtBroadcastMessages.ContainsKey(pstrKey) Then

                    Dim objMWBroadcastMsg As MWBroadcastMsg = CType(Me.mhtBroadcastMessages(pstrKey), MWBroadcastMsg)

                    If objMWBroadcastMsg IsNot Nothing Then
                        pstrReturnValue = objMWBroadcastMsg.BroadcastMessageString
                        Return True
                    End If

                End If

                Return False

            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    Function GetBroadcastMessage(ByVal pstrKey As String, ByRef pobjReturnValue As MWBroadcastMsg) As Boolean

        Try
            If Me.mhtBroadcastMessages IsNot Nothing AndAlso Me.mhtBroadcastMessages.Count > 0 Then

                If Me.mhtBroadcastMessages.ContainsKey(pstrKey) Then

                    ' The ByRef argument is assigned before the null test, so when a stored value
                    ' is Nothing the caller's variable is overwritten with Nothing and the result
                    ' is False.
                    pobjReturnValue = CType(Me.mhtBroadcastMessages(pstrKey), MWBroadcastMsg)

                    If pobjReturnValue IsNot Nothing Then
                        Return True
                    End If

                End If

                Return False

            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ReadOnly Property Count() As Integer
        Get
            Return Me.mhtBroadcastMessages.Count
        End Get
    End Property

    ReadOnly Property Keys() As ICollection
        Get
            Return Me.mhtBroadcastMessages.Keys
        End Get
    End Property

    Function ContainsKey(ByVal pstrKey As String) As Boolean
        If Me.mhtBroadcastMessages IsNot Nothing Then
            Return Me.mhtBroadcastMessages.ContainsKey(pstrKey)
        Else
            Return False
        End If
    End Function

    Default ReadOnly Property Item(ByVal pstrKey As String) As String
        Get

            Dim objMWBroadcastMsg As MWBroadcastMsg

            ' A missing key gives Nothing from the indexer, so the property returns the fallback
            ' value below rather than throwing.
            objMWBroadcastMsg = CType(Me.mhtBroadcastMessages(pstrKey), MWBroadcastMsg)

            If objMWBroadcastMsg IsNot Nothing Then
                Return objMWBroadcastMsg.BroadcastMessageString
            Else
                Return a.fn.퀈()
            End If
        End Get
    End Property

End Class

''' <summary>
''' Holds one instrument's broadcast fields as a string array indexed by BROADCAST_MSG, together
''' with the key computed when that array was parsed.
''' </summary>
Public Class MWBroadcastMsg

    Private mstrBroadcastMessageArray As String()
    Private mstrKey As String
    ''' <summary>
    ''' Shared and writable, so changing it affects the array size of every later instance built
    ''' without input or from Nothing. It is used as a VB upper bound, so those arrays get 37 slots,
    ''' indexes 0 to 36, one more than the enum's 36 members.
    ''' </summary>
    Public Shared SIZE_OF_BROADCAST_MESSAGE As Integer = 36

    ''' <summary>
    ''' Represent the broadcast message fields
    ''' </summary>
    Public Enum BROADCAST_MSG
        ''' <summary>
        ''' Positions in the split field array. Exchange (2), Market (3) and Token (4) form the key,
        ''' and updates start at LogTime (1), so MessageIdentifier (0) is left as parsed.
        ''' </summary>
        MessageIdentifier
        LogTime
        Exchange
        Market
        Token
        NseToken
        ZALVITROToken
        VolumeTradedToday
        LastTradePrice
        NetChangeIndicator
        NetChange
        NetChangePercentage
        LastTradeQuantity
        LastTradeTime
        AverageTradePrice
        BuyQuantity
        BuyPrice
        TotalBuyQuantity
        SellQuantity
        SellPrice
        TotalSellQuantity
        ClosePrice
        OpenPrice
        HighPrice
        LowPrice
        YearlyLow
        YearlyHigh
        ValueTradedToday
        NumberOfTradesToday
        UpperCircuit
        LowerCircuit
        BuyExchange
        SellExchange
        AbsoluteLTPDiff
        PercentageLTPDiff
        SecurityKey
    End Enum

    Public Sub New()
        Me.mstrBroadcastMessageArray = New String(SIZE_OF_BROADCAST_MESSAGE) {}
        Me.mstrKey = a.fn.퀈()
    End Sub

    ''' <summary>
    ''' Parses the string for the individual fields
    ''' </summary>
    Public Sub New(ByVal pstrBroadcastMessage As String)
        ' A Nothing string gives a sized array but leaves the key as Nothing, unlike the
        ' parameterless constructor, which sets a key value.
        Me.ParseBroadcastMessage(pstrBroadcastMessage)
    End Sub

    Public Sub New(ByVal pstrBroadcastMessage As String())
        Me.ParseBroadcastMessage(pstrBroadcastMessage)
    End Sub

    Private Sub ParseBroadcastMessage(ByVal pstrBroadcastMessage As String)

        If pstrBroadcastMessage IsNot Nothing Then
            Me.ParseBroadcastMessage(pstrBroadcastMessage.Split(Constants.StockConstants.COLUMNSEPARATOR))
        Else
            ReDim Me.mstrBroadcastMessageArray(SIZE_OF_BROADCAST_MESSAGE)
        End If

    End Sub

    Private Sub ParseBroadcastMessage(ByVal pstrBroadcastMessage As String())

        If pstrBroadcastMessage IsNot Nothing Then
            ' The caller's array is stored as is, so its length is whatever the message had, and
            ' later edits through either reference are seen by both.
            Me.mstrBroadcastMessageArray = pstrBroadcastMessage
            ' The key is computed only here; later updates or a new BroadcastMessageArray do not
            ' recompute it.
            Me.mstrKey = GetKey(Me.mstrBroadcastMessageArray(BROADCAST_MSG.Token), Me.mstrBroadcastMessageArray(BROADCAST_MSG.Market), Me.mstrBroadcastMessageArray(BROADCAST_MSG.Exchange))
        Else
            ReDim Me.mstrBroadcastMessageArray(SIZE_OF_BROADCAST_MESSAGE)
        End If

    End Sub

    ''' <summary>
    ''' Updates the broadcast message fields
    ''' </summary>
    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String)

        ' A Nothing string throws here, because this path has no null check.
        UpdateBroadcastMessage(pstrBroadcastMessage.Split(Constants.StockConstants.COLUMNSEPARATOR))

    End Sub

    Public Sub UpdateBroadcastMessage(ByVal pstrBroadcastMessage As String())

        If pstrBroadcastMessage IsNot Nothing AndAlso pstrBroadcastMessage.Length > 0 Then
            Dim intMsgCount As Integer = 1
            ' The loop starts at 1, so MessageIdentifier is not overwritten. Each element is
            ' trimmed before the call, so a Nothing element would throw.
            For intMsgCount = 1 To pstrBroadcastMessage.Length - 1
                Me.UpdateBroadcastMessageValue(intMsgCount, pstrBroadcastMessage(intMsgCount).Trim.ToString)
            Next

        End If

    End Sub

    Public Sub UpdateBroadcastMessageValue(ByVal pintPosition As Integer, ByVal pstrValue As String)

        ' Blank or whitespace values are ignored, so an update can set a field but not clear it.
        ' Positions at or past the array end are dropped without error, while a negative position
        ' throws.
        If pstrValue IsNot Nothing AndAlso pstrValue.Trim.Length > 0 Then

            If Me.mstrBroadcastMessageArray IsNot Nothing AndAlso Me.mstrBroadcastMessageArray.Length > 0 AndAlso Not pintPosition >= Me.mstrBroadcastMessageArray.Length Then
                Me.mstrBroadcastMessageArray(pintPosition) = pstrValue
            End If

        End If

    End Sub

    Property BroadcastMessageArray() As String()
        Get
            Return Me.mstrBroadcastMessageArray
        End Get
        Set(ByVal Value As String())
            ' Replacing the array does not change Key.
            Me.mstrBroadcastMessageArray = Value
        End Set
    End Property

    Public ReadOnly Property BroadcastMessageString() As String
        Get
            Try

                If Me.mstrBroadcastMessageArray IsNot Nothing AndAlso Me.mstrBroadcastMessageArray.Length > 0 Then
                    ' String.Join writes Nothing elements as empty, so unset slots still produce
                    ' separators and the output keeps one field per array slot.
                    Return String.Join(a.fn.큄(), Me.mstrBroadcastMessageArray)
                Else
                    Return a.fn.퀈()
                End If

            Catch ex As Exception
                Return a.fn.퀈()
            End Try
        End Get
    End Property

    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String) As String

        Try

            Dim strValues() As String = pstrBroadcastMsg.Split(Constants.StockConstants.COLUMNSEPARATOR)
            ' Needs at least five fields; the IndexOutOfRangeException from a shorter message is
            ' rethrown to the caller.
            Return GetKey(strValues(BROADCAST_MSG.Token), strValues(BROADCAST_MSG.Market), strValues(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Shared Function GetKey(ByVal pstrBroadcastMsg As String()) As String

        Try

            Return GetKey(pstrBroadcastMsg(BROADCAST_MSG.Token), pstrBroadcastMsg(BROADCAST_MSG.Market), pstrBroadcastMsg(BROADCAST_MSG.Exchange))
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Shared Function GetKey(ByVal pstrToken As String, ByVal pstrMarket As String, ByVal pstrExchange As String) As String
        Try
            ' The key is a prefix followed by market, token and exchange joined by the same
            ' separator, in that order even though token is the first parameter. The collection
            ' rebuilds lookup keys with this same function.
            Return a.fn.퀈퀋() & pstrMarket & a.fn.퀈퀋() & pstrToken & a.fn.퀈퀋() & pstrExchange
        Catch ex As Exception
            Throw
        End Try
    End Function

    ReadOnly Property Key() As String
        Get
            Return Me.mstrKey
        End Get
    End Property

    Public Shared Function GetMarket(ByVal pstrKey As String) As String
        ' A Nothing key throws on Trim, and a key with fewer than four pipe-separated parts throws
        ' IndexOutOfRangeException.
        If pstrKey.Trim.Length > 0 Then
            Dim strArr() As String = pstrKey.Split("|"c)
            Return strArr(3).Trim.ToString
        Else
            Return a.fn.퀈()
        End If
    End Function

    Public Shared Function GetToken(ByVal pstrKey As String) As String
        ' Same rules as GetMarket, but the key needs at least five pipe-separated parts.
        If pstrKey.Trim.Length > 0 Then
            Dim strArr() As String = pstrKey.Split("|"c)
            Return strArr(4).Trim.ToString
        Else
            Return a.fn.퀈()
        End If
    End Function
End Class
