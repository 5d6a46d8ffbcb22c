' Holds the fixed strings the ZALRORO classes concatenate into SQL for the local database, along
' with message texts, column names, and the day's table and view definitions. Callers build a
' statement by joining fragments in order, for example SELECT_COUNT_FROM_END_OF_DAY, then an
' action, then AND_DATE_IS, then a date. The only state here is the shared fields of PGBL. Those
' fields stay Nothing until assigned, and the properties of g and cExchangeString re-read them on
' every call, so the session must fill PGBL before any of those properties is used.
Imports Utilities.UtilitiesHelper

Namespace ZALRORO
''' <summary>
''' Names of the local database's tables, views and columns, the SQL that creates them, and the
''' texts and settings that the ZALRORO classes read unqualified. The imports of ZALRORO.Utilities,
''' ZALRORO.RecordSplitter and ZALRORO.Constants.LookupTable are served from here: a namespace of
''' those names under ZALRORO would hide the Utilities, RecordSplitter and Constants parts from
''' every class in ZALRORO.
''' </summary>
Friend Module LocalDbTexts

    ' Tables and views of the transaction database.
    Friend Const TABLE_END_OF_DAY As String = "EndOfDay"
    ''' <summary>
    ''' The net position views in CommandStrings spell "FROM Trades" literally, so renaming this
    ''' table here without changing NET_POSITION_COLUMNS leaves the views reading the old table.
    ''' </summary>
    Friend Const TABLE_TRADES As String = "Trades"
    Friend Const TABLE_BROADCAST_MESSAGES As String = "BroadcastMessages"
    Friend Const TABLE_START_OF_DAY_POSITIONS As String = "StartOfDayPositions"
    Friend Const TABLE_CURRENT_MARKET_PRICE As String = "CurrentMarketPrice"
    ''' <summary>
    ''' These four are constant aliases of Constants.General, fixed at compile time, so they always
    ''' carry the same text as their source.
    ''' </summary>
    Friend Const TABLE_ORDERS As String = Constants.General.TABLE_ORDERS
    Friend Const TABLE_MARGIN_POSITIONS As String = Constants.General.TABLE_MARGIN_POSITIONS
    Friend Const TABLE_USER_DEPOSITS As String = Constants.General.TABLE_USER_DEPOSITS
    Friend Const TABLE_ORDER_TRADE_MESSAGES As String = Constants.General.TABLE_ORDER_TRADE_MESSAGES
    ''' <summary>
    ''' CommandStrings writes these same view names literally into its CREATE VIEW statements, so a
    ''' name changed in one place only stops matching the other.
    ''' </summary>
    Friend Const VIEW_VVNETPOSITON As String = "VVNETPOSITON"
    Friend Const VIEW_VVSCRIPTWISENETPOSITION As String = "VVSCRIPTWISENETPOSITION"
    Friend Const VIEW_VVCLIENTWISENETPOSITION As String = "VVCLIENTWISENETPOSITION"
    ''' <summary>
    ''' The ids 1, 2 and 3 pair with the three view names above, in the same order.
    ''' </summary>
    Friend Const VIEW_VVNETPOSITON_ID As Integer = 1
    Friend Const VIEW_VVSCRIPTWISENETPOSITION_ID As Integer = 2
    Friend Const VIEW_VVCLIENTWISENETPOSITION_ID As Integer = 3

    ' Statements of the end of day steps: EndOfDay holds one row (Action, Date) per step done.
    Friend Const TRUNCATE_TABLE As String = "TRUNCATE TABLE "
    ''' <summary>
    ''' Although the name says update, this inserts a row. The full statement is this text, then the
    ''' action, then VALUES_STRING, then the date, then INSERT_END. An action 'A' and a date 'D'
    ''' give "INSERT INTO EndOfDay (Action, Date) VALUES ('A', 'D')", and the caller supplies any
    ''' quotes.
    ''' </summary>
    Friend Const UPDATE_INTO_END_OF_DAY As String = "INSERT INTO " & TABLE_END_OF_DAY & " (Action, Date) VALUES ("
    Friend Const VALUES_STRING As String = ", "
    Friend Const INSERT_END As String = ")"
    ''' <summary>
    ''' Followed by an action, AND_DATE_IS and a date, this counts the step's rows for that date; a
    ''' count above zero means the step is already recorded.
    ''' </summary>
    Friend Const SELECT_COUNT_FROM_END_OF_DAY As String = "SELECT COUNT(*) FROM " & TABLE_END_OF_DAY & " WHERE Action = "
    Friend Const AND_DATE_IS As String = " AND Date = "
    ''' <summary>
    ''' Followed by a table name, this gives "SELECT MAX(OTMID) FROM table". On an empty table,
    ''' SQL's MAX returns NULL rather than zero, so the caller has to handle a null result.
    ''' </summary>
    Friend Const SELECT_LAST_ID_COMMAND As String = "SELECT MAX(" & "OTMID" & ") FROM "
    ''' <summary>
    ''' Both are fixed to the MarketWatch table through TableNames, and each ends at WHERE so the
    ''' caller appends the condition.
    ''' </summary>
    Friend Const SQL_SELECT_ALL As String = "SELECT * FROM " & TableNames.TABLE_MARKET_WATCH & " WHERE "
    Friend Const SQL_DELETE_FROM As String = "DELETE FROM " & TableNames.TABLE_MARKET_WATCH & " WHERE "
    ''' <summary>
    ''' The operators carry their own surrounding spaces, so a column, SQL_EQUALS and a value can be
    ''' joined with no extra padding: "Name" and "1" give "Name = 1".
    ''' </summary>
    Friend Const SQL_GLOBAL_CHAR As String = "", SQL_EQUALS As String = " = ", SQL_NOT_EQUALS As String = " <> "
    Friend Const SQL_AND As String = " AND ", SQL_ORDER_BY As String = " ORDER BY ", SQL_ASC As String = " ASC"
    Friend Const SelectRecord As String = "SELECT * FROM "
    Friend Const DeleteRecord As String = "DELETE FROM "
    ''' <summary>
    ''' SelectCommand, then a column, then FromCommand, then a table gives "SELECT MAX(column) FROM
    ''' table". WhereCommand's always-true "1 = 1" lets every further condition be appended as " AND
    ''' ..." without checking whether it is the first one.
    ''' </summary>
    Friend Const SelectCommand As String = "SELECT MAX("
    Friend Const FromCommand As String = ") FROM "
    Friend Const WhereCommand As String = " WHERE 1 = 1 "
    Friend Const _FROM_ As String = " FROM "
    Friend Const _WHERE_ As String = " WHERE "
    ''' <summary>
    ''' Each type begins with a space so it can follow a column name directly: "MPID" with
    ''' DATABASE_COLUMN_KEY gives "MPID BIGINT PRIMARY KEY".
    ''' </summary>
    Friend Const DATABASE_COLUMN_KEY As String = " BIGINT PRIMARY KEY"
    Friend Const DATABASE_COLUMN_NUMERIC_DATATYPE As String = " NUMERIC(20, 4)"
    Friend Const DATABASE_COLUMN_STRING_DATATYPE As String = " VARCHAR(4000)"

    ' Downloads: empty id asks the server from the start, batches of DELTA_BATCH_SIZE rows.
    Friend Const EMPTY As String = ""
    Friend Const NA As String = "NA"
    ''' <summary>
    ''' These two seed the shared fields of ModuleExchange. Those fields can be changed at run time,
    ''' while these constants keep their values.
    ''' </summary>
    Friend Const DELTA_BATCH_SIZE As Integer = 500
    Friend Const RETRY_COUNT As Integer = 3
    Friend Const DONT_OVERWRITE As Long = 0
    Friend Const FIRSTDELTAROWID As String = "0"
    Friend Const NO_DATA_FOUND As String = "No Data Found"
    Friend Const DATA_DOWNLOAD_COMPLETE As String = "Data Download Complete"
    Friend Const COLON As String = ":"
    Friend Const PREVIOUSFILTER As String = "PREVIOUS"
    ''' <summary>
    ''' This is the same character as Characters.PIPE and INV.FIELDSEPARATOR, but the three are
    ''' separate constants, so changing one leaves the others as they are.
    ''' </summary>
    Friend Const KEY_SEPERATOR As String = "|"
    Friend Const PRODUCT_ID As String = "ZALRORO"

    ' Messages.
    Friend Const CANNOT_OPEN_TABLE_END_OF_DAY_TABLE As String = "Cannot open the end of day table: "
    Friend Const ERROR_OPEN_END_OF_DAY_FILE As String = "Error while opening the end of day database. "
    Friend Const ERROR_TRUNCATING_TABLES As String = "Error while clearing the day's tables. "
    Friend Const ERROR_DOWNLOADING_START_OF_DAY_POSITIONS As String = "Error while downloading the start of day positions. "
    Friend Const ERROR_DOWNLOADING_USER_DEPOSITS As String = "Error while downloading the user deposits. "
    Friend Const ERROR_DOWNLOADING_MARGIN_POSITIONS As String = "Error while downloading the margin positions. "
    Friend Const ERROR_EOD As String = "Error at end of day: "
    Friend Const ERROR_UPDATING_END_OF_DAY As String = "Error while recording an end of day step: "
    Friend Const ERROR_GETTING_ACTION_DONE_EOD As String = "Error while reading the end of day steps: "
    Friend Const ERROR_TRUNCATE As String = "Error while clearing a table: "
    Friend Const DATABASE_NOT_OPEND As String = "The database is not open."
    Friend Const EXCEPTION_OCCURED_DESCRIPTION As String = "Error while storing an order or trade message: "

    ' Order and trade messages: stream types and the parts of a message line.
    Friend Const MESSAGE_ORDER_STREAM As String = "O"
    Friend Const MESSAGE_TRADE_STREAM As String = "T"
    ''' <summary>
    ''' As a .NET format string, this writes a two-digit day, a two-digit month and a four-digit
    ''' year separated by slashes. "MM" is months; "mm" would be minutes.
    ''' </summary>
    Friend Const CUSTOM_DATE_FORMAT As String = "dd/MM/yyyy"
    Friend Const ZERO_VALUE_STRING As String = "0"
    Friend Const MARKET_ORDER As String = " "
    ''' <summary>
    ''' The separators carry their own spaces. A quantity of 100, SPACE_AT_SPACE_SEPARATOR and a
    ''' price of 25.5 give "100 @ 25.5".
    ''' </summary>
    Friend Const DELIMITER_BLANK_SPACE_COMMA As String = ", "
    Friend Const SPACE_Separator As String = " "
    Friend Const SPACE_HYPHON_SPACE_SEPARATOR As String = " - "
    Friend Const SPACE_AT_SPACE_SEPARATOR As String = " @ "
    Friend Const SPACE_SLASH_SPACE_SEPARATOR As String = " / "
    Friend Const SPACE_Orig_Price_COLON_SEPARATOR As String = " Orig Price: "
    Friend Const SPACE_Modified_Date_Colon_SEPARATOR As String = " Modified Date: "
    Friend Const SPACE_CancelReq_Separator As String = " Cancel Req"
    Friend Const SPACE_BracketOpen_OrigQty_SPACE As String = " (Orig Qty "
    Friend Const SPACE_Status_COLON_SEPARATOR As String = " Status: "
    Friend Const MSG_ORDER_ENTRY As String = "Order Entry"
    Friend Const MSG_ORDER_ERROR As String = "Order Error"
    Friend Const MSG_ORDER_CONFIRMATION As String = "Order Confirmation"
    Friend Const MSG_ORDER_MODIFICATION_CONFIRMATION As String = "Order Modification Confirmation"
    Friend Const MSG_ORDER_MODIFICATION_REJECT As String = "Order Modification Reject"
    Friend Const MSG_ORDER_CANCELLATION_CONFIRMATION As String = "Order Cancellation Confirmation"
    Friend Const MSG_ORDER_CANCELLATION_REJECT As String = "Order Cancellation Reject"
    Friend Const MSG_PRICE_CONFIRMATION As String = "Price Confirmation"
    Friend Const MSG_FREEZE_TO_CONTROL As String = "Freeze To Control"

    ''' <summary>Exchange names by id, as the session's EMS utility gives them.</summary>
    Friend ReadOnly Property cExchangeString As UtilityEMS
        Get
            ' Reads the shared field on every call, so it reflects later assignments to PGBL.Ems
            ' and returns Nothing before the first one.
            Return PGBL.Ems
        End Get
    End Property

    ' Strategy states, frequencies and their codes (StrategyDetails).
    Friend Const _CONST_ENABLED_ As String = "ENABLED"
    Friend Const _CONST_DISABLED_ As String = "DISABLED"
    Friend Const _CONST_FillListView_Error As String = "Error while filling the strategy list: "
    Friend Const _CONST_STRATEGY_FREQUENCY_ONETIME_ As String = "One Time"
    Friend Const _CONST_STRATEGY_FREQUENCY_RECURRING_ As String = "Recurring"
    Friend Const _CONST_STRATEGY_FREQUENCY_COUNTER As String = "Counter"
    ''' <summary>
    ''' The frequency codes 1, 2 and 3 pair in order with the three frequency names above.
    ''' </summary>
    Friend Const _CONST_FREQUENCY_ONETIME_ As Short = 1
    Friend Const _CONST_FREQUENCY_RECURRING_ As Short = 2
    Friend Const _CONST_FREQUENCY_COUNTER As Short = 3
    Friend Const _CONST_ZERO As Short = 0
    Friend Const _CONST_STATUS_PENDING_ As String = "Pending"
    Friend Const _CONST_STATUS_NTB_ As String = "NTB"
    Friend Const _CONST_STATUS_ERROR_ As String = "Error"
    Friend Const _CONST_ZERO_POINT_TWO As String = "0.2"
    Friend Const _CONST_TWO_POINT_F_ As String = "2.F"
    Friend Const _CONST_SIX_POINT_FOUR_ As String = "6.4"

    ' Auto quote strategies: a master row per strategy and transaction rows of its progress.
    Friend Const sqcUPDATE As String = Constants.General.TABLE_QUOTE_MASTER
    Friend Const sqcTRANSACTION_TABLE As String = Constants.General.TABLE_QUOTE_TRANSACTION
    Friend Const sqcTRANSACTION_TABLE_NAME As String = Constants.General.TABLE_QUOTE_TRANSACTION
    ''' <summary>
    ''' These column names are also spelled literally inside the CREATE TABLE, CREATE VIEW and
    ''' UPDATE texts below, and nothing links the two at compile time, so a rename must be made in
    ''' both.
    ''' </summary>
    Friend Const cstqmt_strategy_id As String = "qmt_strategy_id", cstqmt_strategy_name As String = "qmt_strategy_name"
    Friend Const cstqmt_user_for_strategy As String = "qmt_user_for_strategy", cstqmt_user_id As String = "qmt_user_id"
    Friend Const cstqmt_pro_cli As String = "qmt_pro_cli", cstqmt_exchange_short_code As String = "qmt_exchange_short_code"
    Friend Const cstqmt_exchange_id As String = "qmt_exchange_id", cstqmt_market_type_short_code As String = "qmt_market_type_short_code"
    Friend Const cstqmt_market_id As String = "qmt_market_id", cstqmt_token As String = "qmt_token", cstqmt_symbol As String = "qmt_symbol"
    Friend Const cstqmt_series As String = "qmt_series", cstqmt_instrument As String = "qmt_instrument", cstqmt_expiry_dt As String = "qmt_expiry_dt"
    Friend Const cstqmt_strike_prc As String = "qmt_strike_prc", cstqmt_option_type As String = "qmt_option_type", cstqmt_quantity As String = "qmt_quantity"
    Friend Const cstqmt_buy_price_lmt As String = "qmt_buy_price_lmt", cstqmt_price_difference As String = "qmt_price_difference"
    Friend Const cstqmt_sell_price_lmt As String = "qmt_sell_price_lmt", cstqmt_frequency As String = "qmt_frequency"
    Friend Const cstqmt_no_of_rounds As String = "qmt_no_of_rounds", cstqmt_duration As String = "qmt_duration"
    Friend Const cstqmt_is_autoupdate_quote As String = "qmt_is_autoupdate_quote", cstqmt_active As String = "qmt_active"
    Friend Const cstqmt_created_by As String = "qmt_created_by", cstqmt_created_at As String = "qmt_created_at"
    Friend Const cstqmt_modified_by As String = "qmt_modified_by", cstqmt_modified_at As String = "qmt_modified_at"
    Friend Const cstqmt_id As String = "qmt_id", cstqmt_master_strategy_id As String = "qmt_master_strategy_id"
    Friend Const cstqmt_transaction_created_at As String = "qmt_transaction_created_at", cstqmt_lv_updated_at As String = "qmt_lv_updated_at"
    Friend Const cstqmt_lv_executed_buy_rounds As String = "qmt_lv_executed_buy_rounds", cstqmt_lv_executed_sell_rounds As String = "qmt_lv_executed_sell_rounds"
    Friend Const cstqmt_lv_pending_buy_rounds As String = "qmt_lv_pending_buy_rounds", cstqmt_lv_pending_sell_rounds As String = "qmt_lv_pending_sell_rounds"
    Friend Const cstqmt_lv_executed_buy_qty As String = "qmt_lv_executed_buy_qty", cstqmt_lv_executed_sell_qty As String = "qmt_lv_executed_sell_qty"
    Friend Const cstqmt_lv_pending_buy_qty As String = "qmt_lv_pending_buy_qty", cstqmt_lv_pending_sell_qty As String = "qmt_lv_pending_sell_qty"
    Friend Const cstqmt_status As String = "qmt_status"
    Friend Const cstAutoUpdateQuoteOn As String = "1", cstAutoUpdateQuoteOff As String = "0", cstTrueLowerCase As String = "'true'"
    ''' <summary>
    ''' Creates one row per strategy, keyed by qmt_strategy_id. Price limits and quantities are
    ''' BIGINT, timestamps are VARCHAR(30) text, and qmt_active is text compared against 'true' and
    ''' 'false' by the statements below.
    ''' </summary>
    Friend Const qmqCreateAutoQuoteMasterTable As String = "CREATE TABLE " & sqcUPDATE & " (qmt_strategy_id BIGINT PRIMARY KEY, " &
        "qmt_strategy_name VARCHAR(100), qmt_user_for_strategy VARCHAR(50), qmt_user_id BIGINT, qmt_pro_cli INT, " &
        "qmt_exchange_short_code VARCHAR(20), qmt_exchange_id INT, qmt_market_type_short_code VARCHAR(20), qmt_market_id INT, " &
        "qmt_token BIGINT, qmt_symbol VARCHAR(50), qmt_series VARCHAR(20), qmt_instrument VARCHAR(20), qmt_expiry_dt VARCHAR(20), " &
        "qmt_strike_prc VARCHAR(20), qmt_option_type VARCHAR(5), qmt_quantity BIGINT, qmt_buy_price_lmt BIGINT, " &
        "qmt_price_difference BIGINT, qmt_sell_price_lmt BIGINT, qmt_frequency INT, qmt_no_of_rounds INT, qmt_duration BIGINT, " &
        "qmt_is_autoupdate_quote INT, qmt_created_by BIGINT, qmt_created_at VARCHAR(30), qmt_modified_by BIGINT, " &
        "qmt_modified_at VARCHAR(30), qmt_active VARCHAR(10))"
    ''' <summary>
    ''' Creates the strategy's progress rows, keyed by qmt_id and tied to their master row through
    ''' qmt_master_strategy_id.
    ''' </summary>
    Friend Const qmqCreateAutoQuoteTransaction As String = "CREATE TABLE " & sqcTRANSACTION_TABLE & " (qmt_id BIGINT PRIMARY KEY, " &
        "qmt_master_strategy_id BIGINT, qmt_transaction_created_at VARCHAR(30), qmt_lv_updated_at VARCHAR(30), " &
        "qmt_lv_executed_buy_rounds INT, qmt_lv_executed_sell_rounds INT, qmt_lv_pending_buy_rounds INT, qmt_lv_pending_sell_rounds INT, " &
        "qmt_lv_executed_buy_qty BIGINT, qmt_lv_executed_sell_qty BIGINT, qmt_lv_pending_buy_qty BIGINT, qmt_lv_pending_sell_qty BIGINT, " &
        "qmt_status VARCHAR(10), qmt_created_by BIGINT, qmt_created_at VARCHAR(30), qmt_modified_by BIGINT, qmt_modified_at VARCHAR(30), " &
        "qmt_active VARCHAR(10))"
    ''' <summary>
    ''' sqcView, then a view name, then cquVStrategyDetailsView forms the CREATE VIEW statement.
    ''' Because the join is inner, a master row with no transaction row is absent from the view, and
    ''' a master row with several transaction rows appears once for each of them.
    ''' </summary>
    Friend Const sqcView As String = "CREATE VIEW "
    Friend Const cquVStrategyDetailsView As String = " AS SELECT m.*, t.qmt_id, t.qmt_transaction_created_at, t.qmt_lv_updated_at, " &
        "t.qmt_lv_executed_buy_rounds, t.qmt_lv_executed_sell_rounds, t.qmt_lv_pending_buy_rounds, t.qmt_lv_pending_sell_rounds, " &
        "t.qmt_lv_executed_buy_qty, t.qmt_lv_executed_sell_qty, t.qmt_lv_pending_buy_qty, t.qmt_lv_pending_sell_qty, t.qmt_status " &
        "FROM " & sqcUPDATE & " m JOIN " & sqcTRANSACTION_TABLE & " t ON t.qmt_master_strategy_id = m.qmt_strategy_id"
    ''' <summary>
    ''' A complete statement needing no suffix. It sets the status of every transaction row whose
    ''' qmt_active is 'true' to _CONST_SIX_POINT_FOUR_'s text, and leaves rows already set to
    ''' 'false' untouched.
    ''' </summary>
    Friend Const sqcKillAllStrategy As String = "UPDATE " & sqcTRANSACTION_TABLE & " SET qmt_status = '" & _CONST_SIX_POINT_FOUR_ & "' WHERE qmt_active = 'true'"
    ''' <summary>
    ''' With no WHERE, this returns every row of the view it names.
    ''' </summary>
    Friend Const sqcGetDaysStrategies As String = "SELECT qmt_strategy_id, qmt_strategy_name, qmt_user_for_strategy, qmt_exchange_short_code, " &
        "qmt_market_type_short_code, qmt_token, qmt_symbol, qmt_series, qmt_quantity, qmt_buy_price_lmt, qmt_sell_price_lmt, " &
        "qmt_price_difference, qmt_frequency, qmt_status FROM " & Constants.General.VIEW_VVSTRATEGYDETAILS
    ''' <summary>
    ''' The caller appends the user id, then cquAndExchangeId, cquAndMarketId and cquAndToken, each
    ''' with its value. User 7, exchange 1, market 2 and token 500 give "... WHERE qmt_user_id = 7
    ''' AND qmt_exchange_id = 1 AND qmt_market_id = 2 AND qmt_token = 500". cquStatusClosedForReport
    ''' can be added to count active rows only.
    ''' </summary>
    Friend Const cquStrategyWithSameConfigExists As String = "SELECT COUNT(*) FROM " & Constants.General.VIEW_VVSTRATEGYDETAILS & " WHERE qmt_user_id = "
    Friend Const cquAndExchangeId As String = " AND qmt_exchange_id = "
    Friend Const cquAndMarketId As String = " AND qmt_market_id = "
    Friend Const cquAndToken As String = " AND qmt_token = "
    Friend Const cquStatusClosedForReport As String = " AND qmt_active = 'true'"
    ''' <summary>
    ''' A strategy is removed by setting qmt_active to 'false', not by deleting its rows. The
    ''' transaction statement matters too: sqcKillAllStrategy selects transaction rows by their own
    ''' qmt_active, so a strategy deactivated only in the master table would still have its
    ''' transaction rows changed.
    ''' </summary>
    Friend Const sqcDeleteStrategyFromMaster As String = "UPDATE " & sqcUPDATE & " SET qmt_active = 'false' WHERE qmt_strategy_id = "
    Friend Const sqcDeleteStrategyFromTransaction As String = "UPDATE " & sqcTRANSACTION_TABLE & " SET qmt_active = 'false' WHERE qmt_master_strategy_id = "
    Friend Const cquTerminator As String = ""
    ''' <summary>
    ''' This is followed by the status, then cquWhereQuoteTransactionId, then the row id. The status
    ''' is inserted as written, so the caller must quote it as a text literal for the VARCHAR
    ''' column.
    ''' </summary>
    Friend Const sqcChangeStrategyStatus As String = "UPDATE " & sqcTRANSACTION_TABLE & " SET qmt_status = "
    Friend Const cquWhereQuoteTransactionId As String = " WHERE qmt_id = "
    ''' <summary>
    ''' Prefixes for log entries; the caller appends the exception message or the stack trace.
    ''' </summary>
    Friend Const cFC_OPEN_TABLE As String = "AutoQuoteOrder.OpenTable: "
    Friend Const cFC_CHECK_VIEW As String = "AutoQuoteOrder.CheckView: "
    Friend Const cFC_KILL_ALL_STARATEGY As String = "AutoQuoteOrder: "
    Friend Const cFC_STACK_TRACE As String = "AutoQuoteOrder stack trace: "
    Friend Const cFC_INSERT_STRATEGY_IMAGE As String = "AutoQuoteOrder.InsertStrategyImage: "
    Friend Const cFC_INSERT_STRATEGY_IMAGE_TRACE As String = "AutoQuoteOrder.InsertStrategyImage stack trace: "
    Friend Const cFC_DROP_STRATEGY_FOR_USER As String = "AutoQuoteOrder.DropStrategyForUser: "
    Friend Const cFC_CHANGE_STRATEGY_STATUS As String = "AutoQuoteOrder.ChangeStrategyStatus: "

    ' Local market watch tables and the import of the server's market watches.
    Friend Const SELECT_ALL_FROM As String = "SELECT * FROM ", DELETE As String = "DELETE FROM MarketWatchField WHERE "
    Friend Const WHERE As String = " WHERE ", NOTEQUALTO As String = " <> ", AND_OP As String = " AND ", ORDERBY As String = " ORDER BY "
    Friend Const TRIPLEDOTS As String = "... ", ERROR_WHILE_EDITING As String = "Error while editing a market watch field: "

