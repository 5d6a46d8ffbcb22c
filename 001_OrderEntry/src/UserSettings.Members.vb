''' <summary>
''' Members that the files of UserSettings use and no file declares.
''' </summary>
Partial Public Class UserSettings

    ''' <summary>The server database that the user's screen columns are copied from (as modMDI copies them).</summary>
    Public Shared DatabaseUserScreenColumns As String = "UserScreenFields_Express"

    ''' <summary>The value of an order setting that is not set: the order screens read "NA" as no limit.</summary>
    Friend Const DefaultOrderSettingValue As String = "NA"

    Friend Const EndSymbolOfValue As String = ")"

    ''' <summary>The user settings table and its columns, as the SQL Server store (UserSettingsSQL) names them, and the order settings table.</summary>
    Friend Shared ReadOnly FixedData As New FixedDataTables
    Friend NotInheritable Class FixedDataTables
        Public ReadOnly UserSettings As New FixedDataUserSettings
    End Class
    Friend NotInheritable Class FixedDataUserSettings
        Public ReadOnly UserSettingTable As String = "USERSETTINGS"
        Public ReadOnly UserSettingColumnName_Key As String = "KEY"
        Public ReadOnly UserSettingColumnName_Value As String = "VALUE"
        Public ReadOnly KeytoOrdsettingTransactionCode As String = "KEYTOORDSETTINGTRANSACTIONCODE"
    End Class

    ''' <summary>The order settings in memory, by their key: those the program reads at the login (gstrOrdSettings).</summary>
    Friend Shared ReadOnly Property hmOrderSettings As Hashtable
        Get
            Return gstrOrdSettings
        End Get
    End Property

    ' The words of the statements the store builds: SELECT col FROM table WHERE col = 'key', UPDATE table SET col = 'value' WHERE col = 'key', INSERT INTO table (cols) VALUES (values).
    Friend Const OrderSettingsStartIndex As String = " WHERE "

    Friend Shared ReadOnly SQLInsertIntoOrderSettings As String = "INSERT INTO " & FixedData.UserSettings.KeytoOrdsettingTransactionCode & " ("

    Friend Const SQLSelectForValuebasedOnKey As String = "SELECT * FROM "

    Friend Const SQLSelectForValueExistence As String = "SELECT "

    Friend Const SQLSetClause As String = " SET "

    Friend Const SQLUpdateClause As String = "UPDATE "

    Friend Const StartSymbolOfValue As String = ") VALUES ("

    Friend Const WhereClauseForUpdate As String = "' WHERE "

    Friend Const WhereClauseMustConditionAndClause As String = " FROM "

    Friend Const WhereClauseMustConditionEqualsToValue As String = " = '"

    Friend Shared WhereClauseNotEqualToHashTable As Object

    Friend Shared WhereClauseNotEqualToValue As Object

End Class
