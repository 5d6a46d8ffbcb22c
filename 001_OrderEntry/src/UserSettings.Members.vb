''' <summary>
''' Members that the files of UserSettings use and no file declares.
''' </summary>
Partial Public Class UserSettings

    Friend DefaultOrderSettingValue As Object

    Friend EndSymbolOfValue As Object

    Friend FixedData As Object

    Friend hmOrderSettings As Object

    Friend OrderSettingsStartIndex As Object

    Friend SQLInsertIntoOrderSettings As Object

    Friend SQLSelectForValuebasedOnKey As Object

    Friend SQLSelectForValueExistence As Object

    Friend SQLSetClause As Object

    Friend SQLUpdateClause As Object

    Friend StartSymbolOfValue As Object

    Friend WhereClauseForUpdate As Object

    Friend WhereClauseMustConditionAndClause As Object

    Friend WhereClauseMustConditionEqualsToValue As Object

    Friend WhereClauseNotEqualToHashTable As Object

    Friend WhereClauseNotEqualToValue As Object

End Class