End Module

''' <summary>A screen field id with no stored position.</summary>
Friend Enum PositionField
    ''' <summary>
    ''' The single member has the value zero.
    ''' </summary>
    Position = 0
End Enum

''' <summary>The session as the market watch import reads it: login, request keys and the local database.</summary>
Friend NotInheritable Class g
    ''' <summary>
    ''' Every property of g re-reads PGBL on each call. If PGBL.LoginDetails or
    ''' PGBL.ConnectionParameters is still Nothing, reading the member raises a
    ''' NullReferenceException.
    ''' </summary>
    Friend Shared ReadOnly Property UserLoginId As String
        Get
            Return PGBL.LoginDetails.UserLoginId
        End Get
    End Property
    Friend Shared ReadOnly Property LoginKeyName As String
        Get
            Return PGBL.ConnectionParameters.LoginKeyName
        End Get
    End Property
    Friend Shared ReadOnly Property LoginKeyValue As String
        Get
            Return PGBL.ConnectionParameters.LoginKeyValue
        End Get
    End Property
    Friend Shared ReadOnly Property ThickClientParameter As String
        Get
            Return PGBL.ConnectionParameters.ThickClientParameter
        End Get
    End Property
    Friend Shared ReadOnly Property ThickClientValue As String
        Get
            Return PGBL.ConnectionParameters.ThickClientValue
        End Get
    End Property
    ''' <summary>
    ''' Unlike the properties above, this returns the shared field itself, so before assignment it
    ''' returns Nothing rather than throwing.
    ''' </summary>
    Friend Shared ReadOnly Property l_sqlite As Finisar.SQLite.SQLiteConnection
        Get
            Return PGBL.SQLLiteUserScreenFieldsCon
        End Get
    End Property
