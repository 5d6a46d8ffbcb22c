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
End Class

''' <summary>The orders of the day as the local database sees them.</summary>
Public Class Order
    ''' <summary>The server's trading date; day numbers of an order count from it.</summary>
    Public Shared SERVER_DATE As Date = Date.Today
End Class
End Namespace
