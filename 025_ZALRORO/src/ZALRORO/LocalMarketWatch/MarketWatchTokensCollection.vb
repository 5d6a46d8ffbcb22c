' Keeps an ordered list of MarketWatchToken objects and finds them by linear scans that match
' different combinations of leg, token, row number, Id, exchange and segment. Every lookup walks
' the list from index zero and stops at the first match, so when the list holds duplicates the
' earliest one added wins. Adding never checks for an existing equal entry, so callers that need
' unique keys should call Contains first.
Option Strict On
Option Explicit On

Namespace ZALRORO.LocalMarketWatch
Public Class MarketWatchTokensCollection
    Inherits CollectionBase


    Public Sub New()
    End Sub


    ''' <summary>
    ''' Returns the first token whose Id equals pintId, or Nothing when the list is empty or has no
    ''' match.
    ''' </summary>
    Private ReadOnly Property MarketWatchTokenById(ByVal pintId As Int32) As MarketWatchToken
        Get
            Dim lobjMarketWatchToken As MarketWatchToken

            If List.Count > 0 Then
                For i As Int32 = 0 To List.Count - 1
                    lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                    If pintId = lobjMarketWatchToken.Id Then Return lobjMarketWatchToken
                Next
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Indexer keyed on leg, token and row number together; all three must match. It yields Nothing
    ''' rather than throwing when nothing matches, so callers must check the result.
    ''' </summary>
    Default Public ReadOnly Property MarketWatchToken(ByVal pintLegId As Int32, ByVal pintToken As Int32, ByVal pintRowNo As Int32) As MarketWatchToken
        Get
            Dim lobjMarketWatchToken As MarketWatchToken

            If List.Count > 0 Then
                For i As Int32 = 0 To List.Count - 1
                    lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                    If pintLegId = lobjMarketWatchToken.LegId AndAlso pintToken = lobjMarketWatchToken.Token AndAlso pintRowNo = lobjMarketWatchToken.RowNumber Then Return lobjMarketWatchToken
                Next
                Return Nothing
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Hands off to the list's Contains, which compares items with Equals rather than by any key
    ''' field.
    ''' </summary>
    Public Overloads Function Contains(ByVal pobjToken As MarketWatchToken) As Boolean
        Return List.Contains(pobjToken)
    End Function

    Public Overloads Function Contains(ByVal pintId As Int32) As Boolean
        Dim lobjMarketWatchToken As MarketWatchToken

        If List.Count > 0 Then
            For i As Int32 = 0 To List.Count - 1
                lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                If pintId = lobjMarketWatchToken.Id Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Matches on leg and row number only, so it is true whatever token that row holds.
    ''' </summary>
    Public Overloads Function Contains(ByVal pintLegId As Int32, ByVal pintRowNumber As Int32) As Boolean
        Dim lobjMarketWatchToken As MarketWatchToken

        If List.Count > 0 Then
            For j As Int32 = 0 To List.Count - 1
                lobjMarketWatchToken = CType(List.Item(j), MarketWatchToken)

                If pintLegId = lobjMarketWatchToken.LegId AndAlso pintRowNumber = lobjMarketWatchToken.RowNumber Then
                    Return True
                End If
            Next j
        End If

        Return False
    End Function

    ''' <summary>
    ''' The Int64 argument is compared with each item's Id, not its Token, so this asks whether a
    ''' given Id sits on the given leg.
    ''' </summary>
    Public Overloads Function Contains(ByVal pintLegId As Int32, ByVal plngMarketWatchToken As Int64) As Boolean
        Dim lobjMarketWatchToken As MarketWatchToken

        If List.Count > 0 Then
            For i As Int32 = 0 To List.Count - 1
                lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                If pintLegId = lobjMarketWatchToken.LegId AndAlso plngMarketWatchToken = lobjMarketWatchToken.Id Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' All four fields must match; pintMarketId is checked against the item's SegmentId.
    ''' </summary>
    Public Overloads Function Contains(ByVal pintLegId As Int32, ByVal pintExchangeId As Int32, ByVal pintMarketId As Int32, ByVal plngMarketWatchToken As Int64) As Boolean
        Dim lobjMarketWatchToken As MarketWatchToken

        If List.Count > 0 Then
            For i As Int32 = 0 To List.Count - 1
                lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                If pintLegId = lobjMarketWatchToken.LegId AndAlso plngMarketWatchToken = lobjMarketWatchToken.Token AndAlso pintExchangeId = lobjMarketWatchToken.ExchangeId AndAlso pintMarketId = lobjMarketWatchToken.SegmentId Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' The list's Add returns the new index, so this is true whenever the add does not throw.
    ''' </summary>
    Public Overloads Function Add(ByVal pobjMarketWatchToken As MarketWatchToken) As Boolean
        Return List.Add(pobjMarketWatchToken) >= 0
    End Function

    ''' <summary>
    ''' Appends the other collection's items by reference in their order; Nothing or an empty
    ''' collection leaves this one unchanged.
    ''' </summary>
    Public Overloads Sub Add(ByVal pobjMaketWatchTokenColl As MarketWatchTokensCollection)
        If pobjMaketWatchTokenColl IsNot Nothing Then
            If pobjMaketWatchTokenColl.Count > 0 Then
                For i As Int32 = 0 To pobjMaketWatchTokenColl.Count - 1
                    List.Add(pobjMaketWatchTokenColl.InnerList(i))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' The list throws ArgumentException when the item is not present, unlike the Id overload
    ''' below.
    ''' </summary>
    Public Sub Remove(ByVal pobjMarketWatchToken As MarketWatchToken)
        List.Remove(pobjMarketWatchToken)
    End Sub

    ''' <summary>
    ''' Removes only the first token with a matching Id and does nothing when none matches.
    ''' </summary>
    Public Sub Remove(ByVal pintId As Int32)
        Dim lobjMarketWatchToken As MarketWatchToken

        If List.Count > 0 Then
            For i As Int32 = 0 To List.Count - 1
                lobjMarketWatchToken = CType(List.Item(i), MarketWatchToken)

                If pintId = lobjMarketWatchToken.Id Then
                    ' Exit For is needed because removal shifts later items down while the loop's
                    ' upper bound stays fixed, so going on would skip an item and then read past
                    ' the end.
                    List.Remove(lobjMarketWatchToken)
                    Exit For
                End If
            Next
        End If
    End Sub
End Class
End Namespace
