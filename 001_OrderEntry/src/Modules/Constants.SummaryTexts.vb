Namespace Constants

    ''' <summary>Texts of the order execution summary's messages and records.</summary>
    Public Module SummaryTexts
        ''' <summary>The flag value of a switched-on option in a request.</summary>
        Public Const CONST_ON As String = "ON"
        Public Const STR_COMMA As String = ","
        ''' <summary>What a summary row shows in a limit-rate column.</summary>
        Public Const FIRST_LIMIT_STRING As String = "FIRST_LIMIT_STRING"
    End Module

    ''' <summary>The headings of the books' tabs.</summary>
    Public NotInheritable Class TabHeadingConstants
        Public Const OrderExecutionSummary As String = "OrderExecutionSummary"
    End Class

    ''' <summary>The sides of an order as the market watch names them.</summary>
    Public NotInheritable Class MarketWatch
        Public Const MARKET_BUY As String = General.BUY
    End Class

    Public NotInheritable Class NegotiatedOrder
        Public Const CANCEL_NEG_SERVLET_NAME As String = "CANCEL_NEG_SERVLET_NAME"
    End Class

    ''' <summary>The market codes of the snap quote.</summary>
    Public NotInheritable Class MarketSnapQuoteCode
        Public Const LME As String = "LME"
        Public Const LME_RING As String = "LME_RING"
    End Class

End Namespace
