' Holds only constant texts and no state. Many command texts stop just before a name or value, so
' the caller appends that value, and any closing quote or bracket, between the parts in the order
' of their numbers.
Namespace Global.Constants
    ''' <summary>
    ''' Texts of LocalDbUtilitySQL, the SQL Server LocalDB counterpart of LocalDbUtility: the parts
    ''' of its connection string, of the T-SQL it builds, the column types it maps, and the
    ''' prefixes of its log lines.
    ''' </summary>
    Public NotInheritable Class SQLiteUtilitySQL

        ''' <summary>
        ''' The empty private constructor means no instance can be made; every member is a constant
        ''' reached through the class name.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Placed after FILE_CHECK_CONNECTION_STRING_PART1, it gives the data source
        ''' (localdb)\MSSQLLocalDB.
        ''' </summary>
        Public Const LOCAL_DB_INSTANCE_NAME As String = "MSSQLLocalDB"
        Public Const USER_NAME As String = "sa"
        Public Const PASSWORD As String = ""
        ' "Data Source=(localdb)\<instance>;Initial Catalog=<db>;User Id=<user>;Password=<password>;"
        Public Const FILE_CHECK_CONNECTION_STRING_PART1 As String = "Data Source=(localdb)\"
        Public Const FILE_CHECK_CONNECTION_STRING_PART2 As String = ";Initial Catalog="
        Public Const FILE_CHECK_CONNECTION_STRING_PART3 As String = ";User Id="
        Public Const FILE_CHECK_CONNECTION_STRING_PART4 As String = ";Password="
        Public Const FILE_CHECK_CONNECTION_STRING_PART5 As String = ";"
        Public Const PATH_SEPARATOR As String = "\"

        ''' <summary>
        ''' An apostrophe, the quote that closes a name after the existence and detach fragments:
        ''' with Trades the check ends in name = 'Trades'.
        ''' </summary>
        Public Const DELIMITER As String = "'"
        Public Const SINGLE_QUOTE As String = " "
        Public Const NULL_VALUE As String = "NULL"
        ''' <summary>
        ''' Year first with a 24-hour clock; ScreensConstants.GeneralConstants.SHORT_DB_TIME_FORMAT
        ''' has the same pattern. PARSE_DATE_FORMAT is day first, then month, with no time part.
        ''' </summary>
        Public Const SQLITE_DATE_FORMAT As String = "yyyy-MM-dd HH:mm:ss"
        Public Const PARSE_DATE_FORMAT As String = "dd/MM/yyyy"
        Public Const VALUE_TRUE_STRING As String = "TRUE"
        Public Const VALUE_FALSE_STRING As String = "FALSE"

        ''' <summary>
        ''' Database names are unique in sys.databases, so the count is 0 when the database is
        ''' absent and 1 when it exists.
        ''' </summary>
        Public Const DB_EXISTENCE_CHECK_CMD As String = "SELECT COUNT(*) FROM sys.databases WHERE name = '"
        ''' <summary>
        ''' Joined with Db this reads ALTER DATABASE [Db] SET SINGLE_USER WITH ROLLBACK IMMEDIATE;
        ''' EXEC sp_detach_db 'Db'. Going single-user with an immediate rollback ends other sessions
        ''' first, so open connections do not block the detach.
        ''' </summary>
        Public Const DETACH_DATABASE_IF_EXIST_PART1 As String = "ALTER DATABASE ["
        Public Const DETACH_DATABASE_IF_EXIST_PART2 As String = "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE; EXEC sp_detach_db '"
        Public Const DETACH_DATABASE_IF_EXIST_PART3 As String = "'"
        ''' <summary>
        ''' With the name Db the data clause reads CREATE DATABASE Db ON PRIMARY (NAME = Db_Data,
        ''' FILENAME = , followed by the file path and one of the two PART5 size clauses.
        ''' </summary>
        Public Const CREATE_DATABASE_PART1 As String = "CREATE DATABASE "
        Public Const CREATE_DATABASE_PART2 As String = " ON PRIMARY (NAME = "
        Public Const CREATE_DATABASE_PART3 As String = "_Data"
        Public Const CREATE_DATABASE_PART4 As String = ", FILENAME = "
        ''' <summary>
        ''' The regular and increased sizes start the data file at 10MB or 100MB; both grow by 10%
        ''' at a time.
        ''' </summary>
        Public Const CREATE_DATABASE_PART5_REG_SIZE As String = ", SIZE = 10MB, FILEGROWTH = 10%)"
        Public Const CREATE_DATABASE_PART5_INC_SIZE As String = ", SIZE = 100MB, FILEGROWTH = 10%)"
        ''' <summary>
        ''' The log clause mirrors the data clause: LOG ON (NAME = Db_Log, FILENAME = , the path,
        ''' then PART11 (10MB) or PART12 (50MB).
        ''' </summary>
        Public Const CREATE_DATABASE_PART6 As String = " LOG ON"
        Public Const CREATE_DATABASE_PART7 As String = " (NAME = "
        Public Const CREATE_DATABASE_PART8 As String = "_Log"
        Public Const CREATE_DATABASE_PART9 As String = ", FILENAME = "
        Public Const CREATE_DATABASE_PART11 As String = ", SIZE = 10MB, FILEGROWTH = 10%)"
        Public Const CREATE_DATABASE_PART12 As String = ", SIZE = 50MB, FILEGROWTH = 10%)"
        ''' <summary>
        ''' For the name Db the files are Db.mdf and Db_log.ldf.
        ''' </summary>
        Public Const DB_DATA_FILE_EXTN As String = ".mdf"
        Public Const DB_LOG_FILE_EXTN As String = "_log.ldf"

        Public Const TABLE_EXISTENCE_QUERY_SELECT_PART As String = "SELECT COUNT(*) AS tbCount FROM sys.tables WHERE name = '"
        Public Const VIEW_EXISTENCE_QUERY_SELECT_PART As String = "SELECT COUNT(*) AS vwCount FROM sys.views WHERE name = '"
        Public Const PROCEDURE_EXISTENCE_QUERY_SELECT_PART As String = "SELECT COUNT(*) AS procCount FROM sys.procedures WHERE name = '"
        ''' <summary>
        ''' Counts scalar (FN), inline table-valued (IF) and multi-statement table-valued (TF)
        ''' functions; other kinds of object are not counted.
        ''' </summary>
        Public Const FUNCTION_EXISTENCE_QUERY_SELECT_PART As String = "SELECT COUNT(*) AS fnCount FROM sys.objects WHERE type IN ('FN', 'IF', 'TF') AND name = '"
        ''' <summary>
        ''' Returns one row whose user_version column is 0, so a version read through USER_VERSION
        ''' is always 0.
        ''' </summary>
        Public Const PRAGMA_USER_VERSION_QUERY As String = "SELECT 0 AS user_version"
        Public Const USER_VERSION As String = "user_version"

        Public Const CREATE_TABLE_INIT_PART As String = "CREATE TABLE "
        ''' <summary>
        ''' Example: INSERT INTO Orders VALUES ('a', NULL), with values split by
        ''' FIELD_QUERY_SEPARATOR and closed by QUERY_END. With nothing placed before VALUES, the
        ''' values must follow the table's column order.
        ''' </summary>
        Public Const INSERT_TABLE_INIT_PART As String = "INSERT INTO "
        Public Const INSERT_VALUES_INIT_PART As String = " VALUES ("
        Public Const UPDATE_TABLE_INIT_PART As String = "UPDATE "
        Public Const UPDATE_SET_PART As String = " SET "
        Public Const UPDATE_INDEX_PART As String = " WHERE "
        ''' <summary>
        ''' WHERE_STR and UPDATE_INDEX_PART hold the same text, as do EQUAL and
        ''' FIELD_VALUE_EQUALITY_CHAR. Either builds UPDATE Orders SET Qty = 5 WHERE Id = 1.
        ''' </summary>
        Public Const WHERE_STR As String = " WHERE "
        Public Const AND_STRING As String = " AND "
        Public Const EQUAL As String = " = "
        Public Const FIELD_VALUE_EQUALITY_CHAR As String = " = "
        Public Const FIELD_QUERY_SEPARATOR As String = ", "
        Public Const QUERY_END As String = ")"
        ''' <summary>
        ''' Example: SELECT MAX(Id) FROM Orders. On an empty table the result is a single NULL.
        ''' </summary>
        Public Const MAXID_SELECT_PART As String = "SELECT MAX("
        Public Const MAXID_FROM_PART As String = ") FROM "

        ' Column types of a SQLite table and the SQL Server types they become.
        Public Const INTEGER_TYPE As String = "INTEGER"
        Public Const INT_TYPE As String = "INT"
        Public Const VARCHAR_TYPE As String = "VARCHAR"
        Public Const CHAR_TYPE As String = "CHAR"
        Public Const TEXT_TYPE As String = "TEXT"
        Public Const NUMERIC_TYPE As String = "NUMERIC"
        Public Const DOUBLE_TYPE As String = "DOUBLE"
        Public Const FLOAT_TYPE As String = "FLOAT"
        Public Const REAL_TYPE As String = "REAL"
        Public Const BIT_TYPE As String = "BIT"
        ''' <summary>
        ''' BOOLEAN_TYPE and BIT_TYPE share the text BIT, so a boolean column is created as BIT.
        ''' </summary>
        Public Const BOOLEAN_TYPE As String = "BIT"
        Public Const DATE_TYPE As String = "DATE"
        Public Const DATETIME_TYPE As String = "DATETIME"
        Public Const DECIMAL_TYPE As String = "DECIMAL"

        Public Const DB_LOCKED_STRING As String = "DEADLOCK"
        ''' <summary>
        ''' Prefixes put before an error text in log lines; each names the LocalDbUtilitySQL method
        ''' or step that failed.
        ''' </summary>
        Public Const SQL_CHECK_ERROR_LOG As String = "LocalDbUtilitySQL.OpenDatabase: "
        Public Const DB_CREATION_ERROR As String = "LocalDbUtilitySQL.CreateDataBase: "
        Public Const DB_CREATION_ERROR_LOG As String = "LocalDbUtilitySQL, database not created: "
        Public Const DB_CREATION_ERROR_DESC_SEPARATION_CHAR As String = " : "
        Public Const DB_DATA_FILE_DELETION_ERROR As String = "LocalDbUtilitySQL, database files not deleted: "
        Public Const DB_DATA_FILE_EXISTENCE_ERROR As String = "LocalDbUtilitySQL, database files not checked: "
        Public Const TABLE_EXISTENCE_FAILURE As String = "LocalDbUtilitySQL.DoesTableExist: "
        Public Const VIEW_EXISTENCE_FAILURE As String = "LocalDbUtilitySQL.DoesViewExist: "
        Public Const PROCEDURE_EXISTENCE_FAILURE As String = "LocalDbUtilitySQL.DoesProcedureExist: "
        Public Const FUNCTION_EXISTENCE_FAILURE As String = "LocalDbUtilitySQL.DoesFunctionExist: "
        Public Const INSERT_STR As String = "Insert query: "
        Public Const EXECUTION_END As String = "Execution ended."
        Public Const FAILURE As String = "Failure: "
        Public Const INSERT_FAILURE As String = "insert failed: "
        Public Const UPDATE_FAILURE As String = "LocalDbUtilitySQL, update failed: "
        Public Const MAXID_FAILURE As String = "LocalDbUtilitySQL.GetMaxId: "

    End Class
End Namespace
