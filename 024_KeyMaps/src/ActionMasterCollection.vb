'Reference: All Action Master's collection
Public Class ActionMasterCollection
    Inherits CollectionBase

    Public Sub Add(ByVal pobjActionMaster As ActionMaster)
        ' Contains uses ActionMaster equality, which is not overridden here, so only the same
        ' instance is rejected. Two objects with the same ActionID are both stored.
        If Not List.Contains(pobjActionMaster) Then List.Add(pobjActionMaster)
    End Sub

    Public Sub Remove(ByVal pintKey As Integer)
        ' The key is an ActionID, not a list index, because Me(...) is the default property that
        ' searches by ActionID. An absent ID does nothing.
        If Me(pintKey) IsNot Nothing Then List.Remove(Me(pintKey))
    End Sub

    ''' <summary>
    ''' This is a linear scan that returns the first entry whose Long ActionID equals the Integer
    ''' argument.
    ''' </summary>
    Default Public ReadOnly Property ActionMaster(ByVal pintActionID As Integer) As ActionMaster
        Get
            If List.Count > 0 Then
                Dim intCount As Integer
                Dim mobjActionMaster As ActionMaster

                For intCount = 0 To List.Count - 1
                    mobjActionMaster = List.Item(intCount)

                    If mobjActionMaster.ActionID = pintActionID Then
                        Return mobjActionMaster
                    End If
                Next

                Return Nothing
            Else
                Return Nothing
            End If
        End Get

    End Property
End Class
