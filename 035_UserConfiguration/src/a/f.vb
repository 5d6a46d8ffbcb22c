' Supplies the library's string table as shared, parameterless accessors, each returning one
' string literal, with no state and no call order. All 27 texts differ and none is a prefix of
' another, so they never collide as dictionary keys or under StartsWith. Top to bottom, the texts
' rise in ordinal order, so an ordinal sort of them follows declaration order.
Namespace Global.a
    ''' <summary>
    ''' The string table of this library. Its encoded data and decoder are not in the source, so each
    ''' accessor returns a fixed placeholder made from its own name ("f" and the name's code points),
    ''' the same on every call: a key written and read through one accessor still meets.
    ''' </summary>
    Friend NotInheritable Class f
        ''' <summary>
        ''' Visual Basic interns string literals, so every call returns the same String instance,
        ''' and even a reference test with Is holds between two calls.
        ''' </summary>
        Friend Shared Function 뼮() As String
            Return "fBF2E"
        End Function
        ''' <summary>
        ''' The nine accessors from here through 뼹뾛 all return texts starting "fBF39", and no other
        ''' accessor does; 뼾 gives "fBF3E", which differs at the fifth character.
        ''' </summary>
        Friend Shared Function 뼹뼰() As String
            Return "fBF39BF30"
        End Function
        Friend Shared Function 뼹뼽() As String
            Return "fBF39BF3D"
        End Function
        Friend Shared Function 뼹뼿() As String
            Return "fBF39BF3F"
        End Function
        Friend Shared Function 뼹뽨() As String
            Return "fBF39BF68"
        End Function
        Friend Shared Function 뼹뾀() As String
            Return "fBF39BF80"
        End Function
        Friend Shared Function 뼹뾂() As String
            Return "fBF39BF82"
        End Function
        Friend Shared Function 뼹뾔() As String
            Return "fBF39BF94"
        End Function
        Friend Shared Function 뼹뾖() As String
            Return "fBF39BF96"
        End Function
        Friend Shared Function 뼹뾛() As String
            Return "fBF39BF9B"
        End Function
        Friend Shared Function 뼾() As String
            Return "fBF3E"
        End Function
        Friend Shared Function 뽆() As String
            Return "fBF46"
        End Function
        Friend Shared Function 뽓() As String
            Return "fBF53"
        End Function
        ''' <summary>
        ''' Likewise the five 뽥 accessors share the prefix "fBF65", and the three 뽬 accessors share
        ''' "fBF6C".
        ''' </summary>
        Friend Shared Function 뽥뼢() As String
            Return "fBF65BF22"
        End Function
        Friend Shared Function 뽥뼥() As String
            Return "fBF65BF25"
        End Function
        Friend Shared Function 뽥뽊() As String
            Return "fBF65BF4A"
        End Function
        Friend Shared Function 뽥뽶() As String
            Return "fBF65BF76"
        End Function
        Friend Shared Function 뽥뽸() As String
            Return "fBF65BF78"
        End Function
        Friend Shared Function 뽬뽒() As String
            Return "fBF6CBF52"
        End Function
        Friend Shared Function 뽬뽙() As String
            Return "fBF6CBF59"
        End Function
        Friend Shared Function 뽬뾑() As String
            Return "fBF6CBF91"
        End Function
        Friend Shared Function 뽷() As String
            Return "fBF77"
        End Function
        Friend Shared Function 뾕() As String
            Return "fBF95"
        End Function
        ''' <summary>
        ''' The four 뾜 accessors share "fBF9C"; 뾕 gives "fBF95", so it sorts before them.
        ''' </summary>
        Friend Shared Function 뾜뽄() As String
            Return "fBF9CBF44"
        End Function
        Friend Shared Function 뾜뽵() As String
            Return "fBF9CBF75"
        End Function
        Friend Shared Function 뾜뽺() As String
            Return "fBF9CBF7A"
        End Function
        Friend Shared Function 뾜뾁() As String
            Return "fBF9CBF81"
        End Function
    End Class
End Namespace
