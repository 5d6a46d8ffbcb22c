' Static facade that routes every RSS data operation to one shared IDataAccess backend, chosen
' once from the Is_DatabaseSQL application setting. Each public method checks whether that backend
' exists and, if not, builds and opens it through ConnectDataBase and InitializeDatabase with the
' fixed "RSS" source, then forwards its arguments unchanged and returns the backend's result. The
' backend lives in a shared field for the whole process, so all callers share one connection
' object.
Imports System.Configuration

Public Class RSSDataAccessLayer
    ''' <summary>
    ''' Holds the backend once created; DisConnectDataBase does not clear it, so later calls skip
    ''' ConnectDataBase and reuse the same object without reopening it.
    ''' </summary>
    Private Shared DataAccessObject As IDataAccess
    Private Shared Is_DatabaseSQL As Boolean
    ''' <summary>
    ''' The only source name passed to OpenDatabase, through ConnectDataBase.
    ''' </summary>
    Private Shared DataSource As String = "RSS"

    ''' <summary>
    ''' The Boolean from OpenDatabase is returned here, but the forwarding methods below discard it
    ''' and call the backend either way.
    ''' </summary>
    Private Shared Function ConnectDataBase() As Boolean
        Return InitializeDatabase(DataSource)
    End Function

    ''' <summary>
    ''' Does nothing when no backend has been created yet.
    ''' </summary>
    Public Shared Sub DisConnectDataBase()
        If DataAccessObject IsNot Nothing Then
            DataAccessObject.DisConnectDataBase()
        End If
    End Sub

    ''' <summary>
    ''' The backend is chosen only on the first call; later calls skip the setting lookup and just
    ''' open the existing object again.
    ''' </summary>
    Private Shared Function InitializeDatabase(ByVal pstrDataSource As String) As Boolean
        If DataAccessObject Is Nothing Then
            Dim _appSettings As AppSettingsReader = New AppSettingsReader
            ' AppSettingsReader throws when the key is missing or its value does not convert to
            ' Boolean, so the setting must be present before any data call.
            Is_DatabaseSQL = CType(_appSettings.GetValue("Is_DatabaseSQL", GetType(Boolean)), Boolean)
            ' True selects the SQLDataAccess instance; False selects the SQLiteDataAccess
            ' instance.
            If Is_DatabaseSQL Then
                DataAccessObject = SQLDataAccess.GetInstance
            Else
                DataAccessObject = SQLiteDataAccess.GetInstance
            End If
        End If

        Return DataAccessObject.OpenDatabase(pstrDataSource)
    End Function

    ''' <summary>
    ''' This lazy-connect check followed by forwarding is the same in every data method below, so
    ''' any of them may be the first call.
    ''' </summary>
    Public Shared Function SelectMaxID(ByVal pTableName As String, ByVal pColumnName As String) As Integer
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.SelectMaxID(pTableName, pColumnName)
    End Function

    Public Shared Function InsertDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList) As Boolean
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.InsertDataIntoTable(pTableName, pColumnName, pValues)
    End Function

    Public Shared Function GetDateValue(ByVal pstrValue As String) As String
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.GetDateValue(pstrValue)
    End Function

    Public Shared Function GetDate(ByVal pstrDate As String) As DateTime
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.GetDate(pstrDate)
    End Function

    Public Shared Function GetDateValueFromAnnouncement(ByVal pstrDate As String) As String
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.GetDateValueFromAnnouncement(pstrDate)
    End Function

    ''' <summary>
    ''' Both condition lists default to Nothing and are passed through as is; the backend decides
    ''' how a missing condition is handled.
    ''' </summary>
    Public Shared Function UpdateDataIntoTable(ByVal pTableName As String, ByVal pColumnName As ArrayList, ByVal pValues As ArrayList, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing) As Boolean
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.UpdateDataIntoTable(pTableName, pColumnName, pValues, pColCondition, pConditionValue)
    End Function

    ''' <summary>
    ''' The comparison symbol defaults to " = " with surrounding spaces and is handed to the backend
    ''' with the condition lists.
    ''' </summary>
    Public Shared Function DeleteRecords(ByVal pTableName As String, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrComparisonSymbol As String = " = ") As Boolean
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.DeleteRecords(pTableName, pColCondition, pConditionValue, pstrComparisonSymbol)
    End Function

    ''' <summary>
    ''' Column list, conditions, order column and the OR flag are all optional and forwarded without
    ''' any checks here.
    ''' </summary>
    Public Shared Function SelectDataFromTable(ByVal pTableName As String, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.SelectDataFromTable(pTableName, pColumnName, pColCondition, pConditionValue, pstrOrderByColumn, pblnIsORCondition)
    End Function

    Public Shared Function SelectDataViaStoreProc(ByVal storeProcName As String) As DataTable
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.SelectDataViaStoreProc(storeProcName)
    End Function

    ''' <summary>
    ''' The record count is passed straight through; no range check happens in this layer.
    ''' </summary>
    Public Shared Function SelectLimitedRecordFromTable(ByVal pTableName As String, ByVal pintNoOfRecordToBeSelect As Integer, Optional ByVal pColumnName As ArrayList = Nothing, Optional ByVal pColCondition As ArrayList = Nothing, Optional ByVal pConditionValue As ArrayList = Nothing, Optional ByVal pstrOrderByColumn As String = "", Optional ByVal pblnIsORCondition As Boolean = False) As DataTable
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.SelectLimitedRecordFromTable(pTableName, pintNoOfRecordToBeSelect, pColumnName, pColCondition, pConditionValue, pstrOrderByColumn, pblnIsORCondition)
    End Function

    ''' <summary>
    ''' Raw query text reaches the backend unchanged, and this method is callable only from inside
    ''' this class.
    ''' </summary>
    Private Shared Function FireQuery(ByVal pstrQuery As String) As Boolean
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.FireQuery(pstrQuery)
    End Function

    Private Shared Function FireSelectQuery(ByVal pstrQuery As String) As DataTable
        If DataAccessObject Is Nothing Then
            ConnectDataBase()
        End If
        Return DataAccessObject.FireSelectQuery(pstrQuery)
    End Function

    ''' <summary>
    ''' Unlike the methods above, this property does not connect first, so a data call must already
    ''' have created the backend.
    ''' </summary>
    Public Shared Property IS_Stop() As Boolean
        Get
            Return DataAccessObject.Is_Stop
        End Get
        Set(ByVal value As Boolean)
            DataAccessObject.Is_Stop = value
        End Set
    End Property
End Class
