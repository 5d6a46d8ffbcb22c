Imports System.Data.SqlClient
Imports Constants
Imports Utilities

Namespace ZALRORO
''' <summary>
''' The order, trade and admin message streams kept in the user's transaction database: each
''' record of a stream ("~" between records, "|" between fields) replaces the row of its id (the
''' first field) in its table, its fields going to the table's columns in their order.
''' </summary>
Friend Module StreamRows
    Friend Function StoreStream(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long, ByVal pstrAppPath As String, _
                                ByVal pstrTable As String, ByVal pstrStream As String) As Boolean
        If pobjConnection Is Nothing AndAlso Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserId, DATABASE_TRANSACTION, pstrAppPath) Then Return False
        If Not LocalDbUtilitySQL.DoesTableExist(pstrTable, pobjConnection) Then Return False
        Dim lstrColumns As New List(Of String)
        Using lobjCommand As SqlCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT TOP 0 * FROM " & pstrTable
            Using lobjReader As SqlDataReader = lobjCommand.ExecuteReader
                For lintIndex As Integer = 0 To lobjReader.FieldCount - 1
                    lstrColumns.Add(lobjReader.GetName(lintIndex))
                Next
            End Using
        End Using
        For Each lstrRecord As String In pstrStream.Split("~"c)
            Dim lstrFields As String() = lstrRecord.Split("|"c)
            If lstrRecord.Trim.Length = 0 OrElse lstrFields(0).Trim.Length = 0 Then Continue For
            Dim lintCount As Integer = Math.Min(lstrFields.Length, lstrColumns.Count)
            Using lobjCommand As SqlCommand = pobjConnection.CreateCommand
                lobjCommand.CommandText = "DELETE FROM " & pstrTable & " WHERE " & lstrColumns(0) & " = @p0; INSERT INTO " & pstrTable & _
                    " (" & String.Join(", ", lstrColumns.Take(lintCount)) & ") VALUES (" & _
                    String.Join(", ", Enumerable.Range(0, lintCount).Select(Function(i) "@p" & i)) & ")"
                For lintIndex As Integer = 0 To lintCount - 1
                    lobjCommand.Parameters.AddWithValue("@p" & lintIndex, lstrFields(lintIndex))
                Next
                lobjCommand.ExecuteNonQuery()
            End Using
        Next
        Return True
    End Function
End Module

Partial Public Class Order
    ''' <summary>The folder of the user's local databases; the main window sets it before each write.</summary>
    Public Shared mstrAppPath As String = System.Windows.Forms.Application.StartupPath
    ''' <summary>Raised with the text of an order that was stored, for the main window's messages.</summary>
    Public Event OrderMessage(ByVal pstrMessage As String)
    ''' <summary>Whether the data comes through the library windows' data object (kept for the caller).</summary>
    Public Property GetDataForStocks As Boolean

    ''' <summary>Stores the orders of an order stream in the local orders table.</summary>
    Public Function SetOrder(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long, ByVal pstrStream As String) As Boolean
        If Not StoreStream(pobjConnection, plngUserId, mstrAppPath, TABLE_ORDERS, pstrStream) Then Return False
        RaiseEvent OrderMessage(pstrStream)
        Return True
    End Function
End Class

Partial Public Class Trade
    Public Property GetDataForStocks As Boolean

    ''' <summary>Stores the trades of a trade stream in the local trades table.</summary>
    Public Function SetTrade(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long, ByVal pstrStream As String) As Boolean
        Return StoreStream(pobjConnection, plngUserId, mstrAppPath, TABLE_TRADES, pstrStream)
    End Function
End Class

''' <summary>The admin (broadcast) messages of the day as the local database keeps them.</summary>
Public Class BroadcastMessage
    Public Function SetBroadcastMessage(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long, ByVal pstrStream As String) As Boolean
        Return StoreStream(pobjConnection, plngUserId, Trade.mstrAppPath, TABLE_BROADCAST_MESSAGES, pstrStream)
    End Function
End Class
End Namespace
