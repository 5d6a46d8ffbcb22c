Namespace Constants

    ''' <summary>
    ''' Members that the trade book reads as Constants.X and no part holds: the prefixes of its log
    ''' lines and the separator of the records of a reply, the average price column and the flag of
    ''' a progressive average.
    ''' </summary>
    Public Module TradeBookConstantsC
        Public Const TRADE_RESP_PROGRESSIVE As String = "TRADE_RESP_PROGRESSIVE"
        Public Const avgPRICE As String = "avgPRICE"

        ''' <summary>The administrator's square-off and cancel requests: the ids joined, the failure status, the trade flags.</summary>
        Public Const EXECUTED_QTY_SEPERATOR As String = General.FILE_COLUMN_DELIMITER
        Public Const Fail As String = "1"
        Public Const TradeIndicator_Y As String = "Y"
        Public Const TradeIndicator_N As String = "N"
        Public Const TRUEFLAG As String = "true"
        Public Const FALSEFLAG As String = "false"
        Public Const EQ_PREFIX_PERMSSN As String = "EQ_PREFIX_PERMSSN"
        Public Const EQTY_PREFIX_PERMSSN As String = "EQTY_PREFIX_PERMSSN"
        Public Const EQ_EQTY_PREFIX_PERMSSN As String = "EQ_EQTY_PREFIX_PERMSSN"

        ''' <summary>The price and trade columns that the summaries read.</summary>
        Public NotInheritable Class PriceFeed
            Public Const last_trade_price As String = "last_trade_price"
        End Class

        Public NotInheritable Class Trade
            Public Const LAST_TRADED_PRICE_LTP As String = "LAST_TRADED_PRICE_LTP"
            Public Const LAST_TRADED_QTY_LTQ As String = "LAST_TRADED_QTY_LTQ"
        End Class

        ''' <summary>The limits summary: the unset value and the text of an empty field.</summary>
        Public Const ELEMENT_DOESNOT_EXISTS As String = "ELEMENT_DOESNOT_EXISTS"
        Public Const NO_DATA As String = "NO_DATA"

        ''' <summary>The limits summary's texts and its yes/no flags.</summary>
        Public NotInheritable Class StringsTable
            Public Const YES_DATA As String = "Y"
            Public Const NO_DATA As String = "N"
            Public Const ENTER_BACKOFFICEID As String = "ENTER_BACKOFFICEID"
            Public Const SELECT_GRP_IND As String = "SELECT_GRP_IND"
            Public Const SENDING_DETAILS As String = "SENDING_DETAILS"
        End Class

        ''' <summary>The turnover summary: the entry for all users, its texts, its screen.</summary>
        Public Const SHOWALLID As String = "SHOWALLID"
        Public Const MsgEmptyLoginIdBackOfficeId As String = "MsgEmptyLoginIdBackOfficeId"
        Public Const SELECT_A_RECORD As String = "SELECT_A_RECORD"
        Public Const SCREEN_ADMINISTRATION As String = "SCREEN_ADMINISTRATION"

        Public NotInheritable Class ReqResp
            ''' <summary>Separates the records of a reply.</summary>
            Public Const FS As String = General.DATA_SEPARATOR_NEXT_VALUE
            Public Const ETO As String = "ETO"
            Public Const ETP As String = "ETP"
            Public Const Ptp As String = "Ptp"
            Public Const PxhPack As String = "PxhPack"
        End Class
    End Module

End Namespace