End Class

''' <summary>Texts and request names of the market watch import.</summary>
Friend NotInheritable Class CommonMessages
    ''' <summary>
    ''' NOTVALUE carries the same text as LocalDbTexts.NA, but the two are separate constants.
    ''' </summary>
    Friend Const NOTVALUE As String = "NA", ERROR_OCCURED As String = " (while importing a market watch)"
    Friend Const MSG_HEADER As String = "Market Watch", SERVERMWTOLDBMWERROR As String = "Error while importing a market watch: "
    ''' <summary>
    ''' These are read-only shared fields whose values are copied from the Constants classes when
    ''' CommonMessages is first initialised; they are not compile-time constants.
    ''' </summary>
    Friend Shared ReadOnly GETMARKETWATCHFROMSERVER As String = Constants.MarketwatchConstants.URL_VIEW_MARKET_WATCH
    Friend Shared ReadOnly MWTBLLOGINID As String = Constants.UserConstants.PARAMUSERLOGINID
    Friend Shared ReadOnly MWTBLMARKETWATCHID As String = Constants.MarketwatchConstants.PARAMMARKETWATCHID
End Class
Friend NotInheritable Class ClsStrings
    Friend Const [Nothing] As String = ""
End Class
Friend NotInheritable Class ClsConstants
    Friend Const CONNECTION_EXCEPTION As String = "Error on the local database connection: "
