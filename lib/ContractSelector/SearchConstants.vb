Namespace ContractSelector

    ''' <summary>The texts and markers of the contract search screens.</summary>
    Public NotInheritable Class SearchConstants
        ''' <summary>The empty entry: no symbol chosen, no caption, no token filter.</summary>
        Public Const COMBO_BOX_ALL As String = ""
        ''' <summary>The first character of a failure reply ("1|message|0").</summary>
        Public Const NO_CHAR As String = "1"
        Public Const CHECKED_CHAR_TEXT As String = "Y"
        Public Const RECORD_SEPARATOR As String = "~"
        ''' <summary>The transaction code field put after a reply's status.</summary>
        Public Const SUCCESS_TRANSACTION_CODE_CSV As String = "|0"
        Public Const SEARCH_MKT As String = " "
        Public Const CONTRACT As String = " Contract"
        Public Const TBL_COPY As String = " Contracts"
        Public Const COLUMN_ID As String = "Id"
        Public Const LBL_INSTRUMENT_TYPE As String = "Instrument Type"
        Public Const COLUMN_SYMBOL As String = "Symbol"
        Public Const COLUMN_EXPIRY_DATE As String = "Maturity Date"
        Public Const COLUMN_ISSURER_IDENTIFIER As String = "Issuer"
        Public Const COLUMNSERIES As String = "Series"
        Public Const COLUMN_TOKEN As String = "Token"
        ''' <summary>Characters 2 to 5 of a reply that reports an exception.</summary>
        Public Const EXCEPTION As String = "EXCE"
    End Class

    ''' <summary>The messages the contract search screens show and log.</summary>
    Public NotInheritable Class SearchMessages
        Public Const SYMBOL_REQUIRED As String = "Please enter a symbol."
        Public Const LOGMSG_IS_EXISTS As String = "Contract search, checking the contract: "
        Public Const LOGMSG_FILL_LIST As String = "Contract search, filling the list: "
        Public Const LOGMSG_SHOW_SELECTED_RECORD As String = "Contract search, showing the chosen contract: "
        Public Const LOGMSG_FIND As String = "Contract search, finding contracts: "
        Public Const LOGMSG_SORT_COLUMN As String = "Contract search, sorting a column: "
        Public Const LOGMSG_SHOW_CONTRACT As String = "Contract search, showing the contract: "
    End Class

End Namespace
