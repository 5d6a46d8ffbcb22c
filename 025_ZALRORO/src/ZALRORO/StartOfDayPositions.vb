Imports System.Data.SqlClient
Imports Constants
Imports Utilities

Namespace ZALRORO
''' <summary>
''' The positions carried into the day. The server's download (EndOfDay) is stored row by row in the
''' start of day table; the screens keep the carried buy and sell quantities and amounts of each
''' scrip in memory under the key parts they give, and read them back the same way.
''' </summary>
Public Class StartOfDayPositions

    ''' <summary>Carried buy and sell quantities and amounts of one scrip.</summary>
    Public Structure SDvalues
        Public SDBuyQuantity As Long
        Public SDBuyAmount As Long
        Public SDSellQuantity As Long
        Public SDSellAmount As Long
    End Structure

    ''' <summary>Where the screens keep the start of day database.</summary>
    Public Shared DBPath As String = String.Empty
    Private Shared ReadOnly mobjValues As New Dictionary(Of String, SDvalues)
    Private mlngSDId As Long

    ''' <summary>Id of the last row stored by SetStartOfDayPositions; the next download starts after it.</summary>
    Public ReadOnly Property SDId() As Long
        Get
            Return mlngSDId
        End Get
    End Property

    Public Shared Sub storeSDBSQtyNAmnt(ByVal pstrKey1 As String, ByVal pstrKey2 As String, ByVal pstrKey3 As String, ByVal pstrKey4 As String,
                                        ByVal plngBuyQuantity As Long, ByVal plngBuyAmount As Long, ByVal plngSellQuantity As Long, ByVal plngSellAmount As Long,
                                        ByVal pstrKey5 As String, ByVal pstrKey6 As String)
        Dim objValues As SDvalues
        objValues.SDBuyQuantity = plngBuyQuantity
        objValues.SDBuyAmount = plngBuyAmount
        objValues.SDSellQuantity = plngSellQuantity
        objValues.SDSellAmount = plngSellAmount
        SyncLock mobjValues
            mobjValues(GetKey(pstrKey1, pstrKey2, pstrKey3, pstrKey4, pstrKey5, pstrKey6)) = objValues
        End SyncLock
    End Sub

    ''' <summary>A scrip with nothing carried gives zeros.</summary>
    Public Shared Function getSDBSQtyNAmnt(ByVal pstrKey1 As String, ByVal pstrKey2 As String, ByVal pstrKey3 As String,
                                           ByVal pstrKey4 As String, ByVal pstrKey5 As String, ByVal pstrKey6 As String) As SDvalues
        Dim objValues As SDvalues
        SyncLock mobjValues
            mobjValues.TryGetValue(GetKey(pstrKey1, pstrKey2, pstrKey3, pstrKey4, pstrKey5, pstrKey6), objValues)
        End SyncLock
        Return objValues
    End Function

    Private Shared Function GetKey(ByVal ParamArray parrKeys() As String) As String
        Return String.Join(KEY_SEPERATOR, parrKeys)
    End Function

    ''' <summary>
    ''' Stores the rows of one download in the start of day table, a new row for a new id and an update
    ''' for a known one. The rows follow the reply's status record, their fields in the order of
    ''' StartOfDayPositionBean: id, user, contract, net amount, net position.
    ''' </summary>
    Public Sub SetStartOfDayPositions(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrStream As String)
        Dim objRecords As New RecordSplitter.RecordHelper(pstrStream)
        If pobjConnection Is Nothing Then LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION)
        If Not LocalDbUtilitySQL.DoesTableExist(TABLE_START_OF_DAY_POSITIONS, pobjConnection) Then
            Using objCreate As SqlCommand = pobjConnection.CreateCommand
                objCreate.CommandText = "CREATE TABLE " & TABLE_START_OF_DAY_POSITIONS & " (" & StartOfDayPositionBean.f_Id & " BIGINT PRIMARY KEY, " &
                    StartOfDayPositionBean.f_UsId & " BIGINT, " & StartOfDayPositionBean.f_CnId & " BIGINT, " &
                    StartOfDayPositionBean.f_NetAmount & " NUMERIC(20, 4), " & StartOfDayPositionBean.f_NetPosition & " BIGINT)"
                objCreate.ExecuteNonQuery()
            End Using
        End If
        For intRecord As Integer = 1 To objRecords.getRecords.Length - 1
            If String.IsNullOrWhiteSpace(objRecords.getField(intRecord, 0)) Then Continue For
            Using objCommand As SqlCommand = pobjConnection.CreateCommand
                objCommand.CommandText = "UPDATE " & TABLE_START_OF_DAY_POSITIONS & " SET " & StartOfDayPositionBean.f_UsId & " = @UsId, " &
                    StartOfDayPositionBean.f_CnId & " = @CnId, " & StartOfDayPositionBean.f_NetAmount & " = @NetAmount, " &
                    StartOfDayPositionBean.f_NetPosition & " = @NetPosition WHERE " & StartOfDayPositionBean.f_Id & " = @Id; " &
                    "IF @@ROWCOUNT = 0 INSERT INTO " & TABLE_START_OF_DAY_POSITIONS & " VALUES (@Id, @UsId, @CnId, @NetAmount, @NetPosition)"
                objCommand.Parameters.AddWithValue("@Id", CLng(objRecords.getField(intRecord, 0)))
                objCommand.Parameters.AddWithValue("@UsId", CLng(objRecords.getField(intRecord, 1)))
                objCommand.Parameters.AddWithValue("@CnId", CLng(objRecords.getField(intRecord, 2)))
                objCommand.Parameters.AddWithValue("@NetAmount", CDec(objRecords.getField(intRecord, 3)))
                objCommand.Parameters.AddWithValue("@NetPosition", CLng(objRecords.getField(intRecord, 4)))
                objCommand.ExecuteNonQuery()
            End Using
            mlngSDId = CLng(objRecords.getField(intRecord, 0))
        Next
    End Sub
