''' <summary>
''' The contract details that the futures order entry shows: the trading lot (the board lot), and
''' for commodities the quotation unit and metric and the trading unit, which the contract
''' records carry (f_QuotationUnit, f_QuotationMetric).
''' </summary>
Partial Public MustInherit Class ContractBase

    Public ReadOnly Property TradingLot As Long
        Get
            Return BoardLotQuantity
        End Get
    End Property

    Public Property QuotationUnit As Double
    Public Property QuotationMetric As String
    Public Property TradingUnitDisplay As String

End Class
