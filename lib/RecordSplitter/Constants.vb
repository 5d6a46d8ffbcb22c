Namespace RecordSplitter

    ''' <summary>Texts of the basket order window: its title and the two sides of its buy/sell list,
    ''' the same sides that Constants.General names and the window compares against.</summary>
    Public Class Constants
        Public Const BUY As String = Global.Constants.General.BUY
        Public Const SELL As String = Global.Constants.General.SELL
        Public Const BasketOrder As String = "Basket Order"
    End Class

End Namespace