End Class

''' <summary>The current market price table that a margin position updates, and the last traded prices kept by scrip.</summary>
Public Class CurrentMarketByPrice
    Public Structure structLTPValues
        Public LTP As Decimal
        Public ClosePrice As Decimal
    End Structure

    Public Shared mobjLTPDataHash As New Hashtable

    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        If pobjConnection Is Nothing Then LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION)
        If LocalDbUtilitySQL.DoesTableExist(TABLE_CURRENT_MARKET_PRICE, pobjConnection) Then Return True
        Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, "CREATE TABLE " & TABLE_CURRENT_MARKET_PRICE & " (" &
            CurrentMarketBean.f_ExId & " INT, " & CurrentMarketBean.f_MarketId & " INT, " & CurrentMarketBean.f_UsId & " BIGINT, " &
            CurrentMarketBean.f_MarginPosition & " VARCHAR(30))", DATABASE_TRANSACTION, TABLE_CURRENT_MARKET_PRICE)
    End Function

    ''' <summary>The key of a scrip in mobjLTPDataHash: token, exchange and market joined by hyphens, as the order windows look it up.</summary>
    Private Shared Function GetLTPKey(ByVal pstrToken As String, ByVal pstrExchange As String, ByVal pstrMarket As String) As String
        Return String.Join("-", pstrToken.Trim, pstrExchange.Trim, pstrMarket.Trim)
    End Function

    ''' <summary>
    ''' The last traded and close price kept for a scrip; zeros when none has arrived. The windows hand
    ''' in their price store (a connection, a path or a table) and mode flag; the prices are the ones
    ''' kept here.
    ''' </summary>
    Public Shared Function GetLTP(ByVal pobjSource As Object, ByVal plngUserId As Long, ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrToken As String, ByVal pblnFlag As Boolean) As structLTPValues
        Dim objValue As Object
        SyncLock mobjLTPDataHash.SyncRoot
            objValue = mobjLTPDataHash(GetLTPKey(pstrToken, pstrExchange, pstrMarket))
        End SyncLock
        If objValue Is Nothing Then Return New structLTPValues
        Return CType(objValue, structLTPValues)
    End Function

    ''' <summary>
    ''' Keeps the price of one broadcast split on "|": exchange in part 2, market in part 3, token in
    ''' part 4, last traded price in part 8 and, when given, close price in part 47.
    ''' </summary>
    Public Sub SaveLTP_FromBroadCast(ByVal pobjSource As Object, ByVal plngUserId As Long, ByVal pstrValues() As String)
        Dim objLTP As structLTPValues
        objLTP.LTP = CDec(pstrValues(8))
        If pstrValues.Length > 47 AndAlso Not String.IsNullOrWhiteSpace(pstrValues(47)) Then objLTP.ClosePrice = CDec(pstrValues(47))
        SyncLock mobjLTPDataHash.SyncRoot
            mobjLTPDataHash(GetLTPKey(pstrValues(4), pstrValues(2), pstrValues(3))) = objLTP
        End SyncLock
    End Sub
End Class

''' <summary>The orders of the day as the local database sees them.</summary>
Partial Public Class Order
    ''' <summary>The server's trading date; day numbers of an order count from it.</summary>
    Public Shared SERVER_DATE As Date = Date.Today

    ''' <summary>Opens the user's transaction database when the connection is not there yet; with pblnCheckTable also says whether the orders table exists.</summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pobjConnection Is Nothing Then LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath)
            Return Not pblnCheckTable OrElse (pobjConnection IsNot Nothing AndAlso LocalDbUtilitySQL.DoesTableExist(TABLE_ORDERS, pobjConnection))
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error at Order.OpenTable: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>The ids of the orders held in the local orders table, joined by commas.</summary>
    Public Shared Function GetOrderIdsToBeDisplayed(ByRef pobjConnection As SqlConnection) As String
        Dim lstrIds As New List(Of String)
        Using objCommand As SqlCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT " & OrderBean.f_Id & " FROM " & TABLE_ORDERS
            Using objReader As SqlDataReader = objCommand.ExecuteReader
                While objReader.Read
                    lstrIds.Add(CStr(objReader.GetValue(0)))
                End While
            End Using
        End Using
        Return String.Join(",", lstrIds)
    End Function

    ''' <summary>
    ''' One order of the local orders table in the layout of the server's list replies: the status
    ''' record (0, no message, row count), the column names, three empty header records, then the row.
    ''' </summary>
    Public Function GetPreEditOrderUsingOrderId(ByRef pobjConnection As SqlConnection, ByVal plngOrderId As Long) As String
        Return PreEditRecord(pobjConnection, TABLE_ORDERS, OrderBean.f_Id, plngOrderId)
    End Function

    ''' <summary>The row of a local table with the given id, in the layout of GetPreEditOrderUsingOrderId.</summary>
    Friend Shared Function PreEditRecord(ByRef pobjConnection As SqlConnection, ByVal pstrTable As String, ByVal pstrIdColumn As String, ByVal plngId As Long) As String
        Dim objTable As New DataTable
        Using objCommand As SqlCommand = pobjConnection.CreateCommand
            objCommand.CommandText = "SELECT * FROM " & pstrTable & " WHERE " & pstrIdColumn & " = @Id"
            objCommand.Parameters.AddWithValue("@Id", plngId)
            Using objAdapter As New SqlDataAdapter(objCommand)
                objAdapter.Fill(objTable)
            End Using
        End Using
        Dim lstrRecords As New List(Of String) From {"0||" & objTable.Rows.Count,
            String.Join("|", objTable.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)), "", "", ""}
        For Each objRow As DataRow In objTable.Rows
            lstrRecords.Add(String.Join("|", objRow.ItemArray.Select(Function(v) Convert.ToString(v))))
        Next
        Return String.Join("~", lstrRecords)
    End Function
End Class

''' <summary>The trades of the day as the local database sees them.</summary>
Partial Public Class Trade
    ''' <summary>The folder of the user's local databases; the main window sets it before each write.</summary>
    Public Shared mstrAppPath As String = System.Windows.Forms.Application.StartupPath

    ''' <summary>Opens the user's transaction database when the connection is not there yet; with pblnCheckTable also says whether the trades table exists.</summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Return Order.OpenTable(pobjConnection, plngUserIdForConnection, mstrAppPath) AndAlso
            (Not pblnCheckTable OrElse LocalDbUtilitySQL.DoesTableExist(TABLE_TRADES, pobjConnection))
    End Function

    ''' <summary>One trade of the local trades table, in the layout of the server's list replies.</summary>
    Public Function GetPreEditTradeUsingTradeId(ByRef pobjConnection As SqlConnection, ByVal plngTradeId As Long) As String
        Return Order.PreEditRecord(pobjConnection, TABLE_TRADES, TradeBean.f_Id, plngTradeId)
    End Function
End Class
End Namespace
