' Holds MarketWatchField objects in a CollectionBase list and finds them by linear scans. Fields
' can be found by Id, by the LegId and FieldId pair, or by display name. The default indexers look
' up by these keys, while Item looks up by list position. Add does not check keys, so duplicates
' can exist; every key lookup returns the first match in list order, or Nothing or False when
' nothing matches.
Imports ZALRORO.LocalMarketWatch
Imports System
Imports System.Collections
Imports System.Windows.Forms

Namespace ZALRORO.LocalMarketWatch
    Public Class MarketWatchFieldsCollection
        Inherits CollectionBase

        ''' <summary>
        ''' With the default indexer, col(5) looks up the field whose Id is 5, not the sixth
        ''' element; use Item for access by position.
        ''' </summary>
        Default Public ReadOnly Property MarketWatchField(ByVal pintId As Integer) As MarketWatchField
            Get
                If (List.Count > 0) Then
                    Dim lobjMarketWatchField As MarketWatchField
                    Dim lintCounter As Integer

                    For lintCounter = 0 To List.Count - 1
                        lobjMarketWatchField = List(lintCounter)
                        If (pintId = lobjMarketWatchField.Id) Then
                            Return lobjMarketWatchField
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Both keys must match. For example, LegId 1 with FieldId 3 does not match a field whose
        ''' LegId is 2 and FieldId is 3.
        ''' </summary>
        Default Public ReadOnly Property MarketWatchField(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As MarketWatchField
            Get
                If (List.Count > 0) Then
                    Dim lobjMarketWatchField As MarketWatchField
                    Dim lintCounter As Integer

                    For lintCounter = 0 To List.Count - 1
                        lobjMarketWatchField = List(lintCounter)
                        If (pintLegId = lobjMarketWatchField.LegId AndAlso pintFieldId = lobjMarketWatchField.FieldId) Then
                            Return lobjMarketWatchField
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        Default Public ReadOnly Property MarketWatchField(ByVal pstrColumnName As String) As MarketWatchField
            Get
                If (List.Count > 0) Then
                    Dim lobjMarketWatchField As MarketWatchField
                    Dim lintCounter As Integer

                    For lintCounter = 0 To List.Count - 1
                        lobjMarketWatchField = List(lintCounter)
                        ' Both sides are trimmed and upper-cased, so " bid " matches "BID". A
                        ' Nothing argument or a Nothing DisplayName throws NullReferenceException.
                        If (pstrColumnName.Trim().ToUpper() = lobjMarketWatchField.DisplayName.Trim().ToUpper()) Then
                            Return lobjMarketWatchField
                        End If
                    Next
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The argument is a zero-based list position, so an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Public Function Item(ByVal pintSequenceNo As Integer) As MarketWatchField
            Return CType(List.Item(pintSequenceNo), MarketWatchField)
        End Function

        Public Function Contains(ByVal pobjField As MarketWatchField) As Boolean
            ' This compares with Equals, which for a class without an override means the same
            ' instance, so a separate object with an equal Id is not found.
            Return (List.Contains(pobjField))
        End Function

        Public Function Contains(ByVal pintId As Integer) As Boolean
            If (List.Count > 0) Then
                Dim lobjMarketWatchField As MarketWatchField
                Dim lintCounter As Integer

                For lintCounter = 0 To List.Count - 1
                    lobjMarketWatchField = List(lintCounter)
                    If (pintId = lobjMarketWatchField.Id) Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        Public Function Contains(ByVal pintLegId As Integer, ByVal pintFieldId As Integer) As Boolean
            If (List.Count > 0) Then
                Dim lobjMarketWatchField As MarketWatchField
                Dim lintCounter As Integer

                For lintCounter = 0 To List.Count - 1
                    lobjMarketWatchField = List(lintCounter)
                    If (pintLegId = lobjMarketWatchField.LegId AndAlso pintFieldId = lobjMarketWatchField.FieldId) Then
                        Return True
                    End If
                Next
            End If
            Return False
        End Function

        Public Function Add(ByVal pobjMarketWatchField As MarketWatchField) As Boolean
            ' List.Add returns the new index, which is at least zero whenever it returns, so this
            ' yields True unless it throws.
            Return (List.Add(pobjMarketWatchField) >= 0)
        End Function

        Public Sub Remove(ByVal pobjMarketWatchField As MarketWatchField)
            ' CollectionBase throws ArgumentException when the object is not in the list.
            List.Remove(pobjMarketWatchField)
        End Sub

        Public Sub Remove(ByVal pintId As Integer)
            If (List.Count > 0) Then
                Dim lobjMarketWatchField As MarketWatchField
                Dim lintCounter As Integer

                For lintCounter = 0 To List.Count - 1
                    lobjMarketWatchField = List(lintCounter)
                    If (pintId = lobjMarketWatchField.Id) Then
                        ' Exit For is needed because the loop bound was fixed before removal, and
                        ' continuing would read past the shortened list. Only the first field with
                        ' this Id is removed, and an unknown Id does nothing.
                        List.Remove(lobjMarketWatchField)
                        Exit For
                    End If
                Next
            End If
        End Sub

    End Class

End Namespace
