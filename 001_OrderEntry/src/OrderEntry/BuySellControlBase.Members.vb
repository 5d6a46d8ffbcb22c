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

    ''' <summary>The order entry modes beyond new (1), edit (2) and copy (3): quantities entered in lots.</summary>
    Friend Enum ORDERENTRYMODES
        LIMITMODE_WITH_QUANTITY_IN_LOTS = 4
        LIMITMODE_WITH_QUANTITY_IN_LOTS_AND_REMAINING_QUANTITY = 5
    End Enum

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT0 As String = "VSATMKT_COMMTRGPRICE_FORMAT0"

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT1 As String = "VSATMKT_COMMTRGPRICE_FORMAT1"

    Friend Const VSATMKT_COMMTRGPRICE_FORMAT2 As String = "VSATMKT_COMMTRGPRICE_FORMAT2"

    Friend Const VSAtMKT_CURPRICE As String = "VSAtMKT_CURPRICE"

    Friend Const VSATMKT_CURRTRGPRICE As String = "VSATMKT_CURRTRGPRICE"

End Class

End Namespace
