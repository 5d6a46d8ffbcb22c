''' <summary>
''' Texts of LocalDbUtility: the parts of the SQLite connection string and of the queries it
''' builds, the names of its own tables, and the prefixes of its log lines.
''' </summary>
Public NotInheritable Class ConstantsLocalDb

    ''' <summary>
    ''' The private constructor leaves the class usable only through its constants.
    ''' </summary>
    Private Sub New()
    End Sub

    ' "Data Source=<StartupPath>\<file>.db;Version=3;New=True;Password=<password>;UTF8Encoding=True"
    Public Const ENCODING_CONNECTION_STRING_1 As String = "Data Source="
    Public Const ENCODING_CONNECTION_STRING_2 As String = "\"
    Public Const ENCODING_CONNECTION_STRING_3 As String = ".db;Version=3;New=True;Password="
    Public Const ENCODING_CONNECTION_STRING_4 As String = ";UTF8Encoding=True;"
    Public Const DB_PASSWORD As String = "LocalDb"
    Public Const DB_EXTENSION As String = ".db"
    Public Const SLASH As String = "\"

    Public Const TABLE_USER_MASTER As String = "UserMaster"
    ''' <summary>
    ''' Name is the primary key, so UserMaster holds at most one Value per name.
    ''' </summary>
    Public Const QUERY_CREATE_TABLE_FOR_USER_MASTER As String = "CREATE TABLE UserMaster (Name VARCHAR(100) PRIMARY KEY, Value TEXT)"
    Public Const QUERY_GET_DATABASE_DETAILS As String = "SELECT type, name, tbl_name FROM sqlite_master"
    Public Const QUERY_SELECT_FOR_MIGRATION As String = "SELECT * FROM "
    ''' <summary>
    ''' The text ends inside an open quote, so the name and QUERY_SINGLE_QUOTE must follow: for
    ''' Orders, the query ends with name = 'Orders'.
    ''' </summary>
    Public Const QUERY_COUNT_FROM_SQLITE_MASTER As String = "SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = '"
    Public Const QUERY_COUNT_FROM_SQLITE_MASTER_FOR_VIEW As String = "SELECT COUNT(*) FROM sqlite_master WHERE type = 'view' AND name = '"
    Public Const QUERY_SINGLE_QUOTE As String = "'"
    ''' <summary>
    ''' A column, QUERY_SELECT_FROM and a table complete it: column Id and table Orders give SELECT
    ''' MAX(Id) FROM Orders.
    ''' </summary>
    Public Const QUERY_GET_MAX_ID_FROM_TABLE As String = "SELECT MAX("
    Public Const QUERY_SELECT_FROM As String = ") FROM "
    Public Const QUERY_WHERE_WITHOUT_SPACE As String = " WHERE "
    Public Const QUERY_CREATE_TABLE As String = "CREATE TABLE "
    ''' <summary>
    ''' Together with QUERY_FIRST_PARAN, QUERY_COMMA, QUERY_SECOND_PARAN and QUERY_LAST_PARAN, this
    ''' spells INSERT INTO Orders (A, B) VALUES (1, 2).
    ''' </summary>
    Public Const QUERY_INSERT_INTO As String = "INSERT INTO "
    ''' <summary>
    ''' With QUERY_SET, QUERY_EQUAL and QUERY_WHERE, it spells UPDATE Orders SET A = 1 WHERE Id = 2.
    ''' </summary>
    Public Const QUERY_UPDATE_TABLE As String = "UPDATE "
    Public Const QUERY_SET As String = " SET "
    Public Const QUERY_WHERE As String = " WHERE "
    Public Const QUERY_AND As String = " AND "
    Public Const QUERY_EQUAL As String = " = "
    Public Const QUERY_COMMA As String = ", "
    Public Const QUERY_FIRST_PARAN As String = " ("
    Public Const QUERY_SECOND_PARAN As String = ") VALUES ("
    Public Const QUERY_LAST_PARAN As String = ")"
    Public Const QUERY_SECOND_PARA_BRACE As String = ") VALUES ("
    Public Const QUERY_END_BRACE As String = ")"
    Public Const QUERY_END As String = ""
    ''' <summary>
    ''' Written unquoted, so the column gets SQL NULL rather than the text NULL.
    ''' </summary>
    Public Const QUERY_NULL_VALUE As String = "NULL"

    ' Column types, as the upper-cased start of a declared type.
    Public Const QUERY_TEXT As String = "TEXT"
    ''' <summary>
    ''' A start also matches longer names: INTEGER starts with INT, and VARCHAR(100) upper-cased
    ''' starts with VARCHAR.
    ''' </summary>
    Public Const QUERY_INT As String = "INT"
    Public Const QUERY_REAL As String = "REAL"
    Public Const QUERY_BOOL As String = "BOOLEAN"
    Public Const QUERY_CHAR As String = "CHAR"
    Public Const QUERY_CURRENCY As String = "CURRENCY"
    Public Const QUERY_VARCHAR As String = "VARCHAR"
    Public Const QUERY_DATE As String = "DATE"
    ''' <summary>
    ''' TIMESTAMP also starts with TIME, and DATETIME starts with DATE, so which constant such a
    ''' column matches depends on the order in which they are tested.
    ''' </summary>
    Public Const QUERY_TIME As String = "TIME"
    Public Const QUERY_TIMESTAMP As String = "TIMESTAMP"

    ''' <summary>
    ''' Prefixes of log lines that name the LocalDbUtility method that failed; those ending in
    ''' table, view, connection or query are followed by that item.
    ''' </summary>
    Public Const ERROR_FROM_GETSTRINGVALUE As String = "LocalDbUtility.GetStringValue: "
    Public Const ERROR_POINT_2 As String = "LocalDbUtility.GetDataBaseDetails: "
    Public Const ERROR_POINT_5 As String = "LocalDbUtility.DoesTableExist, table: "
    Public Const ERROR_POINT_6 As String = "LocalDbUtility.DoesTableExist, connection: "
    Public Const ERROR_POINT_7 As String = "LocalDbUtility.DoesViewExist, view: "
    Public Const ERROR_POINT_8 As String = "LocalDbUtility.DoesViewExist, connection: "
    Public Const ERROR_POINT_9 As String = "LocalDbUtility.ExecuteInsertQuery, query: "
    Public Const ERROR_POINT_10 As String = "LocalDbUtility.ExecuteInsertQuery: "
    Public Const ERROR_POINT_11 As String = "LocalDbUtility.ExecuteUpdateQuery, query: "
    Public Const ERROR_POINT_12 As String = "LocalDbUtility.ExecuteUpdateQuery: "
    Public Const ERROR_POINT_14 As String = "LocalDbUtility.GetMaxId: "

End Class
