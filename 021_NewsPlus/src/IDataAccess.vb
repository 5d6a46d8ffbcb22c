' Declares the contract for a table-oriented data store that the reader's windows can query and
' change. Callers open a data source, work with tables by passing table names, column lists,
' values and conditions as ArrayLists, and then disconnect. Raw SQL text and stored procedures
' bypass the list-based members. Selects return a DataTable, while changes return a Boolean.
Imports System.Collections
Imports System.Data

Public Interface IDataAccess
    Property Is_Stop As Boolean
    Function OpenDatabase(ByVal pstrDataSource As String) As Boolean
    Sub DisConnectDataBase()
    Function SelectMaxID(pTableName As String, pColumnName As String) As Integer
    Function InsertDataIntoTable(pTableName As String, pColumnName As ArrayList, pValues As ArrayList) As Boolean
    Function GetDate(ByVal pstrValue As String) As Date
    Function GetDateValue(ByVal pstrValue As String) As String
    Function GetDateValueFromAnnouncement(ByVal pstrValue As String) As String
    ''' <summary>
    ''' The condition lists are optional and default to Nothing, so a caller may pass only the
    ''' columns and values to set.
    ''' </summary>
    Function UpdateDataIntoTable(pTableName As String, pColumnName As ArrayList, pValues As ArrayList _
                                , Optional pColCondition As ArrayList = Nothing, Optional pConditionValue As ArrayList = Nothing) As Boolean
    ''' <summary>
    ''' The comparison symbol defaults to " = " with a space on each side, so a custom symbol should
    ''' likely keep that spacing.
    ''' </summary>
    Function DeleteRecords(pTableName As String, Optional pColCondition As ArrayList = Nothing, _
                           Optional pConditionValue As ArrayList = Nothing, Optional pstrComparisonSymbol As String = " = ") As Boolean
    ''' <summary>
    ''' The Boolean flag defaults to False, so conditions are combined with OR only when a caller
    ''' asks for it.
    ''' </summary>
    Function SelectDataFromTable(pTableName As String, Optional pColumnName As ArrayList = Nothing, _
                                 Optional pColCondition As ArrayList = Nothing, Optional pConditionValue As ArrayList = Nothing, Optional pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable
    ''' <summary>
    ''' The second argument caps the number of rows returned. The ticker asks for 20 rows ordered by
    ''' "LastUpdateTime Desc".
    ''' </summary>
    Function SelectLimitedRecordFromTable(pTableName As String, pintNoOfRecordToBeSelect As Integer, _
                                          Optional pColumnName As ArrayList = Nothing, Optional pColCondition As ArrayList = Nothing, _
                                          Optional pConditionValue As ArrayList = Nothing, Optional pstrOrderByColumn As String = "", _
                                          Optional ByVal pblnIsORCondition As Boolean = False) As DataTable
    Function FireQuery(pstrQuery As String) As Boolean
    Function FireSelectQuery(pstrQuery As String) As DataTable
    Function SelectDataViaStoreProc(ByVal storeProcName As String) As DataTable

End Interface
