Namespace 큕
Partial Friend Module Globals

    ''' <summary>
    ''' The string table a.fn as the files that import this namespace read it (fn.X, Globals.fn.X),
    ''' with the texts that the futures price entry reads here alone. Their text is not in the
    ''' tree: each of those returns a fixed placeholder made from its own name.
    ''' </summary>
    Friend NotInheritable Class fn
        Inherits a.fn

        Public Shared ReadOnly Property cOT As String = NameOf(cOT)
        Public Shared ReadOnly Property deftext As String = NameOf(deftext)
        Public Shared ReadOnly Property emptytext As String = NameOf(emptytext)
        Public Shared ReadOnly Property FiveZeros As String = NameOf(FiveZeros)
        Public Shared ReadOnly Property four_zeros As String = NameOf(four_zeros)
        Public Shared ReadOnly Property onezeroseriesasstring As String = NameOf(onezeroseriesasstring)
        Public Shared ReadOnly Property ss As String = NameOf(ss)
        Public Shared ReadOnly Property strng As String = NameOf(strng)
        Public Shared ReadOnly Property Three_zeros As String = NameOf(Three_zeros)
        Public Shared ReadOnly Property TickPrice As String = NameOf(TickPrice)
        Public Shared ReadOnly Property two_zeros As String = NameOf(two_zeros)
        Public Shared ReadOnly Property twofivesix As String = NameOf(twofivesix)
        Public Shared ReadOnly Property zeroasstring As String = NameOf(zeroasstring)
        Public Shared ReadOnly Property zeroprice As String = NameOf(zeroprice)
        Public Shared ReadOnly Property zerotext As String = NameOf(zerotext)
    End Class

    ''' <summary>The broadcast quotes, as the fast order entry reads them.</summary>
    Friend ReadOnly Property CashMarketWatchControl As MarketQuotes
        Get
            Return MarketQuotes.Instance
        End Get
    End Property

End Module
End Namespace
