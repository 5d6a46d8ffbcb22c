Namespace Global.Constants
    ''' <summary>The column titles of the contract lists, which the screens name under Constants.</summary>
    Friend Module SearchColumns
        Friend Const SEARCH_COL_ID As String = "Id"
        Friend Const SEARCH_COL_TOKEN As String = "Token"
        Friend Const SEARCH_COL_INSTRUMENT As String = "Instrument"
        Friend Const SEARCH_COL_EXPIRY As String = "Expiry Date"
        Friend Const SEARCH_COL_STRIKEPRICE As String = "Strike Price"
        Friend Const SEARCH_COL_OPTIONTYPE As String = "Option Type"
        Friend Const SEARCH_COL_SERIESCODE As String = "Series Code"
    End Module
End Namespace
