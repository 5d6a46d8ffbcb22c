Namespace Global.EntrySets
    ''' <summary>
    ''' One set of EntryTable: made from two numbers and two texts; TextsByKey maps the upper-cased keys to
    ''' their texts, and EntryKey, built from the two numbers, is the key the set is stored under.
    ''' </summary>
    Friend Class EntrySet
        Friend ReadOnly TextsByKey As New Dictionary(Of String, String)
        Friend ReadOnly EntryKey As String
        Friend ReadOnly Texts As String()

        Friend Sub New(ByVal pintFirst As Integer, ByVal pintSecond As Integer, ByVal pstrFirst As String, ByVal pstrSecond As String)
            EntryKey = pintFirst & "." & pintSecond
            Texts = New String() {pstrFirst, pstrSecond}
        End Sub
    End Class
End Namespace
