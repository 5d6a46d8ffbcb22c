Namespace Global.푟
    ''' <summary>
    ''' One set of EntryTable: made from two numbers and two texts; 퐂 maps the upper-cased keys to
    ''' their texts, and 퐶, built from the two numbers, is the key the set is stored under.
    ''' </summary>
    Friend Class 퐘
        Friend ReadOnly 퐂 As New Dictionary(Of String, String)
        Friend ReadOnly 퐶 As String
        Friend ReadOnly Texts As String()

        Friend Sub New(ByVal pintFirst As Integer, ByVal pintSecond As Integer, ByVal pstrFirst As String, ByVal pstrSecond As String)
            퐶 = pintFirst & "." & pintSecond
            Texts = New String() {pstrFirst, pstrSecond}
        End Sub
    End Class
End Namespace
