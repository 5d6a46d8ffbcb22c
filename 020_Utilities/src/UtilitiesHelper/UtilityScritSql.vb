Imports System.Data.SqlClient
Imports Infrastructure

Namespace UtilitiesHelper
    ''' <summary>
    ''' The scripts (contracts) of the masters database when it is kept on the SQL Server
    ''' (LocalDbUtilitySQL): one shared connection, the table and column names of each exchange and
    ''' market from MyContractFieldControllerSQL, each row made into the exchange's contract class
    ''' as UtilityScript does.
    ''' </summary>
    Public Class UtilityScritSql

        Private Shared mobjUtilityScritSql As UtilityScritSql
        Private mobjMastersConnection As SqlConnection
        Private mobjFields As MyContractFieldControllerSQL

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property GetInstance() As UtilityScritSql
            Get
                If mobjUtilityScritSql Is Nothing Then mobjUtilityScritSql = New UtilityScritSql
                Return mobjUtilityScritSql
            End Get
        End Property

        ''' <summary>The script of an exchange and market with the given token, else Nothing.</summary>
        Public Function GetScript(ByVal pintExchangeId As Integer, ByVal plngToken As Long, ByVal pintMarketId As Integer) As IScript
            Try
                If mobjMastersConnection Is Nothing AndAlso Not LocalDbUtilitySQL.OpenDatabase(mobjMastersConnection, Constants.General.DATABASE_MASTERS) Then Return Nothing
                If mobjFields Is Nothing Then mobjFields = New MyContractFieldControllerSQL(mobjMastersConnection)
                Dim lobjFields As MyContractFieldName = mobjFields.GetMyContractFieldNames(pintExchangeId, pintMarketId)
                If lobjFields Is Nothing Then Return Nothing
                Using lobjCommand As SqlCommand = mobjMastersConnection.CreateCommand()
                    lobjCommand.CommandText = "SELECT * FROM " & lobjFields.TableName.Trim & " WHERE " & lobjFields.Token.Trim & " = @token"
                    lobjCommand.Parameters.AddWithValue("@token", plngToken)
                    Dim lobjTable As New DataTable
                    Using lobjAdapter As New SqlDataAdapter(lobjCommand)
                        lobjAdapter.Fill(lobjTable)
                    End Using
                    If lobjTable.Rows.Count = 0 Then Return Nothing
                    Return UtilityScript.GetInstance.MakeScript(lobjTable.Rows(0), lobjFields, pintExchangeId, pintMarketId)
                End Using
            Catch ex As Exception
                Logger.WriteLog("UtilityScritSql.GetScript: " & ex.Message)
                Return Nothing
            End Try
        End Function

    End Class
End Namespace
