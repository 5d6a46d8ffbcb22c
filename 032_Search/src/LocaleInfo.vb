''' <summary>
''' The texts of the NCDEX contract screen (its title, column titles and messages). The table's texts
''' are not in the source, so each member is a placeholder made from its own name.
''' </summary>
Friend NotInheritable Class LocaleInfo

    Friend NotInheritable Class General
        Friend Const NONE_TEXT As String = "NONE_TEXT"
    End Class

    Friend NotInheritable Class ListViewFields
        Friend Const NCDEX_ID As String = "NCDEX_ID"
        Friend Const NCDEX_INSTRUMENT_TYPE As String = "NCDEX_INSTRUMENT_TYPE"
        Friend Const SYMBOL As String = "SYMBOL"
        Friend Const NCDEX_EXPIRY_MONTH_YEAR As String = "NCDEX_EXPIRY_MONTH_YEAR"
        Friend Const STRIKE_PRICE As String = "STRIKE_PRICE"
        Friend Const OPTION_TYPE As String = "OPTION_TYPE"
        Friend Const TOKEN As String = "TOKEN"
    End Class

    Friend NotInheritable Class Messages
        Friend Const EXCEPTION_FREECONTRACT_SEARCH As String = "EXCEPTION_FREECONTRACT_SEARCH"
        Friend Const FAO_TITLE As String = "FAO_TITLE"
        Friend Const GETDATAFORSTOCKS_LOG_READ_DATA_LOAD As String = "GETDATAFORSTOCKS_LOG_READ_DATA_LOAD"
        Friend Const NCDEX_BTNFETCHRECORDS_LOG As String = "NCDEX_BTNFETCHRECORDS_LOG"
        Friend Const NCDEX_FILE_NAME As String = "NCDEX_FILE_NAME"
        Friend Const NCDEX_LSVCOLUMNCLICK_LOG As String = "NCDEX_LSVCOLUMNCLICK_LOG"
        Friend Const NCDEX_SHOWCONTRACTSINLIST_LOG As String = "NCDEX_SHOWCONTRACTSINLIST_LOG"
        Friend Const SELECT_SYMBOL As String = "SELECT_SYMBOL"
    End Class

End Class