End Class

''' <summary>The session's shared helpers, handed in by the program through PoplulateGlobal.</summary>
Friend NotInheritable Class PGBL
    ''' <summary>
    ''' Public mutable shared fields, one copy for the whole process. They stay Nothing until the
    ''' session assigns them, and g and cExchangeString read them without any check.
    ''' </summary>
    Friend Shared Ems As UtilityEMS
    Friend Shared UtilityScrip As UtilityScript
    Friend Shared LoginDetails As UtilityLoginDetails
    Friend Shared ConnectionParameters As UtilityConnParameters
    Friend Shared SQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
End Class

''' <summary>Download settings of the margin position feed.</summary>
Friend NotInheritable Class ModuleExchange
    ''' <summary>
    ''' Start at RETRY_COUNT and DELTA_BATCH_SIZE but stay writable, so any code in the assembly can
    ''' change them for the whole process.
    ''' </summary>
    Friend Shared iNumberOfRetries As Integer = RETRY_COUNT
    Friend Shared iDeltaBatchSize As Integer = DELTA_BATCH_SIZE
End Class

''' <summary>Table and row states of the local market watch tables.</summary>
Friend NotInheritable Class TableNames
    ''' <summary>
    ''' SQL_SELECT_ALL and SQL_DELETE_FROM build this name into their text at compile time.
    ''' </summary>
    Friend Const TABLE_MARKET_WATCH As String = "MarketWatch"
