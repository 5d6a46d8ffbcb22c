''' <summary>
''' Members that the files of frmSLBMarketData use and no file declares.
''' </summary>
Partial Class frmSLBMarketData

    ''' <summary>
    ''' The market data page on the session's application server, over the request routine's
    ''' protocol; its path is not in the tree (a placeholder made from the member's name).
    ''' </summary>
    Friend ReadOnly Property urlMarketData As String
        Get
            Return If(gblnSecureConnection, Constants.Values.LinkHttps, Constants.Values.LinkHttp) & gobjUtilityConnParameters.SERVER & NameOf(urlMarketData)
        End Get
    End Property

End Class
