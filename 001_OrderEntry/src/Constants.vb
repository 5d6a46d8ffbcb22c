Namespace Constants

    ''' <summary>
    ''' The program's own constants that its windows read as Constants.X and that the shared
    ''' Constants library does not hold: blanks, separators, the names of the windows the main
    ''' window keeps by name, paths and messages.
    ''' </summary>
    Public Module ProgramConstants
        Public Const EMPTY_STRING As String = ""
        Public Const EMPTY As String = ""
        ''' <summary>Separates the parts of a contract key (token, exchange, market).</summary>
        Public Const KEY_SEPERATOR As String = "^"
    End Module

    ''' <summary>The names under which the main window keeps its book windows, and its messages.</summary>
    Partial Public Class Messages
        Public Const frmOrderBook As String = "frmListOrders"
        Public Const frmTradeBook As String = "frmListTrades"
        Public Const frmNetPosition As String = "frmListNetPosition"
        Public Const frmMarketWatchNetPosition As String = "frmListNetPosition_TradeWise"
        Public Const frmCombined_MBP As String = "frmCombinedMBP"
        Public Const frmActivityLog As String = "frmListActivityLog"
        Public Const frmMarketByPrice As String = "frmMarketByPrice"
        Public Const frmOrderExecutionSummary As String = "frmOrderExecutionSummary"
        Public Const frmUserStocks As String = "frmUserStocks"
        Public Const MESSAGE_TRUE As String = "TRUE"
        Public Const SELECT_ITEM As String = "Select an item."
        Public Const MSG_NOT_NEGOTIATING As String = "The order is not being negotiated."
        Public Const MSG_INVALID_COL_HEADER As String = "The column header is not valid."
        Public Const MSG_MODIFY_CANCEL_SENT As String = "The modification or cancellation has been sent."
        Public Const LOG_LIST_FUNDS_ERROR As String = "Error listing funds: "
        Public Const INVALID_LOCAL_REF_NO As String = "The local reference number is not valid."
        Public Const FONT_READING_ERROR As String = "The font settings could not be read: "
    End Class

    Partial Public Class MessegeStrings
        Public Const InvalidToken As String = "The token is not valid."
        Public Const InvalidContractToken As String = "The contract token is not valid."
    End Class

    Partial Public Class Controls
        Public Const strTILDA As String = "~"
        Public Const strBLANK As String = ""
    End Class

    Partial Public Class Delimiter
        ''' <summary>Separates the parts of a scrip code (token, exchange, market).</summary>
        Public Const SCRIPCODEDELIMSTR As String = "^"
        Public Const DELIMETER_HASH As String = "#"
    End Class

    Partial Public Class PathConstants
        ''' <summary>Folders below the program's folder.</summary>
        Public Const USER_FILES_PATH As String = "\UserFiles\"
        Public Const CONFIG_PATH As String = "\Config\"
    End Class

    Partial Public Class ScriptConstants
        Public Const LTP_TEXT As String = "LTP"
    End Class

    Partial Public Class AppConstants
        ''' <summary>The text a blank field shows.</summary>
        Public Const DEFAULTTEXT As String = ""
        ''' <summary>The default volume of a currency derivative order, in lots.</summary>
        Public Const CDS_DEFAULT_VOLUME As String = "1"
    End Class

End Namespace
