''' <summary>
''' Members that the files of UserSettings use and no file declares.
''' </summary>
Partial Public Class UserSettings

    ''' <summary>The server database that the user's screen columns are copied from (as modMDI copies them).</summary>
    Public Shared DatabaseUserScreenColumns As String = "UserScreenFields_Express"

    Friend Shared DefaultOrderSettingValue As Object

    Friend Shared EndSymbolOfValue As Object

    Friend Shared FixedData As Object

    Friend Shared hmOrderSettings As Object

    Friend Shared OrderSettingsStartIndex As Object

    Friend Shared SQLInsertIntoOrderSettings As Object

    Friend Shared SQLSelectForValuebasedOnKey As Object

    Friend Shared SQLSelectForValueExistence As Object

    Friend Shared SQLSetClause As Object

    Friend Shared SQLUpdateClause As Object

    Friend Shared StartSymbolOfValue As Object

    Friend Shared WhereClauseForUpdate As Object

    Friend Shared WhereClauseMustConditionAndClause As Object

    Friend Shared WhereClauseMustConditionEqualsToValue As Object

    Friend Shared WhereClauseNotEqualToHashTable As Object

    Friend Shared WhereClauseNotEqualToValue As Object

End Class
