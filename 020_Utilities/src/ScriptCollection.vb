''' <summary> 
''' This class is created to hold collection of Script 
''' </summary>
<Serializable()> _
Public Class ScriptCollection : Inherits CollectionBase

    ''' <summary> 
    ''' This  Adds Script object to the Script Collection Object
    ''' </summary>
    Public Sub Add(ByVal pobjScript As IScript)
        ' Duplicates are not checked here. Callers that need unique scripts must call Contains
        ' first.
        List.Add(pobjScript)
    End Sub

    ''' <summary> 
    ''' This returns the script object by the specified Id from the collection 
    ''' </summary>
    Public Function Item(ByVal pintId As Integer) As IScript
        ' pintId is the zero-based list position, not the script's Id. An index outside the
        ' list throws.
        Return CType(List.Item(pintId), IScript)
    End Function

    ''' <summary> 
    ''' This removes the script for the specified Id from the collection 
    ''' </summary>
    Public Sub Remove(ByVal pintId As Integer)
        List.RemoveAt(pintId)
    End Sub

    ''' <summary>   
    ''' This method checks whether the particular script is available in the script collection or not
    ''' </summary>
    Public Function Contains(ByVal pobjScrip As IScript) As Boolean
        ' A Nothing argument returns False instead of throwing.
        If pobjScrip Is Nothing = False Then
            For Each objScript As IScript In Me
                ' A script counts as present only when ExchangeId, MarketId and Id all match.
                ' The same Id under another exchange or market is treated as a different
                ' script.
                If (pobjScrip.ExchangeId = objScript.ExchangeId) AndAlso (pobjScrip.MarketId = objScript.MarketId) AndAlso (pobjScrip.Id = objScript.Id) Then
                    Return True
                End If
            Next
            Return False
        Else
            Return False
        End If
    End Function
End Class
