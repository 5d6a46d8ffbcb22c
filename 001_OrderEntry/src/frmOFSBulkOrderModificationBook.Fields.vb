' Supplies the column names that the bulk order modification screen upper-cases into keys of its
' order and trade name-to-position maps.
Namespace CommonFront.TWSConstants
    ''' <summary>The header names of the order modification book's columns (keys of its name-to-field maps).</summary>
    Public NotInheritable Class OrderModificationFastradeFields
        Public Const BidPrice As String = "BidPrice"
        Public Const BuySell As String = "BuySell"
        Public Const Category As String = "Category"
        Public Const ClientType As String = "ClientType"
        Public Const ExchangeName As String = "ExchangeName"
        Public Const InstrumentName As String = "InstrumentName"
        ''' <summary>
        ''' Maps to -1 in both the order and trade maps, so this column has no field in either
        ''' layout.
        ''' </summary>
        Public Const Manager As String = "Manager"
        Public Const MarketType As String = "MarketType"
        Public Const OrdType As String = "OrdType"
        ''' <summary>
        ''' Only the trade map uses this name, at position 17, and the order map has no entry for
        ''' it.
        ''' </summary>
        Public Const OrderFlags As String = "OrderFlags"
        Public Const PriceMarketType As String = "PriceMarketType"
        Public Const Product As String = "Product"
        Public Const Remarks As String = "Remarks"
        Public Const RequesterType As String = "RequesterType"
        Public Const SecurityType As String = "SecurityType"
        Public Const SymbolName As String = "SymbolName"
        Public Const Uid As String = "Uid"
    End Class
End Namespace
