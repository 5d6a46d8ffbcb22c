Namespace Constants

    ''' <summary>
    ''' Members that the trade book reads as Constants.X and no part holds: the prefixes of its log
    ''' lines and the separator of the records of a reply, the average price column and the flag of
    ''' a progressive average.
    ''' </summary>
    Public Module TradeBookConstantsC
        Public Const TRADE_RESP_PROGRESSIVE As String = "TRADE_RESP_PROGRESSIVE"
        Public Const avgPRICE As String = "avgPRICE"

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
