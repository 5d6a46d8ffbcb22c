' Makes sure a user's margin position table is in its expected form on a SQL Server connection,
' opening the user-specific transaction database when no connection is passed. The four-argument
' overload checks two table names. When the first is missing but the second is present, it drops
' the table through MarginPosition.DropTable and returns what the two-argument overload reports
' when it recreates the table with CreateUserSpecificTable. Exceptions are logged and turned into
' False.
Imports System.Data.SqlClient
Imports Constants
Imports RecordSplitter
Imports Utilities.UtilitiesHelper
Imports Utilities.LocalDbUtilitySQL
Imports Finisar.SQLite
Imports Infrastructure

Namespace LocalDatabase
Module LocalTables

    Public mobjEMSUtility As UtilityEMS
    Public mobjScriptUtility As UtilityScript
    Public mobjLoginDetails As UtilityLoginDetails
    Public mobjConnParameters As UtilityConnParameters
    Public mobjSQLiteConnection As SQLiteConnection

    Public mintMaxRetries As Integer = 5
    Public mintRetryDelay As Integer = 1000

    Public Function CheckMarginPositionTable(ByRef pobjConnection As SqlConnection, plngUserId As Long, pstrAppPath As String, pblnCheckTable As Boolean) As Boolean
        Try
            If pblnCheckTable Then
                ' pobjConnection is ByRef, so a connection opened here is handed back to the
                ' caller.
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserId, DATABASE_TRANSACTION, pstrAppPath, a.r.푝)
                If pobjConnection IsNot Nothing Then

                    ' Recreation happens only in this one mixed state. Any other combination
                    ' counts as correct and returns True.
                    If Not DoesTableExist(a.r.푡풃, pobjConnection) AndAlso DoesTableExist(a.r.푡풉, pobjConnection) Then
                        Call ZALRORO.MarginPosition.DropTable(pobjConnection, plngUserId)
                        Return CheckMarginPositionTable(pobjConnection, plngUserId)
                    End If
                    Return True
                End If
            End If
            ' Also reached when pblnCheckTable is False or the open left the connection Nothing.
            ' No table is checked in those cases.
            Return True
        Catch ex As Exception
            Logger.WriteLog(a.r.푡푠 & ex.Message)
            Return False
        End Try
    End Function

    Public Function CheckMarginPositionTable(ByRef pobjConnection As SqlConnection, plngUserId As Long) As Boolean
        Try
            Dim strTableName As String = a.r.푡푷

            ' When the name equals a.r.푝, nothing is created and False is returned.
            If strTableName <> a.r.푝 Then Return CreateUserSpecificTable(pobjConnection, plngUserId, strTableName, DATABASE_TRANSACTION, a.r.푡풃) Else Return False
        Catch ex As Exception
            Logger.WriteLog(a.r.풒 & ex.Message)
            Return False
        End Try
    End Function

End Module
End Namespace
