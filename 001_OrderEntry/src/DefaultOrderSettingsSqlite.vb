' Keeps default order values (DQ, QTY, PRICE, PROTPER) for each scrip in a per-user local SQLite
' table and mirrors them in the shared Hashtable mobjScripWiseOrdSett. Both stores are keyed by a
' token made of the scrip's Id, ExchangeId and MarketId joined by TOKEN_SEPERATOR.
' readScripWiseOrdSetttings opens the table through OpenTable, which creates it when it is
' missing, and loads the rows into the cache. saveOrderSettings picks update or insert by looking
' only at the cache, and deleteOrdsetttingForScrip removes both the row and the cache entry. All
' SQL is built as text, with quoted values whose single quotes are doubled by EscapeSqlText, and
' the catch blocks log or swallow exceptions instead of passing them on.
Imports System.Text
Imports Finisar.SQLite
Imports Infrastructure
Imports Utilities

Public Class DefaultOrderSettingsSqlite

    ''' <summary>
    ''' Name of the table used in every statement, and also passed to LocalDbUtility as the table
    ''' name when the table is created.
    ''' </summary>
    Private Shared DATABASE_ORDER_SETTINGS As String = "ScripOrderSettings"
    ''' <summary>
    ''' Set only by OpenTable when it has to create the table; when the table already exists
    ''' OpenTable returns True and leaves this value as it was.
    ''' </summary>
    Public Shared mblnIsTblExists As Boolean = False
    ''' <summary>
    ''' Maps a token string to a boxed DefaultOrderSettings.structOrdValues; reading an entry gives
    ''' a copy of the struct, so a changed value must be stored back under its key.
    ''' </summary>
    Public Shared mobjScripWiseOrdSett As New Hashtable

    Private Shared Function CreateTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            Dim strCreateTable As New StringBuilder
            ' Builds CREATE TABLE IF NOT EXISTS with ten columns, all DATA_STRING(50), so
            ' quantities and prices are stored as text; equity rows use SERIES and SCRIPNAME while
            ' contract rows use INSTNAME and DISPEXPDATE.
            strCreateTable.Append(SQLITE.CREATE_TABLE_IF_NOT_EXISTS).Append(DATABASE_ORDER_SETTINGS).Append(SQLITE.OPEN_PARENTHESIS)
            strCreateTable.Append(SQLITE.TOKEN & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.TOKEN_SYMBOL & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.SERIES & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.SCRIPNAME & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.INSTNAME & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.DISPEXPDATE & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.DQ & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.QTY & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.PRICE & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.COMMA)
            strCreateTable.Append(SQLITE.PROTPER & SQLITE.WHITE_SPACE & SQLITE.DATA_STRING & "(50)" & SQLITE.CLOSE_PARENTHESIS)
            ' The success flag comes straight from LocalDbUtility.CreateUserSpecificTable, which
            ' is given the statement, the database name and the table name.
            Return LocalDbUtility.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strCreateTable.ToString(), Constants.General.DATABASE_USER_SCREEN_FIELDS, DATABASE_ORDER_SETTINGS)
        Catch ex As Exception
            ' Any exception while building or creating counts as failure; the caller sees False
            ' and nothing is logged.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the user's database on the ByRef connection, which the open call may replace, then
    ''' makes sure the table exists; returns False when the connection is still Nothing or an
    ''' exception occurs.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Try
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            If pobjConnection IsNot Nothing Then
                ' The table is created only when it is missing, so rows that are already stored
                ' are kept.
                If Not LocalDbUtility.DoesTableExist(DATABASE_ORDER_SETTINGS, pobjConnection) Then
                    mblnIsTblExists = CreateTable(pobjConnection, plngUserIdForConnection)
                    Return mblnIsTblExists
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Insert or update is decided only from mobjScripWiseOrdSett, never from the table, so
    ''' readScripWiseOrdSetttings must have filled the cache first; otherwise a token already stored
    ''' gets a second row. Errors are logged, and the cache entry is added only after the insert
    ''' ran without throwing.
    ''' </summary>
    Public Shared Sub saveOrderSettings(ByRef pobjConnection As SQLiteConnection, ByVal pobjScript As IScript, pstrDQ As String, pstrQTY As String, pstrPrice As String, pstrProtPer As String)
        Dim lobjSqlCommand As SQLiteCommand = Nothing
        ' On a cache hit, IfKeyAlreadyExists has already written the new values into the cache
        ' before the UPDATE runs; on a miss the method falls through to the INSERT below.
        If IfKeyAlreadyExists(pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) Then updateExistingRecord(pobjConnection, pobjScript, pstrDQ, pstrQTY, pstrPrice, pstrProtPer) : Exit Sub
        Try
            Dim strQuery As New Text.StringBuilder
            Dim strToken As String
            Dim strReadToStruct As DefaultOrderSettings.structOrdValues
            ' Only MKT_EQUITY_VALUE scrips are treated as SecurityBase, and every other market as
            ' ContractBase; a scrip whose runtime type does not match fails the conversion, and
            ' that exception is logged below.
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim lobjscript As SecurityBase = pobjScript
                ' With Id 22, ExchangeId 1 and MarketId 3 the token is 22, 1 and 3 joined by
                ' TOKEN_SEPERATOR, the same format used by updateExistingRecord and
                ' IfKeyAlreadyExists.
                strToken = lobjscript.Id & SQLITE.TOKEN_SEPERATOR & lobjscript.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjscript.MarketId
                strReadToStruct.token = strToken : strReadToStruct.symbol = lobjscript.Symbol : strReadToStruct.series = lobjscript.Series : strReadToStruct.scripname = lobjscript.Name
                ' The contract-only fields are blank in the cached struct, while the INSERT below
                ' does not write those two columns at all.
                strReadToStruct.instName = "" : strReadToStruct.dispexpdt = ""
                ' The column list here must keep the same order as the eight values appended
                ' below, because the values are matched by position.
                strQuery.Append(SQLITE.INSERT_RECORDS_QUERY).Append(DATABASE_ORDER_SETTINGS).Append(SQLITE.OPEN_PARENTHESIS & SQLITE.TOKEN & SQLITE.COMMA & SQLITE.TOKEN_SYMBOL & SQLITE.COMMA & SQLITE.SERIES & SQLITE.COMMA & SQLITE.SCRIPNAME & SQLITE.COMMA & SQLITE.DQ & SQLITE.COMMA & SQLITE.QTY & SQLITE.COMMA & SQLITE.PRICE & SQLITE.COMMA & SQLITE.PROTPER & SQLITE.CLOSE_PARENTHESIS)
                strQuery.Append(SQLITE.INSERT_QUERY)
                strQuery.Append(SQLITE.QUOTE).Append(lobjscript.Id).Append(SQLITE.TOKEN_SEPERATOR).Append(lobjscript.ExchangeId).Append(SQLITE.TOKEN_SEPERATOR).Append(lobjscript.MarketId).Append(SQLITE.QUOTE).Append(SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(lobjscript.Symbol)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(lobjscript.Series)).Append(SQLITE.QUOTE).Append(SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(lobjscript.Name)).Append(SQLITE.QUOTE & SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrDQ)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(pstrQTY)).Append(SQLITE.QUOTE & SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrPrice)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(pstrProtPer)).Append(SQLITE.QUOTE & SQLITE.CLOSE_PARENTHESIS)
            Else
                Dim lobjScripContracts As ContractBase = pobjScript
                strToken = lobjScripContracts.Id & SQLITE.TOKEN_SEPERATOR & lobjScripContracts.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjScripContracts.MarketId
                strReadToStruct.token = strToken : strReadToStruct.symbol = lobjScripContracts.Symbol : strReadToStruct.series = "" : strReadToStruct.scripname = ""
                strReadToStruct.instName = lobjScripContracts.InstrumentName : strReadToStruct.dispexpdt = lobjScripContracts.DisplayExpiryDate
                ' The contract INSERT writes INSTNAME and DISPEXPDATE in place of SERIES and
                ' SCRIPNAME, again in the order of the values that follow.
                strQuery.Append(SQLITE.INSERT_RECORDS_QUERY).Append(DATABASE_ORDER_SETTINGS).Append(SQLITE.OPEN_PARENTHESIS & SQLITE.TOKEN & SQLITE.COMMA & SQLITE.TOKEN_SYMBOL & SQLITE.COMMA & SQLITE.INSTNAME & SQLITE.COMMA & SQLITE.DISPEXPDATE & SQLITE.COMMA & SQLITE.DQ & SQLITE.COMMA & SQLITE.QTY & SQLITE.COMMA & SQLITE.PRICE & SQLITE.COMMA & SQLITE.PROTPER & SQLITE.CLOSE_PARENTHESIS)
                strQuery.Append(SQLITE.INSERT_QUERY)
                strQuery.Append(SQLITE.QUOTE).Append(lobjScripContracts.Id).Append(SQLITE.TOKEN_SEPERATOR).Append(lobjScripContracts.ExchangeId).Append(SQLITE.TOKEN_SEPERATOR).Append(lobjScripContracts.MarketId).Append(SQLITE.QUOTE).Append(SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(lobjScripContracts.Symbol)).Append(SQLITE.QUOTE).Append(SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(lobjScripContracts.InstrumentName)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(lobjScripContracts.DisplayExpiryDate).Append(SQLITE.QUOTE & SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrDQ)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(pstrQTY)).Append(SQLITE.QUOTE & SQLITE.COMMA)
                strQuery.Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrPrice)).Append(SQLITE.QUOTE & SQLITE.COMMA & SQLITE.QUOTE).Append(EscapeSqlText(pstrProtPer)).Append(SQLITE.QUOTE & SQLITE.CLOSE_PARENTHESIS)
            End If

            ' Reopens the database for UserInfo.UserId before the command is created, so the
            ' INSERT runs against the current user's file whatever state the passed connection was
            ' in.
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, UserInfo.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            lobjSqlCommand = pobjConnection.CreateCommand()
            lobjSqlCommand.CommandText = strQuery.ToString
            lobjSqlCommand.ExecuteNonQuery()
            ' The cache gets the new entry only after ExecuteNonQuery returned; if the insert
            ' throws, the cache is left unchanged and the error is only logged.
            If mobjScripWiseOrdSett IsNot Nothing Then
                strReadToStruct.DQ = pstrDQ : strReadToStruct.QTY = pstrQTY : strReadToStruct.PRICE = pstrPrice : strReadToStruct.PROTPER = pstrProtPer
                If mobjScripWiseOrdSett.ContainsKey(strToken) = False Then mobjScripWiseOrdSett.Add(strToken, strReadToStruct)
            End If
        Catch ex As Exception
            Logger.WriteLog("Error inserting order settings : " & ex.Message)
        Finally
            ' The command is disposed whether or not the insert threw.
            If lobjSqlCommand IsNot Nothing Then lobjSqlCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the four value columns of the row whose TOKEN matches; the identifying columns
    ''' keep what the INSERT stored. An UPDATE that matches no row changes nothing and raises no
    ''' error, so the catch does not run in that case.
    ''' </summary>
    Private Shared Sub updateExistingRecord(ByRef pobjSQLConnection As SQLiteConnection, ByVal pobjScript As IScript, pstrDQ As String, pstrQTY As String, pstrPrice As String, pstrProtPer As String)
        Dim lobjSqlCommand As SQLiteCommand = Nothing
        ' Starts as Nothing so the catch can tell whether the token was built before the failure.
        Dim strToken As String = Nothing
        Try
            Dim lobjStrBuilder As New StringBuilder
            If pobjScript.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim lobjscript As SecurityBase = pobjScript
                strToken = lobjscript.Id & SQLITE.TOKEN_SEPERATOR & lobjscript.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjscript.MarketId
            Else
                Dim lobjScripContracts As ContractBase = pobjScript
                strToken = lobjScripContracts.Id & SQLITE.TOKEN_SEPERATOR & lobjScripContracts.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjScripContracts.MarketId
            End If
            lobjStrBuilder.Append(SQLITE.UPDATE_RECORDS_QUERY).Append(DATABASE_ORDER_SETTINGS).Append(SQLITE.SET_QUERY)
            lobjStrBuilder.Append(SQLITE.DQ & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrDQ)).Append(SQLITE.QUOTE & SQLITE.COMMA)
            lobjStrBuilder.Append(SQLITE.QTY & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrQTY)).Append(SQLITE.QUOTE & SQLITE.COMMA)
            lobjStrBuilder.Append(SQLITE.PRICE & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrPrice)).Append(SQLITE.QUOTE & SQLITE.COMMA)
            lobjStrBuilder.Append(SQLITE.PROTPER & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrProtPer)).Append(SQLITE.QUOTE)
            ' The token is rebuilt from the scrip exactly as in saveOrderSettings, so the WHERE
            ' clause finds the row that the insert created.
            lobjStrBuilder.Append(SQLITE.WHERE_QUERY & SQLITE.TOKEN & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(strToken).Append(SQLITE.QUOTE)

            LocalDbUtility.OpenUserSpecificDatabase(pobjSQLConnection, UserInfo.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            lobjSqlCommand = pobjSQLConnection.CreateCommand()
            lobjSqlCommand.CommandText = lobjStrBuilder.ToString()
            lobjSqlCommand.ExecuteNonQuery()
        Catch ex As Exception
            Logger.WriteLog("Error inserting order settings : " & ex.Message)
            ' The stored values of this token are read back into the cache; the new ones stay
            ' only if the stored row cannot be read.
            If strToken IsNot Nothing AndAlso mobjScripWiseOrdSett IsNot Nothing AndAlso mobjScripWiseOrdSett.ContainsKey(strToken) Then
                Dim lobjCurSett As Object = mobjScripWiseOrdSett(strToken)
                ' The entry is removed first because readScripWiseOrdSetttings adds only keys that
                ' are absent; with the entry still present, the stored row would be skipped.
                mobjScripWiseOrdSett.Remove(strToken)
                readScripWiseOrdSetttings(pobjSQLConnection, UserInfo.UserId)
                If mobjScripWiseOrdSett.ContainsKey(strToken) = False Then mobjScripWiseOrdSett.Add(strToken, lobjCurSett)
            End If
        Finally
            If lobjSqlCommand IsNot Nothing Then lobjSqlCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' pstrKey must be a token in the stored format; it is escaped for the SQL text but used raw as
    ''' the cache key, and deleting a token that has no row is not an error.
    ''' </summary>
    Public Shared Sub deleteOrdsetttingForScrip(ByRef pobjcoon As SQLiteConnection, pstrKey As String)
        Dim lobjCommand As SQLiteCommand = Nothing
        Try
            Dim lobjQueryStr As New StringBuilder
            lobjQueryStr.Append(SQLITE.DELETE_RECORDS_QUERY).Append(DATABASE_ORDER_SETTINGS).Append(SQLITE.WHERE_QUERY & SQLITE.TOKEN & SQLITE.EQUALTO).Append(SQLITE.QUOTE).Append(EscapeSqlText(pstrKey)).Append(SQLITE.QUOTE)
            LocalDbUtility.OpenUserSpecificDatabase(pobjcoon, UserInfo.UserId, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            lobjCommand = pobjcoon.CreateCommand()
            lobjCommand.CommandText = lobjQueryStr.ToString()
            lobjCommand.ExecuteNonQuery()

            ' The cache entry is dropped only after the DELETE ran without throwing, so a failed
            ' delete leaves the cache and the table matching.
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(pstrKey) Then mobjScripWiseOrdSett.Remove(pstrKey)
            End If

        Catch ex As Exception
            Logger.WriteLog("Error deleting order settings : " & ex.Message)
        Finally
            If lobjCommand IsNot Nothing Then lobjCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Besides answering whether the token is cached, this overwrites the four cached values on a
    ''' hit, which is why saveOrderSettings may call it only once per save.
    ''' </summary>
    Private Shared Function IfKeyAlreadyExists(pobjScrip As IScript, pstrDQ As String, pstrQty As String, pstrPrice As String, pstrProtPer As String) As Boolean
        Try
            Dim strToken As String
            ' The token is derived with the same equity/contract split as the insert and update
            ' paths; a conversion failure lands in the catch and returns False.
            If pobjScrip.MarketId = Constants.General.MKT_EQUITY_VALUE Then
                Dim lobjscrip As SecurityBase = pobjScrip
                strToken = lobjscrip.Id & SQLITE.TOKEN_SEPERATOR & lobjscrip.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjscrip.MarketId
            Else
                Dim lobjscripContract As ContractBase = pobjScrip
                strToken = lobjscripContract.Id & SQLITE.TOKEN_SEPERATOR & lobjscripContract.ExchangeId & SQLITE.TOKEN_SEPERATOR & lobjscripContract.MarketId
            End If

            Dim lobjStruct As DefaultOrderSettings.structOrdValues
            If mobjScripWiseOrdSett IsNot Nothing Then
                If mobjScripWiseOrdSett.ContainsKey(strToken) Then
                    ' Unboxing gives a copy, so the change is stored back into the Hashtable
                    ' below.
                    lobjStruct = mobjScripWiseOrdSett(strToken)
                    lobjStruct.DQ = pstrDQ : lobjStruct.QTY = pstrQty : lobjStruct.PRICE = pstrPrice : lobjStruct.PROTPER = pstrProtPer
                    mobjScripWiseOrdSett(strToken) = lobjStruct
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
        ' Reached when the cache is Nothing, so saveOrderSettings then tries an insert.
        Return False
    End Function

    ''' <summary>
    ''' Fills the cache from every stored row without clearing it first; this is the load that
    ''' saveOrderSettings relies on to choose between update and insert.
    ''' </summary>
    Public Shared Sub readScripWiseOrdSetttings(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long)
        Dim lobjDataReader As SQLiteDataReader = Nothing
        Dim lobjCommand As SQLiteCommand = Nothing
        Try
            ' Opens the database and creates the table if it is missing, so the SELECT below has a
            ' table to read.
            OpenTable(pobjConnection, UserInfo.UserId)
            lobjCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = SQLITE.SELECT_ALL_FIELD_QUERY & DATABASE_ORDER_SETTINGS
            lobjDataReader = lobjCommand.ExecuteReader()
            While lobjDataReader.Read
                Dim lobjStruct As DefaultOrderSettings.structOrdValues
                ' Columns are read by name through LocalDbUtility.GetStringValue, so every field
                ' of the struct is taken from its stored column.
                lobjStruct.token = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.TOKEN)) : lobjStruct.symbol = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.TOKEN_SYMBOL))
                lobjStruct.series = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.SERIES)) : lobjStruct.scripname = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.SCRIPNAME))
                lobjStruct.instName = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.INSTNAME)) : lobjStruct.dispexpdt = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.DISPEXPDATE))
                lobjStruct.DQ = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.DQ)) : lobjStruct.QTY = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.QTY))
                lobjStruct.PRICE = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.PRICE)) : lobjStruct.PROTPER = LocalDbUtility.GetStringValue(lobjDataReader.Item(SQLITE.PROTPER))
                ' The first row for a token wins, and entries already in the cache are not
                ' overwritten; a Nothing cache throws here and the empty catch leaves it
                ' unchanged.
                If mobjScripWiseOrdSett.ContainsKey(lobjStruct.token) = False Then mobjScripWiseOrdSett.Add(lobjStruct.token, lobjStruct)
            End While
        Catch ex As Exception
        Finally
            ' The reader is closed before its command is disposed, on both the success path and
            ' the failure path.
            If lobjDataReader IsNot Nothing Then lobjDataReader.Close()
            If lobjCommand IsNot Nothing Then lobjCommand.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that a value stays inside its quoted SQL literal, for example
    ''' O'Neil becomes O''Neil.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal pstrValue As String) As String
        ' Nothing is returned unchanged; StringBuilder.Append of a null string appends nothing, so
        ' that value is written as two quotes with nothing between them.
        If pstrValue Is Nothing Then Return pstrValue
        Return pstrValue.Replace("'", "''")
    End Function

End Class