End Class
Friend NotInheritable Class RecordStatus
    ''' <summary>
    ''' These codes are strings "1" to "3", while Constants' ROWSTATE values are integers 0 to 2
    ''' with a different numbering, so one must not be compared with the other.
    ''' </summary>
    Friend Const INSERTED As String = "1", UPDATED As String = "2", DELETED As String = "3"
End Class
Friend NotInheritable Class PipeMessages
    Friend Const Empty As String = ""
End Class
Friend NotInheritable Class OrderTypeConstants
    ''' <summary>
    ''' Display texts of the four order sides.
    ''' </summary>
    Friend Const ORDER_TYPE_BUY As String = "Buy", ORDER_TYPE_SELL As String = "Sell"
    Friend Const ORDER_TYPE_SHORT_SELL As String = "Short Sell", ORDER_TYPE_SHORT_COVER As String = "Short Cover"
End Class
''' <summary>Texts of the trade message lines.</summary>
Friend NotInheritable Class ZALROROResources
    ''' <summary>
    ''' Labels joined with CommaSeparator into the trade message lines.
    ''' </summary>
    Friend Const CommaSeparator As String = ","
    Friend Const OrderMessageTypeOrderID As String = "Order ID"
    Friend Const OrderMessageTypeTradeID As String = "Trade ID"
    Friend Const MessageTypeTradeConfirm As String = "Trade Confirmation"
    Friend Const MessageTypeOnStopNotification As String = "On Stop Notification"
    Friend Const MessageTypeForLSE As String = "Trade"
End Class
''' <summary>Columns of the current market price table that a margin position updates.</summary>
Friend NotInheritable Class CurrentMarketBean
    ''' <summary>
    ''' Each constant's value is its own name without the "f_" prefix.
    ''' </summary>
    Friend Const f_MarginPosition As String = "MarginPosition", f_ExId As String = "ExId"
    Friend Const f_MarketId As String = "MarketId", f_UsId As String = "UsId"
End Class
End Namespace

Namespace ZALRORO
''' <summary>Columns of the margin position table, with their types, as CreateTable lists them.</summary>
Friend NotInheritable Class ColumnName
    ''' <summary>
    ''' Each constant's text equals its name, so SQL built from these names always uses the
    ''' identifier shown. Within ZALRORO, an unqualified ColumnName resolves to this class.
    ''' </summary>
    Friend Const AdminLoginID As String = "AdminLoginID"
    Friend Const AdminUSID As String = "AdminUSID"
    Friend Const Identifier As String = "Identifier"
    Friend Const MPBuyAmount As String = "MPBuyAmount"
    Friend Const MPBuyDepositAmount As String = "MPBuyDepositAmount"
    Friend Const MPBuyDepositQuantity As String = "MPBuyDepositQuantity"
    Friend Const MPBuyOutstandingAmount As String = "MPBuyOutstandingAmount"
    Friend Const MPBuyOutstandingDepositAmount As String = "MPBuyOutstandingDepositAmount"
    Friend Const MPBuyOutstandingDepositQty As String = "MPBuyOutstandingDepositQty"
    Friend Const MPBuyOutstandingTradingLmtAmt As String = "MPBuyOutstandingTradingLmtAmt"
    Friend Const MPBuyOutstandingTradlingLmtQty As String = "MPBuyOutstandingTradlingLmtQty"
    Friend Const MPBuyTradingLimitAmount As String = "MPBuyTradingLimitAmount"
    Friend Const MPBuyTradingLimitQuantity As String = "MPBuyTradingLimitQuantity"
    Friend Const MPCnId As String = "MPCnId"
    Friend Const MPCreatedAt As String = "MPCreatedAt"
    Friend Const MPCreatedBy As String = "MPCreatedBy"
    Friend Const MPCreatedByLogin As String = "MPCreatedByLogin"
    Friend Const MPDerivativesSales As String = "MPDerivativesSales"
    Friend Const MPEquitySales As String = "MPEquitySales"
    Friend Const MPExId As String = "MPExId"
    Friend Const MPExpiryDate As String = "MPExpiryDate"
    Friend Const MPField1 As String = "MPField1"
    Friend Const MPField2 As String = "MPField2"
    Friend Const MPField3 As String = "MPField3"
    Friend Const MPField4 As String = "MPField4"
    Friend Const MPGrossAmount As String = "MPGrossAmount"
    Friend Const MPID As String = "MPID"
    Friend Const MPInstrumentType As String = "MPInstrumentType"
    Friend Const MPLastUpdatedAt As String = "MPLastUpdatedAt"
    Friend Const MPLastUpdatedBy As String = "MPLastUpdatedBy"
    Friend Const MPLastUpdatedByLogin As String = "MPLastUpdatedByLogin"
    Friend Const MPLienMarginAmount As String = "MPLienMarginAmount"
    Friend Const MPMarketId As String = "MPMarketId"
    Friend Const MPNetAmount As String = "MPNetAmount"
    Friend Const MPNetQuantity As String = "MPNetQuantity"
    Friend Const MPNotionalLoss As String = "MPNotionalLoss"
    Friend Const MPOptionType As String = "MPOptionType"
    Friend Const MPOrderLienMarginAmount As String = "MPOrderLienMarginAmount"
    Friend Const MPOrderSpecialMarginAmount As String = "MPOrderSpecialMarginAmount"
    Friend Const MPOrderTradingLimitUsed As String = "MPOrderTradingLimitUsed"
    Friend Const MPOrderUsedDeposit As String = "MPOrderUsedDeposit"
    Friend Const MPProfitLoss As String = "MPProfitLoss"
    Friend Const MPRowState As String = "MPRowState"
    Friend Const MPScId As String = "MPScId"
    Friend Const MPSellAmount As String = "MPSellAmount"
    Friend Const MPSellDepositAmount As String = "MPSellDepositAmount"
    Friend Const MPSellDepositQuantity As String = "MPSellDepositQuantity"
    Friend Const MPSellOutstandingAmount As String = "MPSellOutstandingAmount"
    Friend Const MPSellOutstandingDepositAmount As String = "MPSellOutstandingDepositAmount"
    Friend Const MPSellOutstandingDepositQty As String = "MPSellOutstandingDepositQty"
    Friend Const MPSellOutstandingTradingLmtAmt As String = "MPSellOutstandingTradingLmtAmt"
    Friend Const MPSellOutstandingTradingLmtQty As String = "MPSellOutstandingTradingLmtQty"
    Friend Const MPSellTradingLimitAmount As String = "MPSellTradingLimitAmount"
    Friend Const MPSellTradingLimitQuantity As String = "MPSellTradingLimitQuantity"
    Friend Const MPSequenceId As String = "MPSequenceId"
    Friend Const MPSeries As String = "MPSeries"
    Friend Const MPSpecialMarginAmount As String = "MPSpecialMarginAmount"
    Friend Const MPStrikePrice As String = "MPStrikePrice"
    Friend Const MPSymbol As String = "MPSymbol"
    Friend Const MPTotalBuyAmount As String = "MPTotalBuyAmount"
    Friend Const MPTotalSellAmount As String = "MPTotalSellAmount"
    Friend Const MPTradeGrossAmount As String = "MPTradeGrossAmount"
    Friend Const MPTradeLienMarginAmount As String = "MPTradeLienMarginAmount"
    Friend Const MPTradeNetAmount As String = "MPTradeNetAmount"
    Friend Const MPTradeSpecialMarginAmount As String = "MPTradeSpecialMarginAmount"
    Friend Const MPTradeTradingLimitUsed As String = "MPTradeTradingLimitUsed"
    Friend Const MPTradeTurnoverAmount As String = "MPTradeTurnoverAmount"
    Friend Const MPTradeUsedDeposit As String = "MPTradeUsedDeposit"
    Friend Const MPTradingLimitUsed As String = "MPTradingLimitUsed"
    Friend Const MPTurnoverAmount As String = "MPTurnoverAmount"
    Friend Const MPUsBackOfficeId As String = "MPUsBackOfficeId"
    Friend Const MPUsId As String = "MPUsId"
    Friend Const MPUsedDeposit As String = "MPUsedDeposit"
