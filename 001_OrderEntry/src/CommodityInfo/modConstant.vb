Namespace CommodityInfo
    ''' <summary>
    ''' These are variables, not Const, so any code in the assembly can change them at runtime.
    ''' </summary>
    Friend Module modConstant

        'Mode of Currency
        Public const_Currency_Mode_GBP As Integer = 1
        Public const_Currency_Mode_INR As Integer = 2

        'Mode of weight unit
        Public const_Weight_Mode_Pound As Integer = 1
        Public const_Weight_Mode_MetricTon As Integer = 2

        'Tick sizes for commodity
        Public const_TickSize_Copper As Double = 0.0001
        Public const_TickSize_Silver As Double = 0.0001

        'Tempory
        Public const_TickSize_MetricTon As Double = 1000

    End Module


End Namespace
