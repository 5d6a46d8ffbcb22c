''' <summary>
''' Classes and members of the namespace Constants that the order book reads and no part holds: its
''' texts (placeholders made from each member's name), request names, field names and formats.
''' </summary>
Namespace Constants
    ''' <summary>
    ''' Friend module, so other code in this assembly can reach these constants by name without a
    ''' class prefix, and code outside the assembly cannot.
    ''' </summary>
    Friend Module OrderBookValues
        ''' <summary>
        ''' Day, month, four-digit year, then a 24-hour clock with seconds: five past two in the
        ''' afternoon with nine seconds formats as 14:05:09. It holds the same pattern as
        ''' SystemDateTimeFormat, so text written with one parses with the other.
        ''' </summary>
        Public Const DATE_FORMAT_SECONDS As String = "dd/MM/yyyy HH:mm:ss"
        Public Const SystemDateTimeFormat As String = "dd/MM/yyyy HH:mm:ss"
        ''' <summary>
        ''' A pipe between fields. A field value that itself holds a pipe would split into two
        ''' fields when the record is cut on this mark.
        ''' </summary>
        Public Const fldDelimiter As String = "|"
        Public Const msgCancelbasketValue As String = "msgCancelbasketValue"
        Public Const INDEXAUTHORIZATION As String = "INDEXAUTHORIZATION"
        Public Const M_STRGRIDFILTERREAPPLIED As String = "M_STRGRIDFILTERREAPPLIED"
    End Module
    Partial Friend Class OrderBook
        Public Const IS_MOBILE_ORDER_FLAG As String = "IS_MOBILE_ORDER_FLAG"
        ''' <summary>
        ''' MOBILE_NO and MOBILE_YES are the single letters N and Y, the same texts as Flag.N and
        ''' Flag.Y, so a value written with one set matches the other.
        ''' </summary>
        Public Const MOBILE_NO As String = "N"
        Public Const MOBILE_ORDER_ACTION As String = "MOBILE_ORDER_ACTION"
        Public Const MOBILE_YES As String = "Y"
        Public Const SCREEN_NAME As String = "SCREEN_NAME"
        Public Const SCRIP_CODE As String = "SCRIP_CODE"
        Public Const USER_NET_ORDER_NO As String = "USER_NET_ORDER_NO"
        Public Const USER_REJECT As String = "USER_REJECT"
    End Class
    Partial Friend Class ErrorMessages
        Public Const CANCEL_ALL As String = "CANCEL_ALL"
        Public Const CANCEL_ALL_ORDER_PLACED As String = "CANCEL_ALL_ORDER_PLACED"
        Public Const C_CANCEL_NOT_ALLOWED As String = "C_CANCEL_NOT_ALLOWED"
        Public Const ORDER_CANCELLED_SUCCESSFULLY As String = "ORDER_CANCELLED_SUCCESSFULLY"
        Public Const SELECT_VALID_ORDER As String = "SELECT_VALID_ORDER"
    End Class
    Partial Friend Class TradeExecutionStrings
        Public Const SELL_BROADCAST_FLAG As String = "S"
        Public Const SERVLET_NAME_CANCEL_ALL_ORDERS As String = "SERVLET_NAME_CANCEL_ALL_ORDERS"
        Public Const TRADE_MODE As String = "TRADE_MODE"
    End Class
    Partial Friend Class MPC_Constant
        Public Const LOG_ERR As String = "LOG_ERR"
    End Class
    Partial Friend Class Order_Module
        Public Const REQUEST_SENT As String = "REQUEST_SENT"
    End Class
    Partial Friend Class SuccessFailure
        ''' <summary>
        ''' Success is the text zero, so a result code is matched as the string "0"; "00" or " 0"
        ''' does not match.
        ''' </summary>
        Public Const SUCCESS As String = "0"
    End Class
    Partial Friend Class OrderTypes
        Public Const Limit As String = "LIMIT"
        ''' <summary>
        ''' LimitBookOrder holds the same text as Limit, so a type checked against either one
        ''' matches the same orders.
        ''' </summary>
        Public Const LimitBookOrder As String = "LIMIT"
        Public Const Market As String = "MARKET"
        Public Const StopLimit As String = "STOPLIMIT"
    End Class
    Partial Friend Class NormalColumns
        Public Const modifiedTime As String = "modifiedTime"
        Public Const timeValue As String = "timeValue"
    End Class
    Partial Friend Class Menu
        Public Const MENU_SEARCH As String = "MENU_SEARCH"
    End Class
    Partial Friend NotInheritable Class Symbols
        ''' <summary>
        ''' Joins the Symbols class that declares Empty_string and HYPHEN; one declaration may carry
        ''' Partial, and both become one type holding all three marks.
        ''' </summary>
        Public Const PERIOD As String = "."
    End Class
    Partial Friend Class MarketResource
        Public Const MARKET_ID As String = "MARKET_ID"
        Public Const EXCHANGE_ID As String = "EXCHANGE_ID"
    End Class
End Namespace
