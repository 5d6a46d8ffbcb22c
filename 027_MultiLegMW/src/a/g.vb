Namespace Global.a

    ''' <summary>
    ''' The string table of this library. Its encoded data and decoder are not in the source, so each
    ''' accessor returns a fixed placeholder, the same on every call: its own one-character name (the
    ''' expression engine splits formulas on one-character operators, so a longer placeholder would
    ''' not stand as an operator). A key written and read through one accessor still meets.
    ''' </summary>
    Friend NotInheritable Class g
        Friend Shared Function 젏() As String
            Return "젏"
        End Function
        Friend Shared Function 젗() As String
            Return "젗"
        End Function
        Friend Shared Function 젝() As String
            Return "젝"
        End Function
        Friend Shared Function 젣() As String
            Return "젣"
        End Function
        Friend Shared Function 젫() As String
            Return "젫"
        End Function
        Friend Shared Function 젯() As String
            Return "젯"
        End Function
        Friend Shared Function 졂() As String
            Return "졂"
        End Function
        Friend Shared Function 졎() As String
            Return "졎"
        End Function
        Friend Shared Function 졐() As String
            Return "졐"
        End Function
        Friend Shared Function 졕() As String
            Return "졕"
        End Function
        Friend Shared Function 졗() As String
            Return "졗"
        End Function
        Friend Shared Function 졡() As String
            Return "졡"
        End Function
        Friend Shared Function 졸() As String
            Return "졸"
        End Function
        Friend Shared Function 좆() As String
            Return "좆"
        End Function
    End Class

End Namespace
