Partial Public Class MarketWatchHelper

    ''' <summary>The market watch's texts: separators and formats, column names, messages.</summary>
    Public Enum Keys
        KEY_EMPTYSTRING
        KEY_SLASH
        KEY_COMMA
        KEY_COLON
        KEY_ZERO
        KEY_DECIMAL_FORMAT
        KEY_RT
        KEY_TOKEN
        KEY_BESTBUY
        KEY_BESTSELL
        KEY_LASTTRADE
        BEST_BUY_PERC_CHG
        BEST_SELL_PERC_CHG
        THEO_PRICE_PERC_CHANGE
        KEY_WHITE_THEME
        FINISH
        KEY_MARKET_WATCH
        KEY_ERROR
        KEY_ROWNO
        KEY_IS_NOT_EQUAL_TO
        KEY_BUT_MSG_VALUES_PASSED_FOR
        KEY_NULL_REFERENCE_EXCEPTION_WAS_UNHANDLED
        KEY_SERVERERROR
        KEY_SM_MESSAGE_FOUND_IN_MW
        KEY_SM_MESSAGE_KEY_FORMAT_INCORRECT
        KEY_RECORD_COUNT_LESS_THAN_EXPECTED
        KEY_THERE_ARE_NO_ROWS_TO_READ_FROM
        KEY_COLUMN_HEADERS_ARENT_INITIALIZED
        KEY_ERROR_WHILE_EVALUATING
        KEY_ERROR_WHILE_GETTING_PRICE_FOR_GIVEN_EXCHANGE_MARKET_TOKEN
        KEY_ERROR_WHILE_GETTING_QUANTITY_FOR_GIVEN_EXCHANGE_MARKET_TOKEN
        KEY_COULD_NOT_LOAD_USERDEFINED_COLORS
        KEY_ERROR_OCCOURED_WHILE_READING_USERDEFINED_COLORS
        KEY_AN_ERROR_OCCURED_FILLING_CELL_DATA
        KEY_AN_ERROR_OCCURED_WHILE_ADDING_DATA_ON_MW
        KEY_AN_ERROR_OCCURED_WHILE_ADDING_ROWS
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_CELL_DATA
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_COLUMNS
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_DATA_IN_HASH_LARGE_SCREEN
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_HEADERS
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_MARKETWATCHDEPTH_DATA
        KEY_AN_ERROR_OCCURED_WHILE_FILLING_ROWS
        KEY_AN_ERROR_OCCURED_WHILE_PAINTING_MARKETWATCHDEPTH
    End Enum

    ''' <summary>
    ''' The texts that have their own value: the separators of keys and messages (a contract's key
    ''' is token, exchange and market joined by KEY_SLASH, the same as General.DATA_DELIMITER),
    ''' the format of computed cells, and the names of the columns the code looks for.
    ''' </summary>
    Private Shared ReadOnly mobjDictionary As New Dictionary(Of Keys, String) From {
        {Keys.KEY_EMPTYSTRING, String.Empty}, {Keys.KEY_SLASH, Global.Constants.General.DATA_DELIMITER}, {Keys.KEY_COMMA, ","},
        {Keys.KEY_COLON, ":"}, {Keys.KEY_ZERO, "0"}, {Keys.KEY_DECIMAL_FORMAT, "0.00"}, {Keys.KEY_RT, "RT"},
        {Keys.KEY_TOKEN, "Token"}, {Keys.KEY_BESTBUY, "Best Buy"}, {Keys.KEY_BESTSELL, "Best Sell"},
        {Keys.KEY_LASTTRADE, "Last Trade"}, {Keys.BEST_BUY_PERC_CHG, "Best Buy %Chg"},
        {Keys.BEST_SELL_PERC_CHG, "Best Sell %Chg"}, {Keys.THEO_PRICE_PERC_CHANGE, "Theo Price % Change"},
        {Keys.KEY_WHITE_THEME, "WHITE"}, {Keys.KEY_NULL_REFERENCE_EXCEPTION_WAS_UNHANDLED, "Object reference not set"},
        {Keys.KEY_ROWNO, "Row "}, {Keys.KEY_IS_NOT_EQUAL_TO, ": the legs of the watch, "},
        {Keys.KEY_BUT_MSG_VALUES_PASSED_FOR, ", but the row has keys for "}}

    ''' <summary>A key's text; a message key's text is its own name in words.</summary>
    Private Shared Function GetDictionaryValueByKey(ByVal pKey As Keys) As String
        Dim lstrValue As String = Nothing
        If mobjDictionary.TryGetValue(pKey, lstrValue) Then Return lstrValue
        Dim lstrWords As String = pKey.ToString.Replace("KEY_", String.Empty).Replace("_", " ").ToLower
        Return " " & Char.ToUpper(lstrWords(0)) & lstrWords.Substring(1) & " "
    End Function

End Class
