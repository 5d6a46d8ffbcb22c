''' <summary>
''' Holds FormKeyMapping objects, where the overloads that take two arguments treat the form id and
''' action code together as a key. The overloads that take only a form id act on the first binding
''' found for that form. Add(object) rejects only the same instance. Add(id, code, object) rejects
''' any pair that is already present. Every search is a linear scan.
''' </summary>
Public Class FormKeyMappingCollection
    Inherits CollectionBase

    Public Function Add(ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean

        If Not List.Contains(pobjFormKeyMapping) Then
            ' IList.Add returns the new item's index, so a result of 0 or more means the item was
            ' stored.
            Return (List.Add(pobjFormKeyMapping) >= 0)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The duplicate check uses the arguments, not the object's own fields, and the object is
    ''' stored as it is. For example, with (2, 10) already present, Add(2, 10, x) returns False,
    ''' while Add(2, 11, x) adds x.
    ''' </summary>
    Public Function Add(ByVal pintFormID As Integer, ByVal pintActionCode As Integer, ByVal pobjFormKeyMapping As FormKeyMapping) As Boolean
        If List.Count > 0 Then
            Dim intCount As Integer
            Dim blnFound As Boolean = False, mobjFormKeyMapping As FormKeyMapping

            For intCount = 0 To List.Count - 1

                mobjFormKeyMapping = List.Item(intCount)

                ' And evaluates both comparisons. Because both sides are plain comparisons, the
                ' result is the same as with AndAlso.
                If mobjFormKeyMapping.FormID = pintFormID And mobjFormKeyMapping.ActionCode = pintActionCode Then

                    blnFound = True
                    Exit For

                End If

            Next

            If Not blnFound Then

                List.Add(pobjFormKeyMapping)
                Return True

            Else

                Return False

            End If

        Else

            ' An empty list needs no duplicate check, so the object is added directly.
            List.Add(pobjFormKeyMapping)
            Return True

        End If
    End Function

    ''' <summary>
    ''' Only the first binding for the form is removed; the form's other actions stay in the list.
    ''' </summary>
    Public Function Remove(ByVal pintFormID As Integer) As Boolean
        If List.Count > 0 Then
            Dim intCount As Integer
            Dim mobjFormKeyMapping As FormKeyMapping

            For intCount = 0 To List.Count - 1
                mobjFormKeyMapping = List.Item(intCount)

                If mobjFormKeyMapping.FormID = pintFormID Then
                    List.Remove(mobjFormKeyMapping)
                    Return True
                End If

            Next

            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This removes the single binding matching both the form and the action, and returns False if
    ''' there is none.
    ''' </summary>
    Public Function Remove(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As Boolean
        If List.Count > 0 Then
            Dim intCount As Integer
            Dim mobjFormKeyMapping As FormKeyMapping

            For intCount = 0 To List.Count - 1
                mobjFormKeyMapping = List.Item(intCount)

                If mobjFormKeyMapping.FormID = pintFormID And mobjFormKeyMapping.ActionCode = pintActionCode Then
                    List.Remove(mobjFormKeyMapping)
                    Return True
                End If

            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' This returns the first binding for the form, which can hide the form's other actions. Use
    ''' the two-argument indexer to reach a specific action.
    ''' </summary>
    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer) As FormKeyMapping
        Get
            If List.Count > 0 Then
                Dim intCount As Integer
                Dim mobjFormKeyMapping As FormKeyMapping

                For intCount = 0 To List.Count - 1

                    mobjFormKeyMapping = List.Item(intCount)

                    If mobjFormKeyMapping.FormID = pintFormID Then

                        Return mobjFormKeyMapping

                    End If
                Next

                Return Nothing
            Else

                Return Nothing

            End If
        End Get

    End Property

    ''' <summary>
    ''' This finds the binding whose form id and action code both match, or returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property Formkeymapping(ByVal pintFormID As Integer, ByVal pintActionCode As Integer) As FormKeyMapping
        Get
            If List.Count > 0 Then
                Dim intCount As Integer
                Dim mobjFormKeyMapping As FormKeyMapping

                For intCount = 0 To List.Count - 1

                    mobjFormKeyMapping = List.Item(intCount)

                    If mobjFormKeyMapping.FormID = pintFormID And mobjFormKeyMapping.ActionCode = pintActionCode Then

                        Return mobjFormKeyMapping

                    End If
                Next

                Return Nothing
            Else

                Return Nothing

            End If
        End Get

    End Property

End Class
