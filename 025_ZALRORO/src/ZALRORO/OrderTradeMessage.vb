' Stores order and trade stream records, with their readable text, as rows of the per-user
' TABLE_ORDER_TRADE_MESSAGES table over a SqlConnection. When asked to check, OpenTable opens the
' user database if needed and creates the table through CreateOrderTradeMessagesTable when it is
' missing. InsertOrderTradeMessage takes the next row id from a shared counter and maps the raw
' record into CurrentOrderTradeMessage with SetOrderMessage or SetTradeMessage. It then converts
' each slot to a SQL literal and runs the insert built by GetInsertQuery. The counter and its user
' are shared by all instances behind one lock, while CurrentOrderTradeMessage belongs to each
' instance.
Imports System.Data.SqlClient
Imports Constants.OrderTradeMessages
Imports Constants.General
Imports InfoRecods
Imports Utilities.LocalDbUtilitySQL
Imports Constants
Imports Constants.Global_Variables
Imports Constants.MessageIdentifiers
Imports Infrastructure
Imports Utilities
Namespace ZALRORO
Public Class OrderTradeMessage
    ''' <summary>
    ''' Numbering starts at 1, so the 20 columns fill indexes 1 to 20 of each 21-element array and
    ''' index 0 is never assigned. Adding a column means changing this enum, _lngMessageArrLength
    ''' and every array builder in the class together, or names, types and values fall out of line.
    ''' </summary>
    Private Enum MESSAGE_COLUMNS
        f_OTMID = 1
        f_OTMUSID
        f_OTMUSBackOfficeId
        f_OTMExchangeId
        f_OTMMarketId
        f_OTMSegmentId
        f_OTMBuySell
        f_OTMMessageType
        f_OTMMessage
        f_OTMCreatedBy
        f_OTMCreatedByLoginId
        f_OTMLastUpdatedBy
        f_OTMLastUpdatedByLoginId
        f_OTMField1
        f_OTMField2
        f_OTMField3
        f_OTMField4
        f_OTMRowState
        f_OTMCreatedAt
        f_OTMLastUpdatedAt
    End Enum
    ''' <summary>
    ''' A second stream code accepted for the trade layout, alongside MESSAGE_TRADE_STREAM.
    ''' </summary>
    Private Const _strTradeStream As String = "M"
    Private Const _strOrderTradeMessagesTableName As String = TABLE_ORDER_TRADE_MESSAGES
    ''' <summary>
    ''' The last id handed out. A value of 0 means the counter is not seeded, so the next insert
    ''' queries GetMaxMessageId first.
    ''' </summary>
    Private Shared _lngMessageId As Integer
    ''' <summary>
    ''' The user whose table seeded the counter. Each user has a separate table, so a different user
    ''' id forces a reseed.
    ''' </summary>
    Private Shared _lngMessageIdUserId As Long
    Private Shared ReadOnly _objMessageIdLock As New Object
    ''' <summary>
    ''' The upper bound for Dim and ReDim, which gives 21 slots (0 to 20). It is also passed to the
    ''' query builders.
    ''' </summary>
    Private Shared _lngMessageArrLength As Int32 = 20
    ''' <summary>
    ''' Holds the latest mapped row as strings, indexed by MESSAGE_COLUMNS. Each SetOrderMessage or
    ''' SetTradeMessage call replaces the whole array.
    ''' </summary>
    Public CurrentOrderTradeMessage() As String
    ''' <summary>
    ''' Each entry is a column name followed by its type suffix, and f_OTMID is marked as the key.
    ''' Returns False when the query builder yields an empty string or anything throws; exceptions
    ''' here are not logged.
    ''' </summary>
    Private Shared Function CreateOrderTradeMessagesTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
        Dim arrColumns(_lngMessageArrLength) As String
        arrColumns(MESSAGE_COLUMNS.f_OTMID) = f_OTMID & DATABASE_COLUMN_KEY
        arrColumns(MESSAGE_COLUMNS.f_OTMUSID) = f_OTMUSID & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMUSBackOfficeId) = f_OTMUSBackOfficeId & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMExchangeId) = f_OTMExchangeId & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMMarketId) = f_OTMMarketId & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMSegmentId) = f_OTMSegmentId & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMBuySell) = f_OTMBuySell & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMMessageType) = f_OTMMessageType & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMMessage) = f_OTMMessage & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedBy) = f_OTMCreatedBy & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = f_OTMCreatedByLoginId & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedBy) = f_OTMLastUpdatedBy & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId) = f_OTMLastUpdatedByLoginId & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMField1) = f_OTMField1 & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMField2) = f_OTMField2 & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMField3) = f_OTMField3 & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMField4) = f_OTMField4 & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMRowState) = f_OTMRowState & DATABASE_COLUMN_NUMERIC_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedAt) = f_OTMCreatedAt & DATABASE_COLUMN_STRING_DATATYPE
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedAt) = f_OTMLastUpdatedAt & DATABASE_COLUMN_STRING_DATATYPE
        Try
            Dim sql As String = GetCreateQuery(TABLE_ORDER_TRADE_MESSAGES, arrColumns, _lngMessageArrLength)

            If Not sql = EMPTY_STRING Then
                Return CreateUserSpecificTable(pobjConnection, plngUserId, sql, DATABASE_TRANSACTION, _strOrderTradeMessagesTableName)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' With pblnCheckTable False it returns True without touching the connection. Otherwise a
    ''' Nothing connection is opened through the ByRef parameter, so the caller gets it back. The
    ''' table is created only when DoesTableExist reports it missing. Exceptions are logged and give
    ''' False.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, EMPTY_STRING)
                End If
                If Not pobjConnection Is Nothing Then
                    If Not DoesTableExist(TABLE_ORDER_TRADE_MESSAGES, pobjConnection) Then
                        Return CreateOrderTradeMessagesTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog(EXCEPTION_OCCURED_DESCRIPTION & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same names and positions as CreateOrderTradeMessagesTable but without type
    ''' suffixes, so the insert columns match the created table.
    ''' </summary>
    Private Shared Function GetOrderTradeColumns() As String()
        Dim arrColumns(_lngMessageArrLength) As String
        arrColumns(MESSAGE_COLUMNS.f_OTMID) = f_OTMID
        arrColumns(MESSAGE_COLUMNS.f_OTMUSID) = f_OTMUSID
        arrColumns(MESSAGE_COLUMNS.f_OTMUSBackOfficeId) = f_OTMUSBackOfficeId
        arrColumns(MESSAGE_COLUMNS.f_OTMExchangeId) = f_OTMExchangeId
        arrColumns(MESSAGE_COLUMNS.f_OTMMarketId) = f_OTMMarketId
        arrColumns(MESSAGE_COLUMNS.f_OTMSegmentId) = f_OTMSegmentId
        arrColumns(MESSAGE_COLUMNS.f_OTMBuySell) = f_OTMBuySell
        arrColumns(MESSAGE_COLUMNS.f_OTMMessageType) = f_OTMMessageType
        arrColumns(MESSAGE_COLUMNS.f_OTMMessage) = f_OTMMessage
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedBy) = f_OTMCreatedBy
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = f_OTMCreatedByLoginId
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedBy) = f_OTMLastUpdatedBy
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId) = f_OTMLastUpdatedByLoginId
        arrColumns(MESSAGE_COLUMNS.f_OTMField1) = f_OTMField1
        arrColumns(MESSAGE_COLUMNS.f_OTMField2) = f_OTMField2
        arrColumns(MESSAGE_COLUMNS.f_OTMField3) = f_OTMField3
        arrColumns(MESSAGE_COLUMNS.f_OTMField4) = f_OTMField4
        arrColumns(MESSAGE_COLUMNS.f_OTMRowState) = f_OTMRowState
        arrColumns(MESSAGE_COLUMNS.f_OTMCreatedAt) = f_OTMCreatedAt
        arrColumns(MESSAGE_COLUMNS.f_OTMLastUpdatedAt) = f_OTMLastUpdatedAt
        Return arrColumns
    End Function
    ''' <summary>
    ''' Returns True only when the insert runs. The record needs at least 80 elements for the order
    ''' layout or 51 for the trade layout, and its creator login id must not be Nothing. If either
    ''' fails, the exception is caught and the method returns False.
    ''' </summary>
    Public Function InsertOrderTradeMessage(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrentOrderTrade() As String, ByVal pstrHumanReadbleMessage As String, ByRef pobjCommand As SqlCommand) As Boolean
        Dim arrValues(_lngMessageArrLength) As String
        Try
            Dim sql As String
            Dim lngCurrentId As Long
            ' Seeding, increment and copy happen under one lock, so concurrent callers cannot
            ' interleave between reading and advancing the counter. Example: with the counter at 0
            ' and a table maximum of 41, the counter becomes 41, then 42, and this row gets 42.
            ' The next call for the same user gets 43 without a query.
            SyncLock _objMessageIdLock
                If _lngMessageId = 0 OrElse _lngMessageIdUserId <> plngUserIdForConnection Then
                    _lngMessageId = GetMaxMessageId(pobjConnection)
                    _lngMessageIdUserId = plngUserIdForConnection
                End If
                _lngMessageId = _lngMessageId + 1
                ' The local copy keeps this row's id fixed even if another thread moves the shared
                ' counter before the insert.
                lngCurrentId = _lngMessageId
            End SyncLock
            ' The id is already taken from the counter at this point, so a record rejected by the
            ' stream check below still advances it.
            Dim strMessageType As String = pstrCurrentOrderTrade(0)
            ' Element 0 selects the layout. Any other stream type inserts nothing and returns
            ' False.
            Select Case strMessageType
                Case MESSAGE_ORDER_STREAM
                    SetOrderMessage(pstrCurrentOrderTrade)
                Case MESSAGE_TRADE_STREAM, _strTradeStream
                    SetTradeMessage(pstrCurrentOrderTrade)
                Case Else
                    Return False
            End Select
            ' Id and readable text are written after the mapping because SetOrderMessage and
            ' SetTradeMessage reallocate the array, which would erase them.
            CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMID) = lngCurrentId
            CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMessage) = pstrHumanReadbleMessage
            Dim arrColumns() As String = GetOrderTradeColumns()
            ' Each slot becomes a SQL literal through the helper for its kind: numeric, string or
            ' date.
            arrValues(MESSAGE_COLUMNS.f_OTMID) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMID))
            arrValues(MESSAGE_COLUMNS.f_OTMUSID) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSID))
            arrValues(MESSAGE_COLUMNS.f_OTMUSBackOfficeId) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSBackOfficeId))
            arrValues(MESSAGE_COLUMNS.f_OTMExchangeId) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMExchangeId))
            arrValues(MESSAGE_COLUMNS.f_OTMMarketId) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMarketId))
            arrValues(MESSAGE_COLUMNS.f_OTMSegmentId) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMSegmentId))
            arrValues(MESSAGE_COLUMNS.f_OTMBuySell) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMBuySell))
            arrValues(MESSAGE_COLUMNS.f_OTMMessageType) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMessageType))
            arrValues(MESSAGE_COLUMNS.f_OTMMessage) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMessage))
            arrValues(MESSAGE_COLUMNS.f_OTMCreatedBy) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedBy))
            ' An empty creator login id falls back to the back-office id. A Nothing value throws
            ' here and the call returns False.
            If CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedByLoginId).Length > 0 Then
                arrValues(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedByLoginId))
            Else
                arrValues(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSBackOfficeId))
            End If
            arrValues(MESSAGE_COLUMNS.f_OTMLastUpdatedBy) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedBy))
            arrValues(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId))
            arrValues(MESSAGE_COLUMNS.f_OTMField1) = GetSQLNumericValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField1))
            arrValues(MESSAGE_COLUMNS.f_OTMField2) = GetSQLITEDateValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField2))
            arrValues(MESSAGE_COLUMNS.f_OTMField3) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField3))
            arrValues(MESSAGE_COLUMNS.f_OTMField4) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField4))
            arrValues(MESSAGE_COLUMNS.f_OTMRowState) = GetSQLStringValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMRowState))
            arrValues(MESSAGE_COLUMNS.f_OTMCreatedAt) = GetSQLITEDateValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedAt))
            arrValues(MESSAGE_COLUMNS.f_OTMLastUpdatedAt) = GetSQLITEDateValue(CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedAt))
            sql = GetInsertQuery(TABLE_ORDER_TRADE_MESSAGES, arrColumns, arrValues, _lngMessageArrLength, True)
            If Not sql = EMPTY_STRING Then
                ' A failed insert resets the counter to 0. The next call then reseeds from the
                ' table's current maximum instead of continuing from an id that was never stored.
                If Not ExecuteInsertQuery(pobjConnection, sql, pobjCommand, False) Then
                    _lngMessageId = 0
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' Returns the scalar from SELECT_LAST_ID_COMMAND on the table. It returns 0 when there is no
    ''' row, the value is DBNull or the query throws, so the first id in an empty table is 1. The
    ''' command is disposed in Finally on every path.
    ''' </summary>
    Private Shared Function GetMaxMessageId(ByRef pobjConnection As SqlConnection) As Long
        Dim objCommand As SqlCommand = Nothing
        Dim objValue As Object
        Try
            objCommand = pobjConnection.CreateCommand
            objCommand.CommandText = SELECT_LAST_ID_COMMAND & TABLE_ORDER_TRADE_MESSAGES
            objValue = objCommand.ExecuteScalar()
            If objValue Is Nothing Then
                Return 0
            End If
            If Not objValue Is DBNull.Value Then
                Return CLng(objValue)
            End If
        Catch ex As Exception
            Return 0
        Finally
            If Not objCommand Is Nothing Then
                objCommand.Dispose()
            End If
            objCommand = Nothing
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' ReDim gives a fresh 21-slot array, so nothing from the previous record remains. Order
    ''' positions up to 79 are read, and position 24 is stored as BuySell. Message type is set to 1
    ''' here, as it is for the trade layout.
    ''' </summary>
    Private Sub SetOrderMessage(ByVal pstrOrderMsg() As String)
        ReDim CurrentOrderTradeMessage(_lngMessageArrLength)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSID) = pstrOrderMsg(19)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSBackOfficeId) = pstrOrderMsg(20)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMExchangeId) = pstrOrderMsg(3)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMarketId) = pstrOrderMsg(4)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMSegmentId) = pstrOrderMsg(5)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMBuySell) = pstrOrderMsg(24)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMessageType) = CStr(1)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedBy) = pstrOrderMsg(69)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = pstrOrderMsg(70)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedBy) = pstrOrderMsg(72)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId) = pstrOrderMsg(73)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField1) = pstrOrderMsg(75)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField2) = pstrOrderMsg(76)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField3) = pstrOrderMsg(77)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField4) = pstrOrderMsg(78)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMRowState) = pstrOrderMsg(79)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedAt) = pstrOrderMsg(71)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedAt) = pstrOrderMsg(74)
    End Sub
    ''' <summary>
    ''' Fills the same slots as SetOrderMessage from trade-layout positions, which reach index 50.
    ''' The creator and update fields come from positions 40 to 50 instead of 69 to 79.
    ''' </summary>
    Private Sub SetTradeMessage(ByVal pstrTradeMessage() As String)
        ReDim CurrentOrderTradeMessage(_lngMessageArrLength)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSID) = pstrTradeMessage(21)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMUSBackOfficeId) = pstrTradeMessage(22)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMExchangeId) = pstrTradeMessage(2)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMarketId) = pstrTradeMessage(3)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMSegmentId) = pstrTradeMessage(4)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMBuySell) = pstrTradeMessage(24)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMMessageType) = CStr(1)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedBy) = pstrTradeMessage(40)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedByLoginId) = pstrTradeMessage(41)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedBy) = pstrTradeMessage(43)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedByLoginId) = pstrTradeMessage(44)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField1) = pstrTradeMessage(46)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField2) = pstrTradeMessage(47)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField3) = pstrTradeMessage(48)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMField4) = pstrTradeMessage(49)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMRowState) = pstrTradeMessage(50)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMCreatedAt) = pstrTradeMessage(42)
        CurrentOrderTradeMessage(MESSAGE_COLUMNS.f_OTMLastUpdatedAt) = pstrTradeMessage(45)
    End Sub
End Class
End Namespace
