' Copies the tables and rows of a local SQLite database file into a SQL Server database, and
' starts an external updater when a newer version is reported. CopyDataBases makes sure the target
' database exists and opens it. It then calls DBFileSizeNDate, which compares the file's size and
' timestamp with a one-row tracking table and may stop the copy early. For each non-view table it
' creates the table on SQL Server if it is missing, and InsertDataIntoTable sends one INSERT per
' SQLite row. UpdateChanges rewrites the tracking row. The remaining handlers check the version,
' launch the updater, open contract search and forward order placement.
Option Explicit On
Imports Infrastructure.Interfaces
Imports Utilities
Imports Constants
Imports System.IO
Imports GUI
Imports Utilities.LocalDbUtilitySQL
Imports CommonDialog
Imports Enums
Imports UserConfiguration
Imports System.Runtime.InteropServices
Imports System.Text
Imports Infrastructure.Interfaces.IBaseForm
Imports Infrastructure.Helper
Imports Infrastructure.Logger
Imports MarketWatch
Imports System.Management

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm





    ''' <summary>
    ''' Gives True only when it reaches the end of the success branch. The early exit further down
    ''' leaves the default False. When checkNCreateDataBase fails, the user sees a message and is
    ''' logged out, and the result is also False. A user ID of -1 selects the shared database; any
    ''' other value selects a user-specific one. pblnCopyIFExisting decides whether the tracking row
    ''' is rewritten after the copy.
    ''' </summary>
    Public Function CopyDataBases(ByVal pstrDataBaseName As String, ByVal pstrDBFileName As String, ByRef pobjConnection As Data.SqlClient.SqlConnection, ByVal pblnIncreasedDatabaseSize As Boolean, Optional pintUserID As Integer = -1, Optional ByVal pblnCopyIFExisting As Boolean = True) As Boolean
        Dim blnExists As Boolean
        If (Utilities.LocalDbUtilitySQL.checkNCreateDataBase(pstrDataBaseName, pintUserID, Application.StartupPath, blnExists, pblnIncreasedDatabaseSize)) Then
            Dim objAllTables As ArrayList
            Dim objDetailsArray() As String
            Dim strTableName, strCreateQuery, strTableType As String
            Dim objStringBuilderInsertQuery As New StringBuilder
            Dim intCommandTimeOut As Integer = 100
            Dim objCommand As New Data.SqlClient.SqlCommand
            Dim blnViewExists As Boolean
            Dim strStatement As String
            Dim lngDBFileSize As Long
            Dim dtmDBFileModifiedDate As DateTime
            Dim objDBFile As FileInfo
            ' Only three file names map to a SQLite connection. Any other name leaves this as
            ' Nothing, and Nothing is then passed to every later reader of the table list.
            Dim objLiteConnection As Finisar.SQLite.SQLiteConnection = Nothing         'will be updated based on the dbfilename
            If pstrDBFileName.Trim.ToUpper = DBFileNames.DBFilename_MASTERS Then
                objLiteConnection = Utilities.UtilitiesHelper.UtilityScript.MastersConnection
            ElseIf pstrDBFileName.Trim.ToUpper = DBFileNames.DBFilename_EXCHANGE_SPECIFIC_MARKETWATCH Then
                objLiteConnection = gobjExchangeSpecificMWConnection
            ElseIf pstrDBFileName.Trim.ToUpper = DBFileNames.DBFilename_QUOTE_MARKETWATCH Then
                objLiteConnection = gobjQuoteMWConnection
            End If

            ' The connection has to be open before objCommand is bound to it below, because
            ' DBFileSizeNDate runs queries through that command.
            If pintUserID = -1 Then
                OpenDatabase(pobjConnection, pstrDataBaseName, True)
            Else
                OpenUserSpecificDatabase(pobjConnection, pintUserID, pstrDataBaseName, EMPTY_STRING, EMPTY_STRING)
            End If

            objCommand.CommandType = CommandType.Text
            objCommand.Connection = pobjConnection

            ' The path is the startup folder, then the trimmed file name, then the extension.
            ' FileInfo.Length throws if the file is absent, and this method does not catch that.
            objDBFile = New FileInfo(Application.StartupPath & "\" & pstrDBFileName.Trim & Constants.DBExtention) 'calculating DBfile size

            lngDBFileSize = objDBFile.Length
            ' The shared database uses the file's creation time as its change stamp, while a
            ' user-specific database uses the last write time.
            If pintUserID = -1 Then
                dtmDBFileModifiedDate = objDBFile.CreationTime
            Else
                dtmDBFileModifiedDate = objDBFile.LastWriteTime
            End If

            ' Because of AndAlso, DBFileSizeNDate runs here only when blnExists is False. It is
            ' called for its side effects too, since it may create or rewrite the tracking table.
            ' If it reports no change, the copy stops. A user database still gets any missing
            ' tables created by DeleteTableData, but no rows are copied.
            If Not blnExists AndAlso Not DBFileSizeNDate(pstrDBFileName, lngDBFileSize, dtmDBFileModifiedDate, objCommand) Then
                If pintUserID <> -1 Then
                    DeleteTableData(pobjConnection, objLiteConnection)
                End If
                Exit Function
            End If

            ' When blnExists is True and a user ID is given, this call only refreshes the tracking
            ' row. Its result is ignored, and copying always goes ahead.
            If (blnExists AndAlso pintUserID <> -1) Then
                DBFileSizeNDate(pstrDBFileName, lngDBFileSize, dtmDBFileModifiedDate, objCommand)
            End If

            objAllTables = Utilities.LocalDbUtility.GetDataBaseDetails(objLiteConnection) ''this will give the TableName and its create statement along with table type 

            If objAllTables IsNot Nothing AndAlso objAllTables.Count > 0 Then
                For intCounter As Integer = 0 To objAllTables.Count - 1    ''each DB has both table and view
                    ' Each entry is split on '-' and read by position as name, create statement
                    ' and type. A hyphen inside the name or the statement would therefore shift
                    ' the three fields.
                    objDetailsArray = CStr(objAllTables(intCounter)).Split("-"c)
                    strTableName = objDetailsArray(0)
                    strCreateQuery = objDetailsArray(1)
                    strTableType = objDetailsArray(2)
                    blnViewExists = False
                    ' Views are skipped entirely, so only the other entries are created and
                    ' filled.
                    If (strTableType.Trim.ToUpper <> TableViews.View) Then
                        Try ''while creating tables on SQLite Some tables has index also but they are not reflecting in table details so instead of having a Begin and commit transaction Added the index to the table(so that the insert command must succed and create query does not have to be modified) and executing the insert command simultaneously
                            If strTableType.Trim.ToUpper = TableViews.Table Then
                                If DoesTableExist(strTableName, pobjConnection) Then
                                    blnViewExists = True
                                End If
                            ElseIf strTableType.Trim.ToUpper = TableViews.View Then
                                If DoesViewExist(strTableName, pobjConnection) Then
                                    blnViewExists = True
                                End If
                            End If
                            ' The table is created only when it is missing. Before that, the
                            ' SQLite statement is passed through ModifiedCreateQuery.
                            If blnViewExists = False Then
                                ExecuteInsertQuery(pobjConnection, ModifiedCreateQuery(strCreateQuery), objCommand, False)
                            End If
                            Dim lstrColumnNames As String()
                            ' Each returned entry is expected as a column name, a space and a
                            ' type. InsertDataIntoTable matches these entries to the reader's
                            ' columns by position.
                            lstrColumnNames = GetTableStructure(strCreateQuery)
                            strStatement = ConstSelectCommand & strTableName       ''Select * from TableName"
                            ExecuteInsertQuery(pobjConnection, strStatement, objCommand, False)
                            InsertDataIntoTable(strTableName, objLiteConnection, pobjConnection, lstrColumnNames)
                        Catch ex As Exception
                            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
                        End Try
                    End If
                Next

                ' The size and date are recorded only after all tables have been attempted, so a
                ' failure part-way through still updates the tracking row.
                If pblnCopyIFExisting Then
                    UpdateChanges(pstrDBFileName, lngDBFileSize, dtmDBFileModifiedDate, pobjConnection)
                End If
            End If
            CopyDataBases = True
        Else   ''DB Does not exists and Return false.
            ' The result stays False here, and the session is logged out.
            MyMessage.Show(constNoDatabaseError, gobjMDI.Text, constMessageError, CustomDialogIcons.Information)
            LogOut(3, EMPTY_STRING, True)
        End If


    End Function

    ''' <summary>
    ''' Walks the same table list as CopyDataBases and creates on SQL Server any non-view table that
    ''' is missing. It copies no rows. An error on one table is logged and the loop continues. An
    ''' error while reading the list is caught by the outer handler.
    ''' </summary>
    Private Shared Sub DeleteTableData(ByRef pObjConnection As Data.SqlClient.SqlConnection, ByVal pobjLiteConnection As Finisar.SQLite.SQLiteConnection)
        Dim lobjCommand As Data.SqlClient.SqlCommand = Nothing
        Dim blnViewExists As Boolean = False
        Try
            Dim lobjAllTables As ArrayList = Utilities.LocalDbUtility.GetDataBaseDetails(pobjLiteConnection) ''this will give the TableName and its create statement along with table type
            If lobjAllTables IsNot Nothing AndAlso lobjAllTables.Count > 0 Then
                Dim lobjDetailsArray() As String
                Dim lstrTableName As String
                Dim lstrCreateQuery As String
                Dim lstrTableType As String
                Dim lblnExists As Boolean
                For lintCounter As Integer = 0 To lobjAllTables.Count - 1    ''each DB has both table and view
                    lobjDetailsArray = CStr(lobjAllTables(lintCounter)).Split("-"c)
                    lstrTableName = lobjDetailsArray(0)
                    lstrCreateQuery = lobjDetailsArray(1)
                    lstrTableType = lobjDetailsArray(2)
                    lblnExists = False
                    If (lstrTableType.Trim.ToUpper <> TableViews.View) Then
                        Try   ''while creating tables on SQLite Some tables has index also but they are not reflecting in table details so instead of having a Begin and commit transaction Added the index to the table so that the insert command must succed and creation of table getting old table structure and executing the insert command
                            If lstrTableType.Trim.ToUpper = TableViews.Table Then
                                If DoesTableExist(lstrTableName, pObjConnection) Then
                                    lblnExists = True
                                End If
                            ElseIf lstrTableType.Trim.ToUpper = TableViews.View Then
                                If DoesViewExist(lstrTableName, pObjConnection) Then
                                    lblnExists = True
                                End If
                            End If

                            If lblnExists = False Then
                                ExecuteInsertQuery(pObjConnection, ModifiedCreateQuery(lstrCreateQuery))
                            End If
                        Catch ex As Exception
                            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
                        End Try
                    End If
                Next
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
        Finally
            If lobjCommand IsNot Nothing Then
                lobjCommand.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads every row of the table from SQLite and sends one INSERT per row, with explicit column
    ''' names. Because of this, one bad row fails alone and the remaining rows are still inserted.
    ''' The reader's values are taken by the loop index, so pstrColumnNames must be in the same
    ''' order as the table's columns.
    ''' </summary>
    Private Shared Sub InsertDataIntoTable(ByVal pstrTableName As String, ByVal pobjLiteConnection As Finisar.SQLite.SQLiteConnection, ByVal pobjSQLConnection As Data.SqlClient.SqlConnection, ByVal pstrColumnNames As String())
        Dim arlInsertCommandStringBuilder As New ArrayList
        Dim objLiteCommand As Finisar.SQLite.SQLiteCommand
        Dim objLiteReader As Finisar.SQLite.SQLiteDataReader = Nothing
        Try
            Dim objSQLCommand As New Data.SqlClient.SqlCommand
            objSQLCommand.Connection = pobjSQLConnection
            objSQLCommand.CommandType = CommandType.Text

            objLiteCommand = New Finisar.SQLite.SQLiteCommand
            objLiteCommand.Connection = pobjLiteConnection
            objLiteCommand.CommandType = CommandType.Text
            objLiteCommand.CommandText = "SELECT * FROM " & pstrTableName
            objLiteReader = objLiteCommand.ExecuteReader
            Do While objLiteReader.Read
                Dim lobjColumnNames As New StringBuilder  ''even if one field is not correctly executing, the other fields in the same table when executing with column names will ensure less number of errors
                Dim lobjColumnValue As New StringBuilder
                lobjColumnNames.Append(ConstInsertCommand)
                lobjColumnNames.Append(pstrTableName)
                lobjColumnNames.Append(OPEN_BRACKET)
                Try
                    For lobjLoopCounter As Integer = 0 To pstrColumnNames.Length - 1
                        Dim lstrTempColumnName As String = pstrColumnNames(lobjLoopCounter).Trim
                        ' For example, "Price  REAL" with two spaces splits into {"Price", "",
                        ' "REAL"}. Element 1 is empty, so the loop from index 2 finds "REAL". An
                        ' entry with no space has only one element, reading element 1 throws, and
                        ' that row is logged and skipped.
                        Dim lstrColumnNameNType() As String = lstrTempColumnName.Trim.Split(" "c)
                        Dim lstrColumnName As String = lstrColumnNameNType(0)
                        Dim strColumnValueType As String = lstrColumnNameNType(1)
                        If strColumnValueType.Trim.Length = 0 Then
                            If lstrColumnNameNType.Length > 1 Then
                                For i As Integer = 2 To lstrColumnNameNType.Length - 1
                                    strColumnValueType = lstrColumnNameNType(i)
                                    If strColumnValueType.Trim.Length > 0 Then
                                        Exit For
                                    End If
                                Next
                            End If
                        End If

                        ' A ROW_ID column is left out of both the names and the values. The loop
                        ' index still advances past it, so the later columns keep their reader
                        ' positions.
                        If lstrColumnName.Trim.ToUpper <> ROW_ID Then
                            lobjColumnNames.Append(lstrColumnName)
                            lobjColumnNames.Append(CHAR_COMMA)
                            ' GetString reads the raw value, and FormatValueAsPerDataType shapes
                            ' it for SQL according to the declared type.
                            lobjColumnValue.Append(Utilities.LocalDbUtility.FormatValueAsPerDataType(strColumnValueType, objLiteReader.GetString(lobjLoopCounter)))
                            lobjColumnValue.Append(CHAR_COMMA)
                        End If
                    Next

                    ' If every column was skipped, both builders are empty and Remove throws. That
                    ' row then goes to the Catch, which logs it.
                    lobjColumnNames.Remove(lobjColumnNames.Length - 1, 1) ' this will remove the last comma
                    lobjColumnValue.Remove(lobjColumnValue.Length - 1, 1) ' this will remove the last comma

                    ' The statement takes the form ConstInsertCommand, then the table name, an
                    ' opening bracket and the column list, then ConstValuesCommand, the values and
                    ' a closing bracket.
                    lobjColumnNames.Append(ConstValuesCommand)

                    lobjColumnNames.Append(lobjColumnValue.ToString)
                    lobjColumnNames.Append(CLOSE_BRACKET)
                    objSQLCommand.CommandText = lobjColumnNames.ToString
                    objSQLCommand.ExecuteNonQuery()
                Catch ex As Exception
                    ' The partly built statement is logged with the error so the failing row can
                    ' be identified.
                    Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
                    Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & lobjColumnNames.ToString)
                End Try
            Loop
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
        Finally
            ' The reader is closed whether the loop ends normally or through an exception.
            If objLiteReader IsNot Nothing Then
                objLiteReader.Close()
                objLiteReader = Nothing
            End If
            objLiteCommand = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the file counts as changed. The tracking table is named after the file
    ''' name plus DBFileSIZETABLE. On first sight the table is created and seeded, which counts as
    ''' changed. Otherwise the first stored row is compared with the current values, and a change
    ''' rewrites the row through UpdateChanges. The masters file always counts as changed once its
    ''' table exists. The command's text is overwritten, and the caller shares it.
    ''' </summary>
    Private Function DBFileSizeNDate(ByVal pstrDataBaseName As String, ByVal plngFileSize As Long, ByVal pdtmModifiedDate As DateTime, ByRef pobjCommand As Data.SqlClient.SqlCommand) As Boolean
        Dim strQuery As String
        Dim lobjReader As Data.SqlClient.SqlDataReader = Nothing
        Dim lngPrevDBFileSize As Long
        Dim dtmPrevDBFileModifiedDate As DateTime
        Dim strTableName As String
        strTableName = pstrDataBaseName & DBFileSIZETABLE
        Dim pblnmodified As Boolean = False
        Try
            If Not DoesTableExist(strTableName, pobjCommand.Connection) Then
                pobjCommand.CommandText = ConstCreateCommand & strTableName & ConstInitialCommand
                pobjCommand.ExecuteNonQuery()

                pobjCommand.CommandText = ConstInsertCommand & strTableName & ConstInsertCommand1 & plngFileSize & VALUES_COMMA & pdtmModifiedDate.ToString(constDateTimeformat) & ConstInsertCommand2
                pobjCommand.ExecuteNonQuery()
                pblnmodified = True
            Else
                strQuery = ConstSelectCommand & strTableName    '"Select * from" & "TableName"
                pobjCommand.CommandType = CommandType.Text
                pobjCommand.CommandText = strQuery

                Try
                    lobjReader = pobjCommand.ExecuteReader  ' execute the query
                    If lobjReader.Read Then
                        ' The stored row is read by position, with the size in column 0 and the
                        ' timestamp in column 1. If the table is empty, no row is read and the
                        ' result stays False.
                        lngPrevDBFileSize = lobjReader.GetInt64(0)
                        dtmPrevDBFileModifiedDate = lobjReader.GetDateTime(1)
                        ' Both times are formatted with constDateTimeformat and parsed back, so
                        ' only the precision kept by that format counts. For example, stored
                        ' 10:00:00 and current 10:00:05 gives 5, which counts as changed. Equal
                        ' seconds with sizes 5000 and 5200 also counts as changed. A current time
                        ' older than the stored one does not.
                        If DateDiff(DateInterval.Second, System.DateTime.Parse(dtmPrevDBFileModifiedDate.ToString(constDateTimeformat)), System.DateTime.Parse(pdtmModifiedDate.ToString(constDateTimeformat))) > 0 Then  'comparing values
                            pblnmodified = True
                        ElseIf DateDiff(DateInterval.Second, System.DateTime.Parse(dtmPrevDBFileModifiedDate.ToString(constDateTimeformat)), System.DateTime.Parse(pdtmModifiedDate.ToString(constDateTimeformat))) = 0 AndAlso plngFileSize <> lngPrevDBFileSize Then
                            pblnmodified = True
                        Else
                            pblnmodified = False
                        End If
                    End If

                    ' The reader is closed before UpdateChanges runs because UpdateChanges sends
                    ' its commands over the same connection. SqlClient allows only one open reader
                    ' per connection unless multiple active result sets are enabled.
                    If pblnmodified Then
                        If lobjReader IsNot Nothing Then    'close connection
                            lobjReader.Close()
                            lobjReader = Nothing
                        End If
                        'Truncating and deleting the selectedtable
                        UpdateChanges(pstrDataBaseName, plngFileSize, pdtmModifiedDate, pobjCommand.Connection)
                    End If
                Catch ex As Exception
                    Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
                Finally
                    If lobjReader IsNot Nothing Then    'close connection
                        lobjReader.Close()
                        lobjReader = Nothing
                    End If
                End Try

                ' The masters file is copied in full on every run whenever its tracking table
                ' already exists, whatever the comparison found.
                If UCase(pstrDataBaseName) = DBFileNames.DBFilename_MASTERS Then
                    pblnmodified = True
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
        Finally
            If lobjReader IsNot Nothing Then    'close connection
                lobjReader.Close()
                lobjReader = Nothing
            End If
        End Try
        Return pblnmodified
    End Function

    ''' <summary>
    ''' Drops the tracking table if it exists and recreates it, so it always holds a single row with
    ''' the size and the timestamp. Errors are logged and not rethrown, so callers carry on without
    ''' knowing whether the row was written.
    ''' </summary>
    Private Sub UpdateChanges(ByVal pstrDataBaseName As String, ByVal plngFileSize As Long, ByVal pdtmModifiedDate As DateTime, ByRef pobjConnection As Data.SqlClient.SqlConnection)
        Dim objCommand As New Data.SqlClient.SqlCommand
        objCommand.Connection = pobjConnection
        objCommand.CommandType = CommandType.Text
        Dim strTableName As String
        strTableName = pstrDataBaseName.Trim & DBFileSIZETABLE
        Try
            If Not DoesTableExist(strTableName, pobjConnection) Then
                objCommand.CommandText = ConstCreateCommand & strTableName & ConstCreateCommand1
                objCommand.ExecuteNonQuery()
                objCommand.CommandText = ConstInsertCommand & strTableName & ConstInsertCommand1 & plngFileSize & VALUES_COMMA & DateTime.Parse(pdtmModifiedDate).ToString(constDateTimeformat) & ConstInsertCommand2
            Else
                objCommand.CommandText = ConstDropCommand & strTableName
                objCommand.ExecuteNonQuery()
                objCommand.CommandText = ConstCreateCommand & strTableName & ConstCreateCommand1
                objCommand.ExecuteNonQuery()
                objCommand.CommandText = ConstInsertCommand & strTableName & ConstInsertCommand1 & plngFileSize & VALUES_COMMA & DateTime.Parse(pdtmModifiedDate).ToString(constDateTimeformat) & ConstInsertCommand2
            End If
            ' This runs the INSERT prepared in whichever branch was taken.
            objCommand.ExecuteNonQuery()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION & ex.Message)
        End Try
    End Sub

    Private Sub UpgradeVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CheckForUpgrade(Nothing)
    End Sub

    ''' <summary>
    ''' The version strings are compared as numbers. For example, 2.5 against 2.41 counts as newer.
    ''' A value that CDbl cannot convert, such as one with two dots, throws, and nothing here
    ''' catches it.
    ''' </summary>
    Private Sub CheckForUpgrade(ByVal e As KeyEventArgs)
        If CDbl(gstrLatestVersion) > CDbl(constCurrentVersion) Then

            ' Answering No leaves the application running unchanged. Any other answer starts the
            ' upgrade.
            If (MyMessage.Show(constNoLatestVersionAvailWantToUpgrade, gobjMDI.Text, Text, CustomDialogButtons.Yes_No, CustomDialogIcons.Question) = CustomDialogResults.No) Then
                Exit Sub
            End If
            UpgradeVersion()
        Else
            MyMessage.Show(constNoLatestVersionAvailToUpgrade, gobjMDI.Text, constMessageInformation, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Passes the user ID, account ID, an empty password field, a flag, and the protocol joined to
    ''' the update address as one field to the updater on its command line. The password and the
    ''' proxy password are written to the updater's standard input instead. After that the session
    ''' is logged out and the application exits. If anything throws, only the log marker is written
    ''' and the application keeps running.
    ''' </summary>
    Public Sub UpgradeVersion()
        Try
            Dim strArgument As New StringBuilder
            Dim strArguAdd As String
            If gstrCurrSvrDetails.UserSecureHTTP Then
                strArguAdd = constSecureHTTPS
            Else
                strArguAdd = constHTTP
            End If

            strArgument.Append(gstrUserID).Append(ARG_SEPARATOR) ' user id
            strArgument.Append(gstrAccountID).Append(ARG_SEPARATOR)  ' account id
            strArgument.Append(ARG_SEPARATOR)  ' password, given on the updater's input
            strArgument.Append(str_On).Append(ARG_SEPARATOR)
            strArgument.Append(strArguAdd)  ' http
            strArgument.Append(gstrCurrSvrDetails.SERVER & constKeyMDIUpateAppURL).Append(ARG_SEPARATOR)  ' Web Address where the files to be downloded
            strArgument.Append(gstrCurrSvrDetails.PROXYUSER).Append(ARG_SEPARATOR)  ' proxy user name
            ' UseShellExecute must be False for RedirectStandardInput to take effect. Without it,
            ' the two WriteLine calls below would have no stream to write to.
            Dim objUpdater As Process = Process.Start(New ProcessStartInfo(constKEYMDIUpdater, strArgument.ToString) With {.UseShellExecute = False, .RedirectStandardInput = True})
            objUpdater.StandardInput.WriteLine(gstrPassword)
            objUpdater.StandardInput.WriteLine(gstrCurrSvrDetails.PROXYPASSWORD)  ' proxy password
            ' Closing the stream marks the end of input for the updater once both lines have been
            ' sent.
            objUpdater.StandardInput.Close()
            LogOut(1, EMPTY_STRING, True)
            CleanUpOnExit()
            Application.Exit()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog(LogEventIDConstants.MDIConstants.LOG_EXCEPTION)
        End Try
    End Sub

    Private Sub ContractSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowContractSearch(Nothing)
    End Sub

    ''' <summary>
    ''' Acts only when the active MDI child is exactly frmMultiLegMW_1. A derived form, any other
    ''' form, or no child at all does nothing.
    ''' </summary>
    Private Sub ShowContractSearch(ByVal e As KeyEventArgs)
        If ActiveMdiChild IsNot Nothing Then
            If ActiveMdiChild.GetType() Is GetType(frmMultiLegMW_1) Then
                CType(ActiveMdiChild, frmMultiLegMW_1).OpenContractSearch(Constants.General.EX_NMCE_VALUE, Constants.General.MKT_COMMODITIES_VALUE)
            End If
        End If
    End Sub

    Public Sub PlaceOrderFromView(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, Optional ByVal pstrKey As String = Nothing, Optional ByVal pstrIsFromMenu As Boolean = False)
        ' Forwards to PlaceOrder with the final argument always False.
        PlaceOrder(pintBuySellIndicator, pintMarketId, pstrKey, pstrIsFromMenu, False)
    End Sub

End Class