End Class
Friend NotInheritable Class ColumnDataType
    ''' <summary>
    ''' UniqueIdentifier and BigInt give the same "BIGINT", so identifier columns are stored as
    ''' 64-bit integers like any other whole number.
    ''' </summary>
    Friend Const UniqueIdentifier As String = "BIGINT", BigInt As String = "BIGINT", DateTime As String = "DATETIME"
    Friend Const NVarcharHundred As String = "NVARCHAR(100)", VarcharThirty As String = "VARCHAR(30)"
    Friend Const VarcharTwenty As String = "VARCHAR(20)", VarcharTen As String = "VARCHAR(10)"
End Class
Friend NotInheritable Class ColumnNameAddition
    ''' <summary>
    ''' Unlike DATABASE_COLUMN_KEY, this has no leading space, so the caller adds the spacing:
    ''' "MPID", " ", BigInt, " " and Primary_Key give "MPID BIGINT PRIMARY KEY".
    ''' </summary>
    Friend Const Primary_Key As String = "PRIMARY KEY"
End Class
End Namespace

Namespace Global.Constants
''' <summary>What the ZALRORO classes read as Constants.X.</summary>
Friend Module ZALROROConstants
    Friend Const BLANK As String = "", [NOTHING] As String = "", _CONST_EMPTY_STRING As String = ""
    Friend Const COMMA As String = ",", EQUALTO As String = " = "
    ''' <summary>
    ''' Inside namespace Constants, General resolves to Constants.General, so this copies that
    ''' constant's text at compile time.
    ''' </summary>
    Friend Const DATABASE_TRANSACTION As String = General.DATABASE_TRANSACTION
    ''' <summary>
    ''' Three row states numbered 0 to 2, distinct from RecordStatus's string codes "1" to "3".
    ''' </summary>
    Friend Const ROWSTATE_READ As Integer = 0, ROWSTATE_MODIFIED As Integer = 1, ROWSTATE_DELETED As Integer = 2
