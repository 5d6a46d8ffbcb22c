Namespace ZALRORO

    ''' <summary>
    ''' The exchange and market names and ids of the user's exchanges (the utilities' EMS
    ''' tables), and the transaction password given at login, as the order entry classes read
    ''' them.
    ''' </summary>
    Public Class DataHandler

        Public Shared ReadOnly objDataHandler As New DataHandler

        Public Function GetExchangeString(ByVal pstrExchangeId As String) As String
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeString(pstrExchangeId)
        End Function

        Public Function GetMarketString(ByVal pstrMarketId As String) As String
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketString(pstrMarketId)
        End Function

        Public Function GetExchangeId(ByVal pstrExchange As String) As String
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetExchangeId(pstrExchange)
        End Function

        Public Function GetMarketId(ByVal pstrMarket As String) As String
            Return Utilities.UtilitiesHelper.UtilityEMS.GetInstance.GetMarketId(pstrMarket)
        End Function

        Public Property TransactionPassword As String
            Get
                Return gstrTransactionPwd
            End Get
            Set(ByVal value As String)
                gstrTransactionPwd = value
            End Set
        End Property

    End Class

End Namespace
