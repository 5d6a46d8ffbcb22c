Namespace OrderEntry

''' <summary>
''' Members that the files of BuySellControlBase use and no file declares.
''' </summary>
Partial Class BuySellControlBase

    Friend Const COMMODITY_PRICE_FORMAT1 As String = "COMMODITY_PRICE_FORMAT1"

    Friend Const COMMODITY_PRICE_FORMAT2 As String = "COMMODITY_PRICE_FORMAT2"

    Friend Const COMMODITY_PRICE_FORMAT3 As String = "COMMODITY_PRICE_FORMAT3"

    Friend Const CURRENCY_PRICE_FORMAT As String = "CURRENCY_PRICE_FORMAT"

    Friend Const NSE_PRICE As String = "NSE_PRICE"

    Friend ORDERENTRYMODES As Object

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT0 As String = "VSATMKT_COMMTRGPRICE_FORMAT0"

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT1 As String = "VSATMKT_COMMTRGPRICE_FORMAT1"

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT2 As String = "VSATMKT_COMMTRGPRICE_FORMAT2"

    Friend Const VSAtMKT_CURPRICE As String = "VSAtMKT_CURPRICE"

    Friend Const VSATMKT_CURRTRGPRICE As String = "VSATMKT_CURRTRGPRICE"

End Class

End Namespace