End Module
Friend NotInheritable Class QueryConstants
    ''' <summary>
    ''' QueryConstants.COMMA is ", " while the module's COMMA is ",", so Constants.COMMA and
    ''' Constants.QueryConstants.COMMA give different text.
    ''' </summary>
    Friend Const ADDITION As String = " ", COMMA As String = ", ", SPACE As String = " "
End Class
Friend NotInheritable Class Characters
    Friend Const PIPE As String = "|"
End Class
Friend NotInheritable Class GenericErrors
    ''' <summary>
    ''' Prefixes; the caller appends the exception text.
    ''' </summary>
    Friend Const LOG_CREATE_ERROR As String = "Error while creating a net position view: "
    Friend Const LOG_SQL_RESPONSE_ERROR As String = "Error while checking the net position views: "
End Class
''' <summary>
''' The net position views over the trades table: per trade line (VVNETPOSITON), per scrip and per
''' client, buy and sell quantities and amounts with the net of each (buys less sells).
''' </summary>
Friend NotInheritable Class CommandStrings
    ''' <summary>
    ''' BuySell 1 counts as a buy and 2 as a sell. Buys of 10 at 5 and sells of 4 at 6 give
    ''' BuyQuantity 10, BuyAmount 50, SellQuantity 4, SellAmount 24, NetQuantity 6 and NetAmount -50
    ''' + 24 = -26. A row with any other BuySell adds nothing to the buy or sell sums but takes the
    ''' ELSE branch of both net sums. The text ends at "GROUP BY ", so each view appends grouping
    ''' columns matching its non-summed select columns.
    ''' </summary>
    Friend Const NET_POSITION_COLUMNS As String = "SUM(CASE WHEN BuySell = 1 THEN Quantity ELSE 0 END) AS BuyQuantity, " &
        "SUM(CASE WHEN BuySell = 1 THEN Quantity * Price ELSE 0 END) AS BuyAmount, " &
        "SUM(CASE WHEN BuySell = 2 THEN Quantity ELSE 0 END) AS SellQuantity, " &
        "SUM(CASE WHEN BuySell = 2 THEN Quantity * Price ELSE 0 END) AS SellAmount, " &
        "SUM(CASE WHEN BuySell = 1 THEN Quantity ELSE -Quantity END) AS NetQuantity, " &
        "SUM(CASE WHEN BuySell = 1 THEN -Quantity * Price ELSE Quantity * Price END) AS NetAmount FROM Trades GROUP BY "
    ''' <summary>
    ''' Gives one row per user, exchange, market, token and client combination present in Trades.
    ''' </summary>
    Friend Const CREATE_VVNET_POSITON As String = "CREATE VIEW VVNETPOSITON AS SELECT UsId, ExchangeId, MarketId, Token, ClientId, " &
        NET_POSITION_COLUMNS & "UsId, ExchangeId, MarketId, Token, ClientId"
    ''' <summary>
    ''' Groups across all users and clients, giving one row per exchange, market and token.
    ''' </summary>
    Friend Const CREATE_VVSCRIPTWISENETPOSITION As String = "CREATE VIEW VVSCRIPTWISENETPOSITION AS SELECT ExchangeId, MarketId, Token, " &
        NET_POSITION_COLUMNS & "ExchangeId, MarketId, Token"
    Friend Const CREATE_VVCLIENTWISENETPOSITION As String = "CREATE VIEW VVCLIENTWISENETPOSITION AS SELECT ClientId, " &
        NET_POSITION_COLUMNS & "ClientId"
    ''' <summary>
    ''' The same text as CREATE_VVNET_POSITON under a second name.
    ''' </summary>
    Friend Const CREATE_NET_POSITION As String = CREATE_VVNET_POSITON
End Class
End Namespace

Namespace Global.Connection
''' <summary>The separator of the parts of a strategy key.</summary>
Friend NotInheritable Class INV
    ''' <summary>
    ''' The same character as KEY_SEPERATOR and Characters.PIPE, held as a separate constant.
    ''' </summary>
    Friend Const FIELDSEPARATOR As String = "|"
End Class
End Namespace
