' Keeps formula records in a local SQLite table, adding, editing, deleting and listing them, each
' as one SQL statement built from the Constants.Formula column names. The constructor opens the
' user-specific database on a caller's connection and hands it back through the ByRef parameter.
' The shared methods work only on the connection they are passed. New ids come from GetMaxId plus
' one, and each edit reads the current row state with GetMaxRowStateValue and writes it back one
' higher. Failures inside the shared methods are caught, written to Debug and returned as False,
' Nothing, 0 or -1.
Imports Finisar
Imports MultiLegMW
Imports System.Data.SqlClient
Imports Utilities
Imports Infrastructure

Namespace ZALRORO
Public Class FormulaLocal

    ''' <summary>
    ''' User id passed to OpenUserSpecificDatabase together with the connection.
    ''' </summary>
    Private mlngUserIdForSQLite As Long
    Private mobjlocalConnection As SQLite.SQLiteConnection
    Private mstrPortfolioCriteria As String
    Private mstrPortFolioSelectedItems() As String
    Private mobjUserLoginDetailsInstance As UtilitiesHelper.UtilityLoginDetails


    ''' <summary>
    ''' Stores the connection and user id, then opens the user-specific database on that connection
    ''' with the DATABASE_USER_SCREEN_FIELDS setting and False. If opening throws, the message is
    ''' logged with the connection-exception prefix and the constructor still completes, so the
    ''' caller gets no signal of failure.
    ''' </summary>
    Public Sub New(ByRef pobjConnection As SQLite.SQLiteConnection, plngUserIdForConnection As Long)

        mlngUserIdForSQLite = plngUserIdForConnection
        mobjlocalConnection = pobjConnection
        mobjUserLoginDetailsInstance = UtilitiesHelper.UtilityLoginDetails.GETInstance()

        Try

            LocalDbUtility.OpenUserSpecificDatabase(mobjlocalConnection, mlngUserIdForSQLite, Constants.General.DATABASE_USER_SCREEN_FIELDS, False)
            ' Runs only when the open call returns normally, so the caller's variable then refers
            ' to the same object the field holds. On failure the caller's variable keeps the
            ' object it passed in.
            pobjConnection = mobjlocalConnection

        Catch ex As Exception
            Logger.WriteLog(ClsConstants.CONNECTION_EXCEPTION & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites a formula row from lobjFormulaData and returns True once the statement runs, even
    ''' if it matched no row. It returns False for a Nothing connection or data, or on any
    ''' exception. Slot 0 of both arrays stays empty, and names and values pair up by index from 1
    ''' to 7, the same bounds passed to GetUpdateQuery.
    ''' </summary>
    Public Shared Function EditFormula(ByRef pobjConnection As SQLite.SQLiteConnection, lobjFormulaData As FormulaData) As Boolean

        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lobjsqliteCommand As SQLite.SQLiteCommand

            Dim strUpdateQuery As String
            Dim strFieldName(7) As String
            Dim strFieldValue(7) As String

            Try

                lobjsqliteCommand = pobjConnection.CreateCommand()

                strFieldName(1) = Constants.Formula.f_Id
                strFieldName(2) = Constants.Formula.f_UsBackOfficeid
                strFieldName(3) = Constants.Formula.f_Name

                strFieldName(4) = Constants.Formula.f_FormuLa
                strFieldName(5) = Constants.Formula.f_NoofleGs
                strFieldName(6) = Constants.Formula.f_LastUpdatedBy
                strFieldName(7) = Constants.Formula.f_RowState

                ' Id and NoOfLegs are written without GetSQLStringValue, while name, formula and
                ' back-office id pass through it. LastUpdatedBy is always set to
                ' ClsStrings.Nothing.
                strFieldValue(1) = lobjFormulaData.Id
                strFieldValue(3) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.FormulaName)
                strFieldValue(4) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.Formula)
                strFieldValue(5) = lobjFormulaData.NoOfLegs
                strFieldValue(6) = ClsStrings.Nothing
                strFieldValue(2) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.BackOfficeId)
                ' The row state written is the stored value plus one, so a row at state 3 is
                ' written with 4. If the lookup throws, including when no row has this id, it
                ' returns -1 and the value written is 0.
                strFieldValue(7) = FormulaLocal.GetMaxRowStateValue(pobjConnection, lobjFormulaData.Id) + 1

                strUpdateQuery = LocalDbUtilitySQL.GetUpdateQuery(Constants.Formula.TABLE_Name, strFieldName, strFieldValue, 1, 7, True)

                lobjsqliteCommand.CommandText = strUpdateQuery
                lobjsqliteCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception

                Debug.Write("Problem in Updating Formulae details " & ex.Message)
                Return False
            Finally
                lobjsqliteCommand = Nothing
            End Try
        End If

        Return False

    End Function

    ''' <summary>
    ''' Deletes the row with this id and returns True once the statement runs, whether or not a row
    ''' matched. For an Integer, 0 equals Nothing, so an id of 0 is rejected up front and returns
    ''' False without touching the database.
    ''' </summary>
    Public Shared Function DeleteFormula(ByRef pobjConnection As SQLite.SQLiteConnection, lintFormulaId As Integer) As Boolean

        If pobjConnection IsNot Nothing AndAlso lintFormulaId <> Nothing Then

            Dim lobjsqliteCommand As SQLite.SQLiteCommand

            Dim strDeleteQuery As String

            Try

                lobjsqliteCommand = pobjConnection.CreateCommand()

                strDeleteQuery = "DELETE FROM " & Constants.Formula.TABLE_Name & " Where " & Constants.Formula.f_Id & "=" & lintFormulaId & ";"
                lobjsqliteCommand.CommandText = strDeleteQuery
                lobjsqliteCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception

                Debug.Write("Problem in Deleting Formulae  " & ex.Message)
                Return False
            Finally
                lobjsqliteCommand = Nothing
            End Try
        End If

        Return False

    End Function

    Public Shared Function ADDFormula(ByRef pobjConnection As SQLite.SQLiteConnection, lobjFormulaData As FormulaData) As Boolean

        If pobjConnection IsNot Nothing AndAlso lobjFormulaData IsNot Nothing Then

            Dim lobjsqliteCommand As SQLite.SQLiteCommand

            Dim strIneertQuery As String
            Dim strFieldName(8) As String
            Dim strFieldValue(8) As String

            Try

                lobjsqliteCommand = pobjConnection.CreateCommand()

                strFieldName(1) = Constants.Formula.f_Id
                strFieldName(3) = Constants.Formula.f_Name
                strFieldName(4) = Constants.Formula.f_FormuLa
                strFieldName(5) = Constants.Formula.f_NoofleGs
                strFieldName(6) = Constants.Formula.f_CreatedBy
                strFieldName(7) = Constants.Formula.f_CreatedAt
                strFieldName(2) = Constants.Formula.f_UsBackOfficeid
                strFieldName(8) = Constants.Formula.f_RowState

                ' Any Id on lobjFormulaData is ignored, and the new id is always the current
                ' maximum plus one. With ids up to 12 the row gets 13, and an empty table gives 1
                ' because GetMaxId returns 0.
                strFieldValue(1) = FormulaLocal.GetMaxId(pobjConnection) + 1
                strFieldValue(3) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.FormulaName)
                strFieldValue(4) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.Formula)
                strFieldValue(5) = lobjFormulaData.NoOfLegs
                strFieldValue(6) = lobjFormulaData.CreatedBy
                ' CreatedAt is stamped from the local clock at insert time, not taken from
                ' lobjFormulaData.
                strFieldValue(7) = LocalDbUtilitySQL.GetSQLDateValue(DateTime.Now)
                strFieldValue(2) = LocalDbUtilitySQL.GetSQLStringValue(lobjFormulaData.BackOfficeId)
                ' New rows start at row state 1.
                strFieldValue(8) = 1

                ' Eight name/value pairs sit in slots 1 to 8, and slot 0 of each array stays
                ' empty.
                strIneertQuery = LocalDbUtilitySQL.GetInsertQuery(Constants.Formula.TABLE_Name, strFieldName, strFieldValue, 8, True)

                lobjsqliteCommand.CommandText = strIneertQuery
                lobjsqliteCommand.ExecuteNonQuery()

                Return True

            Catch ex As Exception

                Debug.Write("Problem in Inserting New Formulae details " & ex.Message)
                Return False
            Finally
                lobjsqliteCommand = Nothing
            End Try
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns matching formula rows as FormulaData objects in an ArrayList, in the order the
    ''' reader yields them. The list is empty when no rows match. It is Nothing when the connection
    ''' is Nothing or when the query or a column conversion throws. Row state and last-updated
    ''' columns are not copied into the objects.
    ''' </summary>
    Public Shared Function GetFormulas(ByRef pobjConnection As SQLite.SQLiteConnection, Optional pstrBackOfficeId As String = "") As ArrayList

        If pobjConnection IsNot Nothing Then

            Dim lstrSelectQuery As String
            Dim lobjsqliteCommand As SQLite.SQLiteCommand
            Dim sqliteDataReader As SQLite.SQLiteDataReader = Nothing

            Dim lstrFormulas As ArrayList = Nothing

            Try

                lobjsqliteCommand = pobjConnection.CreateCommand()

                ' When a back-office id is supplied, only rows with that back-office id are
                ' returned, and the Not like '' clause also drops rows whose back-office id is
                ' empty. Otherwise every row is returned.
                If pstrBackOfficeId <> ClsStrings.Nothing Then
                    lstrSelectQuery = "SELECT * FROM " & Constants.Formula.TABLE_Name & " Where " & Constants.Formula.f_UsBackOfficeid & "=" & LocalDbUtilitySQL.GetSQLStringValue(pstrBackOfficeId) & " AND " & Constants.Formula.f_UsBackOfficeid & " Not like ''"
                Else
                    lstrSelectQuery = "SELECT * FROM " & Constants.Formula.TABLE_Name
                End If

                lobjsqliteCommand.CommandText = lstrSelectQuery

                sqliteDataReader = lobjsqliteCommand.ExecuteReader()

                If sqliteDataReader IsNot Nothing Then

                    lstrFormulas = New ArrayList

                    Dim lobjFormulaData As FormulaData

                    Do While (sqliteDataReader.Read())
                        lobjFormulaData = New FormulaData()
                        lobjFormulaData.Id = sqliteDataReader.Item(Constants.Formula.f_Id)
                        lobjFormulaData.BackOfficeId = sqliteDataReader.Item(Constants.Formula.f_UsBackOfficeid)
                        lobjFormulaData.FormulaName = sqliteDataReader.Item(Constants.Formula.f_Name)
                        lobjFormulaData.Formula = sqliteDataReader.Item(Constants.Formula.f_FormuLa)
                        lobjFormulaData.NoOfLegs = sqliteDataReader.Item(Constants.Formula.f_NoofleGs)
                        lobjFormulaData.CreatedBy = sqliteDataReader.Item(Constants.Formula.f_CreatedBy)
                        lstrFormulas.Add(lobjFormulaData)
                    Loop

                Else
                    Debug.Write("No records found in database")
                End If

                ' The Finally block still closes the reader before the list reaches the caller.
                Return lstrFormulas

            Catch ex As Exception
                Debug.Write("Error while getting Formulae Details " & ex.Message)
            Finally
                If sqliteDataReader IsNot Nothing Then
                    sqliteDataReader.Close()
                End If
                sqliteDataReader = Nothing
            End Try

        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Reads the row state of the single row with this id, not a maximum across rows. It returns 0
    ''' when the connection is Nothing and -1 on any exception.
    ''' </summary>
    Private Shared Function GetMaxRowStateValue(ByRef pobjConnection As SQLite.SQLiteConnection, pintFormulaId As Integer) As Integer

        If pobjConnection IsNot Nothing Then

            Dim lstrSelectQuery As String = ClsStrings.Nothing
            Dim lobjsqliteCommand As SQLite.SQLiteCommand
            Dim lobjDataReader As SQLite.SQLiteDataReader = Nothing

            Try
                lobjsqliteCommand = pobjConnection.CreateCommand

                If pintFormulaId <> Nothing Then
                    lstrSelectQuery = "SELECT " & Constants.Formula.f_RowState & " FROM " & Constants.Formula.TABLE_Name & " Where " & Constants.Formula.f_Id & "=" & CStr(pintFormulaId) & ";"
                End If

                lobjsqliteCommand.CommandText = lstrSelectQuery
                lobjDataReader = lobjsqliteCommand.ExecuteReader()

                If lobjDataReader IsNot Nothing Then
                    ' The result of Read is not checked, so with no matching row Item(0) throws
                    ' and the Catch returns -1.
                    lobjDataReader.Read()
                    Return lobjDataReader.Item(0)
                End If
            Catch ex As Exception
                Debug.Write("Problem in Fetching  MaxRowState " & ex.Message)
                Return -1
            Finally
                If lobjDataReader IsNot Nothing Then
                    lobjDataReader.Close()
                End If
                lobjDataReader = Nothing
                lobjsqliteCommand = Nothing
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns the largest formula id, or 0 on any exception. A Nothing connection is not checked
    ''' for here, so it throws inside the Try and also yields 0.
    ''' </summary>
    Private Shared Function GetMaxId(ByRef pobjConnection As SQLite.SQLiteConnection) As Integer

        Dim lstrSelectQuery As String
        Dim lobjsqliteCommand As SQLite.SQLiteCommand
        Dim lobjDataReader As SQLite.SQLiteDataReader = Nothing

        Try
            lobjsqliteCommand = pobjConnection.CreateCommand

            ' An empty table makes MAX return NULL, and converting DBNull to Integer throws, so
            ' the Catch returns 0 and the first new formula gets id 1. Every row counts toward
            ' the maximum, whatever its row state.
            lstrSelectQuery = "SELECT MAX(" & Constants.Formula.f_Id & ") FROM " & Constants.Formula.TABLE_Name & ";"

            lobjsqliteCommand.CommandText = lstrSelectQuery
            lobjDataReader = lobjsqliteCommand.ExecuteReader()

            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Read()
                ' Item(0) holds the aggregate as an Object, which is converted implicitly to the
                ' Integer result.
                Return lobjDataReader.Item(0)
            End If
        Catch ex As Exception
            Debug.Write("Problem in Fetching  MAxUserVersioIndex " & ex.Message)
            Return 0
        Finally
            If lobjDataReader IsNot Nothing Then
                lobjDataReader.Close()
            End If
            lobjDataReader = Nothing
            lobjsqliteCommand = Nothing
        End Try

        Return 0

    End Function
End Class
End Namespace
