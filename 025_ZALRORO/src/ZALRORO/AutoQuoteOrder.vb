' Stores and maintains auto-quote strategies in a per-user local SQL Server transaction database.
' Each strategy has one master row holding its configuration and quote transaction rows holding
' round and quantity progress. Callers first use OpenTable and CheckView to create the two tables
' and the strategy details view when they are missing. After that they save, update, list, drop,
' kill or change the status of strategies. Saves use paired builder functions: one returns column
' names, the other returns SQL-formatted values in the same order, and LocalDbUtilitySQL turns
' each pair into an insert or update statement. New ids are taken as the current maximum plus one,
' and errors are logged and then rethrown, returned as a Boolean or written to a ByRef message
' depending on the method.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.Text
Imports Utilities
Imports Infrastructure


#End Region

Namespace ZALRORO
''' <summary>
''' All members are Shared, so every caller shares the same state and no instance is needed to call
''' them.
''' </summary>
Public Class AutoQuoteOrder

#Region " Module Variables "

    Private mstrMessage As String
    Private Shared mstrColumnValues(7) As String

#End Region

#Region " Shared Members "

    ''' <summary>
    ''' Application path passed to OpenUserSpecificDatabase by CheckView. It must be set before
    ''' CheckView is called with a Nothing connection, because CheckView has no path parameter of
    ''' its own.
    ''' </summary>
    Public Shared mstrAppPath As String

#End Region

#Region " Shared Functions "

    ''' <summary>
    ''' Makes sure both auto-quote tables exist in the user's transaction database, but only when
    ''' pblnCheckTable is True. With the flag False it returns True without touching or opening the
    ''' connection. The connection is ByRef, so a connection opened here is handed back to the
    ''' caller for later calls.
    ''' </summary>
    Shared Function OpenTable(ByRef pobjConnection As SqlConnection, _
            ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, _
            Optional ByVal pblnCheckTable As Boolean = False) As Boolean

        Try
            If pblnCheckTable Then
                Dim blnIsTableCreated As Boolean = True

                If pobjConnection Is Nothing Then
                    ' Opens the database only when the caller has no connection yet; an already
                    ' open connection is reused as it is.
                    Call LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, String.Empty)
                End If
                ' If the connection is still Nothing after the open attempt, no table check runs
                ' and control falls through to the final Return True.
                If pobjConnection IsNot Nothing Then

                    ' The master table is checked and created first. The transaction table is
                    ' handled only after that, and only if the master table exists or was just
                    ' created.
                    If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_QUOTE_MASTER, pobjConnection) Then
                        blnIsTableCreated = CreateAutoQuoteMasterTable(pobjConnection, plngUserIdForConnection)
                    End If

                    If blnIsTableCreated Then
                        If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_QUOTE_TRANSACTION, pobjConnection) Then
                            blnIsTableCreated = CreateAutoQuoteTransactionTable(pobjConnection, plngUserIdForConnection)
                        End If
                    End If

                    ' True only when both tables were already present or were created. A failed
                    ' master creation stops the transaction table from being created at all.
                    Return blnIsTableCreated
                End If
            End If
            Return True
        Catch ex As Exception
            ' Any exception is logged and reported as False instead of being rethrown, so callers
            ' must check the return value.
            Logger.WriteLog(cFC_OPEN_TABLE & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Creates the master table from the DDL text in qmqCreateAutoQuoteMasterTable through
    ''' CreateUserSpecificTable. It returns that call's result.
    ''' </summary>
    Private Shared Function CreateAutoQuoteMasterTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim strQuery As String
        Dim objSQLCommand As SqlCommand = Nothing
        Dim objStringBuilder As New System.Text.StringBuilder

        objStringBuilder.Append(qmqCreateAutoQuoteMasterTable)
        Try
            ' When the DDL constant is empty, no branch returns, and the function yields False,
            ' the Boolean default.
            If objStringBuilder.ToString <> String.Empty Then
                strQuery = objStringBuilder.ToString
                If LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_QUOTE_MASTER) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch Ex As Exception

            Logger.WriteLog(cFC_OPEN_TABLE & Ex.Message)
            Return False

        Finally
            If objSQLCommand IsNot Nothing Then
                objSQLCommand = Nothing
            End If
            objStringBuilder = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Creates the quote transaction table from qmqCreateAutoQuoteTransaction. It follows the same
    ''' steps and return rules as CreateAutoQuoteMasterTable, including returning False when the DDL
    ''' text is empty.
    ''' </summary>
    Private Shared Function CreateAutoQuoteTransactionTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim strQuery As String
        Dim objSQLCommand As SqlCommand = Nothing
        Dim objStringBuilder As New System.Text.StringBuilder

        objStringBuilder.Append(qmqCreateAutoQuoteTransaction)
        Try
            If objStringBuilder.ToString <> String.Empty Then
                strQuery = objStringBuilder.ToString
                If LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, strQuery, Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_QUOTE_TRANSACTION) Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch Ex As Exception

            Logger.WriteLog(cFC_OPEN_TABLE & Ex.Message)
            Return False

        Finally
            If objSQLCommand IsNot Nothing Then
                objSQLCommand = Nothing
            End If
            objStringBuilder = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Makes sure the strategy details view exists, creating it when missing, but only when
    ''' pblnCheckTable is True; otherwise it returns True at once. It relies on the shared
    ''' mstrAppPath when it has to open the connection itself.
    ''' </summary>
    Shared Function CheckView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then

                If pobjConnection Is Nothing Then
                    Call LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, String.Empty)
                End If
                If pobjConnection IsNot Nothing Then

                    If Not LocalDbUtilitySQL.DoesViewExist(Constants.General.VIEW_VVSTRATEGYDETAILS, pobjConnection) Then
                        ' The view's creation result is returned directly, so False here means the
                        ' create statement failed and was logged.
                        Return CreateVVSTRATEGYDETAILSView(pobjConnection, plngUserIdForConnection)
                    End If

                    Return True

                End If
            End If
            Return True
        Catch ex As Exception
            Logger.WriteLog(cFC_CHECK_VIEW & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the create-view statement by joining sqcView, the view name and the view body in
    ''' cquVStrategyDetailsView, then runs it on the given connection. The connection must already
    ''' be open, which CheckView ensures before calling.
    ''' </summary>
    Private Shared Function CreateVVSTRATEGYDETAILSView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean

        Dim strQuery As String
        Dim objSQLCommand As New SqlCommand()

        Try
            strQuery = sqcView & Constants.General.VIEW_VVSTRATEGYDETAILS & cquVStrategyDetailsView

            objSQLCommand.Connection = pobjConnection
            objSQLCommand.CommandType = CommandType.Text
            objSQLCommand.CommandText = strQuery
            objSQLCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Logger.WriteLog(cFC_CHECK_VIEW & ex.Message)
            Return False
        Finally
            If objSQLCommand IsNot Nothing Then
                objSQLCommand = Nothing
            End If
        End Try
    End Function

    ''' <summary>This kills all the strategies
    ''' </summary>
    Shared Sub KillAllStrategies(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long)
        Dim strQuery As String
        Dim objCommand As SqlCommand = Nothing
        Try
            ' If the user's database cannot be opened, the method returns quietly and nothing is
            ' changed or reported.
            If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                    Constants.General.DATABASE_TRANSACTION, _
                                    String.Empty, String.Empty) Then
                Return
            End If
            strQuery = sqcKillAllStrategy
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = strQuery
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            Logger.WriteLog(cFC_KILL_ALL_STARATEGY & ex.Message)
            Logger.WriteLog(cFC_STACK_TRACE & ex.StackTrace)
            ' The exception is rethrown after logging, so callers see kill failures, unlike most
            ' other methods in this class.
            Throw
        Finally
            If objCommand IsNot Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Sub

    ''' <summary>This gets the days strategies from the auto quote transaction table
    ''' </summary>
    Shared Function GetDaysStrategy(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As String
        ' Reads the day's strategies with sqcGetDaysStrategies and flattens them into one string.
        ' Each row's 14 columns (indexes 0 to 13) are joined by cstPipeSeparator, and rows are
        ' separated by cstRowSeparator. The result is an empty string when the database cannot be
        ' opened or no rows come back.
        Dim strQuery As String
        Dim objCommand As SqlCommand = Nothing
        Dim objReader As SqlDataReader = Nothing
        Dim objStringBuilder As New StringBuilder
        Try
            If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                                 Constants.General.DATABASE_TRANSACTION, _
                                                 String.Empty, String.Empty) Then
                Return objStringBuilder.ToString
            End If
            strQuery = sqcGetDaysStrategies
            objCommand = pobjConnection.CreateCommand()
            objCommand.CommandType = CommandType.Text
            objCommand.CommandText = strQuery
            objReader = objCommand.ExecuteReader()
            While objReader.Read()
                ' Column positions are fixed. The query must return at least 14 columns in the
                ' order the consumer of this string expects, or the reader indexing fails.
                objStringBuilder.Append(objReader(0))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)

                objStringBuilder.Append(objReader(1))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(2))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(3))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(4))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(5))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(6))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(7))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(8))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(9))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(10))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(11))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(12))
                objStringBuilder.Append(CommonDialog.cstPipeSeparator)
                objStringBuilder.Append(objReader(13))
                objStringBuilder.Append(CommonDialog.cstRowSeparator)
            End While
            ' Every row ends with a row separator, so the final character is removed. For example,
            ' two rows give "r1 fields<sep>r2 fields<sep>", which is trimmed to end at the last
            ' field. This trims correctly only while cstRowSeparator is one character long.
            If objStringBuilder.Length > 0 Then
                objStringBuilder.Remove(objStringBuilder.Length - 1, 1)
            End If

        Catch ex As Exception
            Logger.WriteLog(cFC_KILL_ALL_STARATEGY & ex.Message)
            Logger.WriteLog(cFC_STACK_TRACE & ex.StackTrace)
            ' Errors are rethrown after logging. The Finally block still closes the reader before
            ' the exception leaves the method.
            Throw
        Finally
            If objReader IsNot Nothing Then
                objReader.Close()
                objReader = Nothing
            End If
            If objCommand IsNot Nothing Then
                objCommand = Nothing
            End If
        End Try
        Return objStringBuilder.ToString
    End Function

    ''' <summary>
    ''' Updates only the quote transaction row of an existing strategy from the live values in
    ''' pobjStrategyDetails. The master row is left untouched. Problems are reported through
    ''' pstrErrorMessage instead of by throwing.
    ''' </summary>
    Shared Sub UpdateStategyValues(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                ByVal pobjStrategyDetails As StrategyDetails, ByRef pstrErrorMessage As String)
        Dim strQuery As String
        Dim strColumnNames() As String
        Dim strColumnValues() As String
        Dim objCommand As SqlCommand = Nothing
        Try
            If pobjStrategyDetails IsNot Nothing Then

                If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        String.Empty, String.Empty) Then
                    ' When the database cannot be opened the method returns without setting an
                    ' error message, so an empty message does not prove the update ran.
                    Return
                End If
                ' A strategy with no id yet (zero or less) is skipped silently; only saved
                ' strategies are updated.
                If pobjStrategyDetails.Strategy_Id > 0 Then
                    strColumnNames = GetAutoQuoteTransactionTable(False)
                    strColumnValues = GetAutoQuoteTransactionTableData(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False, 0)
                    ' The names and values arrays both end with an empty entry. Their last real
                    ' index is Length - 1 of the names array, so the two arrays must stay the same
                    ' length.
                    strQuery = LocalDbUtilitySQL.GetUpdateQuery(sqcTRANSACTION_TABLE, strColumnNames, strColumnValues, _
                                                    0, strColumnNames.Length - 1, False)
                    If Not LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strQuery, objCommand) Then
                        pstrErrorMessage = "Error while saving to auto quote transaction tables."
                    End If
                End If


            Else
                pstrErrorMessage = "StrategyDetails cannot be null"
            End If

        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Logger.WriteLog(cFC_KILL_ALL_STARATEGY & ex.Message)
            Logger.WriteLog(cFC_STACK_TRACE & ex.StackTrace)
        Finally
            If objCommand IsNot Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Sub

    ''' <summary>This function saves or updates the Strategy in the database
    ''' </summary>
    ''' <param name="plngStrategyId">returns the id of the strategy inserted in the master table</param>
    Shared Sub SaveStrategyToDatabase(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                      ByRef pobjStrategyDetails As StrategyDetails, _
                                      ByRef pstrErrorMessage As String, ByRef plngStrategyId As Long)
        ' Inserts a new strategy when Strategy_Id is zero or less, and updates it otherwise. Each
        ' path writes the master table first and the transaction table second. On insert, the new
        ' master id is returned through plngStrategyId and also written back into
        ' pobjStrategyDetails.Strategy_Id by GetAutoQuoteMasterTableData.
        Dim strQuery As String
        Dim strColumnNames() As String
        Dim strColumnValues() As String
        Dim objCommand As SqlCommand = Nothing
        Try
            If pobjStrategyDetails IsNot Nothing Then

                If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        String.Empty, String.Empty) Then
                    Return
                End If

                If pobjStrategyDetails.Strategy_Id > 0 Then
                    'update

                    strColumnNames = GetAutoQuoteMasterTable(False)
                    ' On update, plngStrategyId is set to the existing Strategy_Id, so the caller
                    ' gets the id back in both paths.
                    strColumnValues = GetAutoQuoteMasterTableData(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False, plngStrategyId)
                    strQuery = LocalDbUtilitySQL.GetUpdateQuery(sqcUPDATE, strColumnNames, strColumnValues, _
                                                    0, strColumnNames.Length - 1, False)
                    Dim blnUpdateSuccess As Boolean = LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strQuery, objCommand)
                    If blnUpdateSuccess Then
                        strColumnNames = Nothing
                        strColumnValues = Nothing
                        strColumnNames = GetAutoQuoteTransactionTable(False)
                        ' The update path uses the strategy's transaction Id as the row key. The
                        ' trailing 0 argument is not read when pblnIsToBeInserted is False.
                        strColumnValues = GetAutoQuoteTransactionTableData(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, False, 0)
                        strQuery = LocalDbUtilitySQL.GetUpdateQuery(sqcTRANSACTION_TABLE, strColumnNames, strColumnValues, _
                                                        0, strColumnNames.Length - 1, False)
                        blnUpdateSuccess = LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strQuery, objCommand)
                        If Not blnUpdateSuccess Then
                            pstrErrorMessage = "Error while saving to auto quote transaction tables."
                        End If

                    Else
                        pstrErrorMessage = "Error while updating auto quote master table."
                    End If

                Else
                    ' DoesStrategyWithSameConfigExists returns True when no matching strategy was
                    ' found, so the insert runs only on True. It also returns False when the
                    ' database cannot be opened, and that case reaches the "already exists"
                    ' message.
                    If DoesStrategyWithSameConfigExists(pobjConnection, plngUserIdForConnection, pobjStrategyDetails) Then
                        strColumnNames = GetAutoQuoteMasterTable(True)
                        ' This call takes the next master id (max plus one) and stores it in both
                        ' plngStrategyId and the strategy object before the insert runs.
                        strColumnValues = GetAutoQuoteMasterTableData(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)

                        strQuery = LocalDbUtilitySQL.GetInsertQuery(sqcUPDATE, strColumnNames, strColumnValues, _
                                                    strColumnNames.Length - 1, False)
                        Dim blnInsertSuccess As Boolean = LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery, objCommand, False)
                        If blnInsertSuccess Then
                            strColumnNames = Nothing
                            strColumnValues = Nothing
                            strQuery = String.Empty

                            strColumnNames = GetAutoQuoteTransactionTable(True)
                            ' The transaction row is keyed to the master id just assigned, which
                            ' is why the master insert must succeed first.
                            strColumnValues = GetAutoQuoteTransactionTableData(pobjConnection, plngUserIdForConnection, pobjStrategyDetails, True, plngStrategyId)

                            strQuery = LocalDbUtilitySQL.GetInsertQuery(sqcTRANSACTION_TABLE, strColumnNames, strColumnValues, _
                                                    strColumnNames.Length - 1, False)
                            blnInsertSuccess = LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery, objCommand, False)
                            If Not blnInsertSuccess Then
                                pstrErrorMessage = "Error while saving to auto quote transaction tables."
                                'delete inserted record from the master table
                                strQuery = String.Empty
                                ' Removes the master row that was just inserted, so a failed save
                                ' does not leave a master row with no transaction row.
                                strQuery = "DELETE FROM qmt_quotemastertransaction WHERE qmt_strategy_id=" & plngStrategyId
                                blnInsertSuccess = LocalDbUtilitySQL.ExecuteUpdateQuery(pobjConnection, strQuery, objCommand)
                                If Not blnInsertSuccess Then
                                    Logger.WriteLog("Error in deleting the record from qmt_quotemastertransaction due to failure in inserting to transaction table.")
                                End If
                                ' Resetting the id to zero makes the next save attempt take the
                                ' insert path again instead of trying to update a row that was
                                ' deleted.
                                pobjStrategyDetails.Strategy_Id = 0
                            End If

                        Else
                            pstrErrorMessage = "Error while saving to auto quote transaction tables."
                        End If
                    Else
                        pstrErrorMessage = "Strategy already exists. Please change configuration parameters."
                    End If

                End If
            Else
                pstrErrorMessage = "StrategyDetails cannot be null"
            End If

        Catch ex As Exception
            ' Exceptions, including ones thrown from the builder functions and the duplicate
            ' check, end up here and are passed back as the error message text.
            pstrErrorMessage = ex.Message
            Logger.WriteLog(cFC_KILL_ALL_STARATEGY & ex.Message)
            Logger.WriteLog(cFC_STACK_TRACE & ex.StackTrace)
        Finally
            If objCommand IsNot Nothing Then
                objCommand = Nothing
            End If
        End Try
    End Sub

    ''' <summary>This inserts a strategy image in the auto quote transaction table
    ''' </summary>
    Shared Sub InsertStrategyImage(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                   ByVal pobjStrategyDetails As StrategyDetails)
        ' Adds one more transaction row for an existing strategy, using the strategy's current
        ' Strategy_Id as the master key. It does not open the database itself, so pobjConnection
        ' must already be open.
        Dim strQuery As String
        Dim strColumnNames() As String
        Dim strColumnValues() As String
        Dim objCommand As SqlCommand = Nothing
        Try

            Dim blnInsertSuccess As Boolean

            ' Uses the insert column layout, so the new row starts with pending rounds and
            ' quantities copied from No_of_Rounds and Qty, and executed counts set to null.
            strColumnNames = GetAutoQuoteTransactionTable(True)
            strColumnValues = GetAutoQuoteTransactionTableData(pobjConnection, plngUserIdForConnection, _
                                                               pobjStrategyDetails, True, pobjStrategyDetails.Strategy_Id)

            strQuery = LocalDbUtilitySQL.GetInsertQuery(sqcTRANSACTION_TABLE, strColumnNames, strColumnValues, _
                                                    strColumnNames.Length - 1, False)
            blnInsertSuccess = LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, strQuery, objCommand, False)
            If blnInsertSuccess Then
                ' The first value is the transaction id computed as max plus one. On success the
                ' object's Id is set to it, so later UpdateStategyValues calls target this new
                ' row.
                pobjStrategyDetails.Id = CLng(strColumnValues(0))
            End If

        Catch ex As Exception
            ' Failures are only logged; the method neither rethrows nor reports them, and Id keeps
            ' its old value.
            Logger.WriteLog(cFC_INSERT_STRATEGY_IMAGE & ex.Message)
            Logger.WriteLog(cFC_INSERT_STRATEGY_IMAGE_TRACE & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Counts rows that match the user, exchange, market and token with a single scalar query built
    ''' from cquStrategyWithSameConfigExists and the following query constants. It returns True when
    ''' that count is not above zero, meaning no matching strategy exists.
    ''' </summary>
    Private Shared Function DoesStrategyWithSameConfigExists(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long,
                                                             ByVal pobjStrategyDetails As StrategyDetails) As Boolean
        Dim strQuery As String
        Dim objScalarCommand As SqlCommand = Nothing
        If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        String.Empty, String.Empty) Then
            Return False
        End If
        ' Values are joined straight into the SQL text, so ExchangeId, MarketId and Token must
        ' render as plain numbers for the statement to be valid.
        strQuery = cquStrategyWithSameConfigExists & plngUserIdForConnection & cquAndExchangeId & pobjStrategyDetails.ExchangeId & _
         cquAndMarketId & pobjStrategyDetails.MarketId & cquAndToken & pobjStrategyDetails.Token & cquStatusClosedForReport

        If objScalarCommand Is Nothing Then
            objScalarCommand = pobjConnection.CreateCommand()
        End If

        objScalarCommand.CommandText = strQuery
        ' Exceptions from ExecuteScalar or from comparing its result are not caught here; they
        ' reach the caller's Catch block.
        If objScalarCommand.ExecuteScalar() > 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>Removes the strategy of the user from the master and transaction tables
    ''' </summary>
    Shared Function DropStrategyForUser(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                        ByVal plngStrategyId As Long) As Boolean
        ' Deletes a strategy by removing its master row and then its transaction rows. It returns
        ' False when the database cannot be opened or either statement throws.
        Dim strQuery As String
        Dim objCommand As SqlCommand = Nothing
        If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        String.Empty, String.Empty) Then
            Return False
        End If

        Try
            If objCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand()
            End If
            strQuery = sqcDeleteStrategyFromMaster & plngStrategyId & cquStatusClosedForReport
            objCommand.CommandText = strQuery
            ' ExecuteScalar runs the delete and its return value is ignored; only an exception
            ' marks failure.
            objCommand.ExecuteScalar()
            ' The transaction rows are deleted after the master row. If this second statement
            ' throws, the master row is already gone and False is returned.
            strQuery = sqcDeleteStrategyFromTransaction & plngStrategyId & cquTerminator
            objCommand.CommandText = strQuery
            objCommand.ExecuteScalar()
            Return True
        Catch ex As Exception
            Logger.WriteLog(cFC_DROP_STRATEGY_FOR_USER & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>Changes the strategy status
    ''' </summary>
    Shared Sub ChangeStrategyStatus(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, _
                                    ByVal plngQuoteTransactionId As Long, ByVal pstrStrategyStatus As String)
        ' Sets the status text of a single quote transaction row, chosen by plngQuoteTransactionId
        ' rather than by strategy id. The status is written into the SQL text as given, so it must
        ' already be in the form the statement expects.
        Dim strQuery As String
        Dim objCommand As SqlCommand = Nothing
        If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, _
                                        Constants.General.DATABASE_TRANSACTION, _
                                        String.Empty, String.Empty) Then
            ' If the database cannot be opened, the method returns without doing anything or
            ' reporting anything.
            Return
        End If

        Try
            strQuery = sqcChangeStrategyStatus & pstrStrategyStatus & cquWhereQuoteTransactionId & plngQuoteTransactionId & cquTerminator

            If objCommand Is Nothing Then
                objCommand = pobjConnection.CreateCommand()
            End If
            objCommand.CommandText = strQuery
            objCommand.ExecuteNonQuery()

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller cannot tell whether the status
            ' changed.
            Logger.WriteLog(cFC_CHANGE_STRATEGY_STATUS & ex.Message)
        End Try

    End Sub

    ''' <summary>Returns the column names for master table
    ''' </summary>
    Private Shared Function GetAutoQuoteMasterTable(ByVal pblnIsToBeInserted As Boolean) As String()
        ' Builds the master-table column names in the exact order GetAutoQuoteMasterTableData
        ' emits values, which the query builders need. The insert layout has 28 entries: id, 15
        ' descriptive columns, 8 quote settings, created by and at, active, and a trailing empty
        ' entry. The update layout has 13 entries: id, the 8 settings, modified by and at, active,
        ' and the empty entry.
        Dim objArrayList As New ArrayList

        objArrayList.Add(cstqmt_strategy_id)

        If pblnIsToBeInserted Then
            objArrayList.Add(cstqmt_strategy_name)
            objArrayList.Add(cstqmt_user_for_strategy)
            objArrayList.Add(cstqmt_user_id)
            objArrayList.Add(cstqmt_pro_cli)
            objArrayList.Add(cstqmt_exchange_short_code)
            objArrayList.Add(cstqmt_exchange_id)
            objArrayList.Add(cstqmt_market_type_short_code)
            objArrayList.Add(cstqmt_market_id)
            objArrayList.Add(cstqmt_token)
            objArrayList.Add(cstqmt_symbol)
            objArrayList.Add(cstqmt_series)
            objArrayList.Add(cstqmt_instrument)
            objArrayList.Add(cstqmt_expiry_dt)
            objArrayList.Add(cstqmt_strike_prc)
            objArrayList.Add(cstqmt_option_type)
        End If

        objArrayList.Add(cstqmt_quantity)
        objArrayList.Add(cstqmt_buy_price_lmt)
        objArrayList.Add(cstqmt_price_difference)
        objArrayList.Add(cstqmt_sell_price_lmt)
        objArrayList.Add(cstqmt_frequency)
        objArrayList.Add(cstqmt_no_of_rounds)
        objArrayList.Add(cstqmt_duration)
        objArrayList.Add(cstqmt_is_autoupdate_quote)

        If pblnIsToBeInserted Then
            objArrayList.Add(cstqmt_created_by)
            objArrayList.Add(cstqmt_created_at)
        Else
            objArrayList.Add(cstqmt_modified_by)
            objArrayList.Add(cstqmt_modified_at)
        End If

        objArrayList.Add(cstqmt_active)
        ' Trailing empty entry kept in step with the empty value at the end of the values array,
        ' so both arrays have equal length.
        objArrayList.Add(String.Empty)

        Return objArrayList.ToArray(GetType(String))
    End Function

    ''' <summary>Returns the column values of master table
    ''' </summary>
    ''' <param name="plngStrategyId">returns the id of the strategy</param>
    Private Shared Function GetAutoQuoteMasterTableData(ByRef pobjConnection As SqlConnection, _
                            ByVal plngUserIdForConnection As Long, ByRef pobjStrategyDetails As StrategyDetails,
                            ByVal pblnIsToBeInserted As Boolean, ByRef plngStrategyId As Long) As String()
        ' Produces SQL-ready values for the master table, matching GetAutoQuoteMasterTable entry
        ' for entry for the same pblnIsToBeInserted flag. On insert it also assigns the new
        ' strategy id and writes it back into both plngStrategyId and the strategy object, because
        ' both are passed ByRef.
        Dim objArrayList As New ArrayList
        Dim lngMaxNumber As Long

        Try
            If Not pblnIsToBeInserted Then
                objArrayList.Add(CStr(pobjStrategyDetails.Strategy_Id))
                plngStrategyId = pobjStrategyDetails.Strategy_Id
            Else
                ' The new id is the current maximum strategy id plus one; for example, a maximum
                ' of 41 gives 42. Two saves running at the same moment could read the same
                ' maximum.
                lngMaxNumber = LocalDbUtilitySQL.GetMaxId(pobjConnection, sqcUPDATE, cstqmt_strategy_id)

                lngMaxNumber = lngMaxNumber + 1
                plngStrategyId = lngMaxNumber
                pobjStrategyDetails.Strategy_Id = plngStrategyId
                objArrayList.Add(CStr(lngMaxNumber))
            End If

            If pblnIsToBeInserted Then
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Strategy_Name))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.User_For_Strategy))
                objArrayList.Add(CStr(pobjStrategyDetails.UserId))
                objArrayList.Add(CStr(pobjStrategyDetails.Pro_Cli))

                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.ExchangeString))
                objArrayList.Add(CStr(pobjStrategyDetails.ExchangeId))

                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.MarketString))
                ' MarketId is added without CStr, so the array relies on the later
                ' ToArray(GetType(String)) to accept it as a String.
                objArrayList.Add(pobjStrategyDetails.MarketId)
                objArrayList.Add(CStr(pobjStrategyDetails.Token))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Symbol))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(pobjStrategyDetails.Series))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Instrument))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Expiry_Dt))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Strike_prc))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLValue(pobjStrategyDetails.Option_type))
            End If

            objArrayList.Add(CStr(pobjStrategyDetails.Qty))
            ' Prices, the price difference and the duration are stored multiplied by
            ' StrategyDetails.MultiplyingFactor. For example, if the factor were 100, a buy limit
            ' of 12.5 would be stored as 1250, so readers must divide by the same factor.
            objArrayList.Add(CStr(pobjStrategyDetails.Buy_Price_lmt * StrategyDetails.MultiplyingFactor))
            objArrayList.Add(CStr(pobjStrategyDetails.Price_diff * StrategyDetails.MultiplyingFactor))
            objArrayList.Add(CStr(pobjStrategyDetails.Sell_Price_lmt * StrategyDetails.MultiplyingFactor))
            objArrayList.Add(CStr(pobjStrategyDetails.Frequency))
            objArrayList.Add(CStr(pobjStrategyDetails.No_of_Rounds))
            objArrayList.Add(CStr(pobjStrategyDetails.Duration_In_Min * StrategyDetails.MultiplyingFactor))

            If pobjStrategyDetails.IsAutoUpdateQuote Then
                objArrayList.Add(cstAutoUpdateQuoteOn)
            Else
                objArrayList.Add(cstAutoUpdateQuoteOff)
            End If

            ' The user id and current time are placed in the created or modified columns,
            ' depending on which layout the names function produced; the values are the same in
            ' both cases.
            objArrayList.Add(CStr(plngUserIdForConnection))
            objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
            ' Always writes the active flag as true, whether inserting or updating.
            objArrayList.Add(cstTrueLowerCase)
            objArrayList.Add(String.Empty)

            Return objArrayList.ToArray(GetType(String))
        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>Returns column names for quote transaction table
    ''' </summary>
    Private Shared Function GetAutoQuoteTransactionTable(ByVal pblnIsToBeInserted As Boolean) As String()
        ' Builds the quote transaction column names, matching GetAutoQuoteTransactionTableData
        ' entry for entry. The insert layout has 17 entries: id, master strategy id and
        ' transaction creation time, then 10 progress and status columns, then created by, created
        ' at, active, and the empty entry. The update layout has 14 entries: id, the same 10,
        ' modified by and at, and the empty entry.
        Dim objArrayList As New ArrayList
        If pblnIsToBeInserted Then
            objArrayList.Add(cstqmt_id)
            objArrayList.Add(cstqmt_master_strategy_id)
            objArrayList.Add(cstqmt_transaction_created_at)
        Else
            objArrayList.Add(cstqmt_id)
        End If
        objArrayList.Add(cstqmt_lv_updated_at)
        objArrayList.Add(cstqmt_lv_executed_buy_rounds)
        objArrayList.Add(cstqmt_lv_executed_sell_rounds)
        objArrayList.Add(cstqmt_lv_pending_buy_rounds)
        objArrayList.Add(cstqmt_lv_pending_sell_rounds)
        objArrayList.Add(cstqmt_lv_executed_buy_qty)
        objArrayList.Add(cstqmt_lv_executed_sell_qty)
        objArrayList.Add(cstqmt_lv_pending_buy_qty)
        objArrayList.Add(cstqmt_lv_pending_sell_qty)
        objArrayList.Add(cstqmt_status)

        If pblnIsToBeInserted Then
            objArrayList.Add(cstqmt_created_by)
            objArrayList.Add(cstqmt_created_at)
            objArrayList.Add(cstqmt_active)
        Else
            objArrayList.Add(cstqmt_modified_by)
            objArrayList.Add(cstqmt_modified_at)
        End If
        objArrayList.Add(String.Empty)

        Return objArrayList.ToArray(GetType(String))

    End Function

    ''' <summary>Returns the column values of quote transaction table
    ''' </summary>
    ''' <param name="plngStrategyId">Is only applicable when strategy is being inserted for the first time.</param>
    Private Shared Function GetAutoQuoteTransactionTableData(ByRef pobjConnection As SqlConnection, _
                   ByVal plngUserIdForConnection As Long, _
                   ByVal pobjStrategyDetails As StrategyDetails, ByVal pblnIsToBeInserted As Boolean, _
                   Optional ByVal plngStrategyId As Long = 0) As String()

        ' Produces SQL-ready values for a quote transaction row in the order
        ' GetAutoQuoteTransactionTable lists the columns. plngStrategyId is used only on insert,
        ' as the master key.
        Dim objArrayList As New ArrayList

        Try
            If pblnIsToBeInserted Then
                ' The new transaction id is the current maximum plus one. It is the first value in
                ' the returned array, which InsertStrategyImage reads back as the row's Id.
                Dim lngTransactionId As Long = LocalDbUtilitySQL.GetMaxId(pobjConnection, _
                                sqcTRANSACTION_TABLE_NAME, cstqmt_id)

                lngTransactionId = lngTransactionId + 1
                objArrayList.Add(CStr(lngTransactionId))

                objArrayList.Add(CStr(plngStrategyId))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
            Else
                objArrayList.Add(CStr(pobjStrategyDetails.Id))
            End If

            objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))

            If pblnIsToBeInserted Then
                ' A new row records no executed rounds or quantities (SQL null). The pending buy
                ' and sell rounds both start at No_of_Rounds, and the pending buy and sell
                ' quantities both start at Qty.
                objArrayList.Add("null")
                objArrayList.Add("null")
                objArrayList.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                objArrayList.Add(CStr(pobjStrategyDetails.No_of_Rounds))
                objArrayList.Add("null")
                objArrayList.Add("null")
                objArrayList.Add(CStr(pobjStrategyDetails.Qty))
                objArrayList.Add(CStr(pobjStrategyDetails.Qty))
            Else
                ' On update, the live executed and pending counts are copied from the strategy
                ' object as they currently stand.
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Rounds))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Rounds))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Rounds))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Rounds))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Executed_Buy_Qty))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Executed_Sell_Qty))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Pending_Buy_Qty))
                objArrayList.Add(CStr(pobjStrategyDetails.Lv_Pending_Sell_Qty))
            End If
            ' The stored status is the id that StrategyDetails.GetStatusID gives for the object's
            ' Status, written as a quoted SQL string.
            objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(StrategyDetails.GetStatusID((pobjStrategyDetails.Status))))

            If pblnIsToBeInserted Then
                objArrayList.Add(CStr(plngUserIdForConnection))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
                objArrayList.Add(cstTrueLowerCase)
            Else
                objArrayList.Add(CStr(plngUserIdForConnection))
                objArrayList.Add(LocalDbUtilitySQL.GetSQLStringValue(Date.Now.ToString))
            End If

            ' Trailing empty value matching the empty name entry, keeping the two arrays the same
            ' length.
            objArrayList.Add(String.Empty)

            Return objArrayList.ToArray(GetType(String))

        Catch ex As Exception
            Throw ex

        End Try
    End Function


#End Region

#Region " Enums "

    Private Enum eTableIndex
        qmt_id = 0
        qmt_strategy_id = 1
        qmt_strategy_name = 2
        qmt_user_id = 3
        qmt_pro_cli = 4
        qmt_quantity = 5
        qmt_buy_price_lmt = 5
        qmt_price_difference = 6
        qmt_sell_price_lmt = 7
    End Enum

#End Region

End Class
End Namespace
