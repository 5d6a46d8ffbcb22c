Namespace RecordSplitter

    ''' <summary>Texts of the basket order window: its title and the two sides of its buy/sell list.</summary>
    Public Class Constants
        Public Const BUY As String = "BUY"
        Public Const SELL As String = "SELL"
        Public Const BasketOrder As String = "Basket Order"
    End Class

End Namespace
