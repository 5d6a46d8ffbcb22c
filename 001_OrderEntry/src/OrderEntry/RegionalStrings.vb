''' <summary>
''' The futures order entry's texts, read through one instance. The table's text is not in the
''' tree: each member returns a fixed placeholder made from its own name.
''' </summary>
Friend NotInheritable Class RegionalStrings

    ''' <summary>
    ''' Shared and ReadOnly with an initializer, it is built once with the class's shared state, so
    ''' every caller reads the same object; the class keeps no fields, so an instance made
    ''' separately returns the same texts.
    ''' </summary>
    Public Shared ReadOnly Property Instance As New RegionalStrings

    ''' <summary>
    ''' NameOf is resolved at compile time, so renaming a function also changes the text it returns;
    ''' ActvChildName() gives "ActvChildName".
    ''' </summary>
    Public Function ActvChildName() As String
        Return NameOf(ActvChildName)
    End Function

    Public Function btnAdd_Click() As String
        Return NameOf(btnAdd_Click)
    End Function

    Public Function btnAmend_Click() As String
        Return NameOf(btnAmend_Click)
    End Function

    Public Function ButterflyStrategy() As String
        Return NameOf(ButterflyStrategy)
    End Function

    Public Function BuySellFutures_KeyDown() As String
        Return NameOf(BuySellFutures_KeyDown)
    End Function

    Public Function BuyWriteStrategy() As String
        Return NameOf(BuyWriteStrategy)
    End Function

    Public Function cboExchg_TextChanged() As String
        Return NameOf(cboExchg_TextChanged)
    End Function

    Public Function DateTime_MS() As String
        Return NameOf(DateTime_MS)
    End Function

    Public Function DefaultDate() As String
        Return NameOf(DefaultDate)
    End Function

    Public Function DefaultDateForMCX() As String
        Return NameOf(DefaultDateForMCX)
    End Function

    Public Function DefaultDateTime() As String
        Return NameOf(DefaultDateTime)
    End Function

    Public Function Milliseconds() As String
        Return NameOf(Milliseconds)
    End Function

    Public Function NewTitle() As String
        Return NameOf(NewTitle)
    End Function

    Public Function OptionChainStrategy() As String
        Return NameOf(OptionChainStrategy)
    End Function

    Public Function OptionStrategy() As String
        Return NameOf(OptionStrategy)
    End Function

    ''' <summary>
    ''' The underscores stay in the text: this returns "Previous_event_sensed_in_less_than" as
    ''' written.
    ''' </summary>
    Public Function Previous_event_sensed_in_less_than() As String
        Return NameOf(Previous_event_sensed_in_less_than)
    End Function

    Public Function Time_Elapsed() As String
        Return NameOf(Time_Elapsed)
    End Function

    ''' <summary>
    ''' Returns "btnAdd_Click2", a text distinct from that of btnAdd_Click, so the two never compare
    ''' equal.
    ''' </summary>
    Public Function btnAdd_Click2() As String
        Return NameOf(btnAdd_Click2)
    End Function

    Public Function btnAmend_Click2() As String
        Return NameOf(btnAmend_Click2)
    End Function

End Class
