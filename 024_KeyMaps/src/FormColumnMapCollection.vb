''' <summary>
''' Holds FormColumnMap objects in a CollectionBase list and supports lookup and removal by form id
''' or by form name. Each lookup or removal scans the list in order and acts only on the first
''' match.
''' </summary>
Public Class FormColumnMapCollection
    Inherits CollectionBase

    Public Function Add(ByVal pobjFormColumnMap As FormColumnMap) As Boolean

        If Not List.Contains(pobjFormColumnMap) Then
            ' IList.Add returns the index of the new item, so a result of 0 or more means the item
            ' was stored. Passing the same instance again returns False.
            Return (List.Add(pobjFormColumnMap) >= 0)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Only the first entry with this FormId is removed, even though one form may have several
    ''' column maps. The method returns immediately, so the loop never goes on over the changed
    ''' list.
    ''' </summary>
    Public Function Remove(ByVal pintFormID As Integer) As Boolean
        If List.Count > 0 Then
            Dim intCount As Integer
            Dim mobjFormColumnMap As FormColumnMap

            For intCount = 0 To List.Count - 1
                mobjFormColumnMap = List.Item(intCount)

                If mobjFormColumnMap.FormId = pintFormID Then
                    List.Remove(mobjFormColumnMap)
                    Return True
                End If

            Next

            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This uses VB string equality, so a FormName of Nothing matches an empty string argument.
    ''' </summary>
    Public Function Remove(ByVal pstrFormName As String) As Boolean
        If List.Count > 0 Then
            Dim intCount As Integer
            Dim mobjFormColumnMap As FormColumnMap

            For intCount = 0 To List.Count - 1
                mobjFormColumnMap = List.Item(intCount)

                If mobjFormColumnMap.FormName = pstrFormName Then
                    List.Remove(mobjFormColumnMap)
                    Return True
                End If

            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' This is the default indexer. It returns the first map for the form, or Nothing.
    ''' </summary>
    Default Public ReadOnly Property GetValues(ByVal pintFormID As Integer) As FormColumnMap
        Get
            For Each mobjFormColumnMap As FormColumnMap In List
                If mobjFormColumnMap.FormId = pintFormID Then
                    Return mobjFormColumnMap
                End If
            Next
            Return Nothing
        End Get

    End Property

End Class
