' Recreates a user's screen-fields table in a per-user SQLite database and fills it from rows
' fetched over ODBC. OnUploadUserScreenFields makes sure the user's folder exists under the
' application start path and opens the database. It passes True as the create flag when the file
' is missing, and otherwise passes the CreateNewFile value. It then drops and recreates the table,
' and only after that loads the rows. The rows arrive as one text block headed by a record count;
' RecordHelper splits it, each record becomes an INSERT statement, and the inserts are committed
' in batches. Every step shares the SQLite connection stored by the constructor, and progress and
' errors are reported through the two events.
Imports System.IO
Imports Infrastructure
Imports System.Text
Imports Constants
Imports Utilities
Imports RecordSplitter
Imports Finisar.SQLite
Imports System.Data.Odbc

Namespace LocalDb
Public Class UploadUserScreenFields
#Region "Events"
	''' <summary>
	''' Carries exception text from opening the database and the final upload summary.
	''' </summary>
	Event DisplayMessage(ByVal pstrMessage As String)
	''' <summary>
	''' Carries progress counts; it is first raised with the NOK text before any work starts.
	''' </summary>
	Event ProcessUserScreenFieldsMessage(ByVal pstrMessage As String)
#End Region

	''' <summary>
	''' Stores the user id and the shared connection used by every later step.
	''' </summary>
	Sub New(ByVal plngUserId As Long, ByRef pobjUserScreenFieldsConn As SQLiteConnection, _
				 Optional ByVal pblnCreateNewScreensFile As Boolean = False)

		mlngUserId = plngUserId
		mobjUserScreenFieldsConn = pobjUserScreenFieldsConn
	End Sub

#Region "property"
	''' <summary>
	''' Only consulted when the database file already exists.
	''' </summary>
	WriteOnly Property CreateNewFile() As Boolean
		Set(ByVal value As Boolean)
			mblnCreateNewFile = value
		End Set
	End Property
#End Region

	Public Sub OnLoadUserScreenFields()

	End Sub

	Public Sub OnUnloadUserScreenFields()

	End Sub

	''' <summary>
	''' Returns True whenever the table was recreated, even if the upload itself returned NOK. It
	''' returns False only when table creation failed. Errors while opening are reported and not
	''' rethrown.
	''' </summary>
	Public Function OnUploadUserScreenFields() As Boolean
		Dim lstrMessage As String
		Dim lintRecords As Integer = 0

		RaiseEvent ProcessUserScreenFieldsMessage(RetCode.NOK.ToString)

		Try

			' For user 42, the folder is the startup path followed by a backslash and 42.
			If Not Directory.Exists(Application.StartupPath & BACKSLASH & CStr(mlngUserId)) Then

				Directory.CreateDirectory(Application.StartupPath & BACKSLASH & CStr(mlngUserId))

			End If

			If File.Exists(Application.StartupPath & BACKSLASH & CStr(mlngUserId) & BACKSLASH & DATABASE_USER_SCREEN_FIELDS & DATABASE_SUFFIX) Then

				LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, DATABASE_USER_SCREEN_FIELDS, mblnCreateNewFile)

			Else

				LocalDbUtility.OpenUserSpecificDatabase(mobjUserScreenFieldsConn, mlngUserId, DATABASE_USER_SCREEN_FIELDS, True)

			End If

		Catch ex As Exception
			RaiseEvent DisplayMessage(ex.Message)
		End Try

		If CreateUserScreenFieldsTable() Then     'Create table anyway

			lstrMessage = UploadUserScreenFieldsTable(mlngUserId)

			' The summary is shown only when the upload did not report failure.
			If lstrMessage <> RetCode.NOK.ToString Then

				lintRecords += 1

				RaiseEvent DisplayMessage(lstrMessage)

			End If

			Return True

		Else

			Return False

		End If

	End Function

#Region "CreateUserScreenFieldsTable"
	''' <summary>
	''' Does nothing and returns False unless the connection is already open. It drops any existing
	''' table and commits, then creates the table with screen id, display name and position columns
	''' and commits again. Any exception rolls back the pending transaction and returns False.
	''' </summary>
	Private Function CreateUserScreenFieldsTable() As Boolean

		Dim lobjCmn As SQLiteCommand = Nothing

		Try

			If mobjUserScreenFieldsConn.State = ConnectionState.Open Then

				mobjUserScreenFieldsConn.BeginTransaction()

				lobjCmn = mobjUserScreenFieldsConn.CreateCommand

				If LocalDbUtility.DoesTableExist(TABLE_USER_SCREEN_FIELDS, mobjUserScreenFieldsConn) Then

					'-- drop screen fields table
					lobjCmn.CommandText = CmdStr.DROP_TABLE & TABLE_USER_SCREEN_FIELDS

					lobjCmn.ExecuteNonQuery()

					If Not lobjCmn.Transaction Is Nothing Then

						lobjCmn.Transaction.Commit()

					End If

				End If

				' Column definitions come from constants; the display name is a varchar of length
				' VAR30.
				Dim lstrCreateTable As String = CmdStr.CREATE_TABLE & TABLE_USER_SCREEN_FIELDS & POPAREN & SlimListCol.SCREEN_ID_SC + DataType.INT & _
																														ListCol.DISPLAY_NAME + DataType.VARCHAR & ListLen.VAR30 & _
																														ListCol.FIELD_POSITION_LB

				lobjCmn.CommandText = lstrCreateTable

				lobjCmn.ExecuteNonQuery()

				If Not lobjCmn.Transaction Is Nothing Then

					lobjCmn.Transaction.Commit()

				End If

				lobjCmn = Nothing

				Return True

			Else

				Return False

			End If

		Catch ex As Exception

			If Not lobjCmn Is Nothing Then

				If Not lobjCmn.Transaction Is Nothing Then

					lobjCmn.Transaction.Rollback()

				End If

				lobjCmn = Nothing

			End If

			Return False

		End Try

	End Function

#End Region

#Region "UploadUserScreenFieldsTable"
	''' <summary>
	''' Logs the start, fetches the rows, then inserts each data record inside a transaction. A
	''' failed insert is counted and logged, and the loop moves on to the next record. Returns the
	''' copied and not-copied summary, or NOK if anything outside the per-row handling throws, after
	''' rolling back.
	''' </summary>
	Private Function UploadUserScreenFieldsTable(ByVal plngUserId As Long) As String

		Dim lintRecordsCopied As Integer
		Dim lintRecordsNotCopied As Integer
		Dim lstrMessage As String
		Dim lobjCmn As SQLiteCommand = Nothing

		Try

			lintRecordsCopied = 0

			Logger.WriteLog(LOG_START)

			Logger.WriteLog(UPLOAD_USER_SCREEN_FIELDS)

			Logger.WriteLog(TAB & TABLE_CREATED_ON & Now)

			Dim lstrSmlgScreenFieldsTable As String = GetUserScreenFieldsTable(plngUserId)

			Dim lobjRecords As New RecordHelper(lstrSmlgScreenFieldsTable)

			'---Number of Records Includes the header on the sml file
			Dim lintNumberOfRecords As Integer = lobjRecords.numberOfRecords

			mobjUserScreenFieldsConn.BeginTransaction()

			lobjCmn = mobjUserScreenFieldsConn.CreateCommand

			'---Staring at offset 1 to skip the headers
			For lintOffset As Integer = 1 To lintNumberOfRecords - 1

				' A record that cannot be formatted yields the NOK text, which fails on execution
				' and is counted as not copied.
				lobjCmn.CommandText = GetUserScreenFieldsParameters(lobjRecords.getRecord(lintOffset))

				Try

					lobjCmn.ExecuteNonQuery()

					lintRecordsCopied += 1

				Catch ex As Exception

					lintRecordsNotCopied += 1

					Logger.WriteLog(lobjCmn.CommandText)

				End Try

				'--- incremental updates
				If (lintRecordsCopied Mod 10) = 0 Then

					Try
						'--- incremental checkpoint
						lobjCmn.Transaction.Commit()

						mobjUserScreenFieldsConn.BeginTransaction()

					Catch exTran As Exception

						Logger.WriteLog(lobjCmn.CommandText)

					End Try

					lstrMessage = CStr(lintRecordsCopied) & TABLE_RECORDS_PROCESSED & _
												CStr(lintRecordsNotCopied) & TABLE_RECORDS_NOT_PROCESSED

					RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)

				End If

			Next

			' Commits whatever was inserted since the last checkpoint; a failure here is only
			' logged.
			Try

				lobjCmn.Transaction.Commit()

			Catch ex As Exception

				Logger.WriteLog(lobjCmn.CommandText)

			End Try

			Logger.WriteLog(TABLE_ENDED_ON & Now)

			lstrMessage = CStr(lintRecordsCopied) & TABLE_RECORDS_PROCESSED & _
										CStr(lintRecordsNotCopied) & TABLE_RECORDS_NOT_PROCESSED

			RaiseEvent ProcessUserScreenFieldsMessage(lstrMessage)

			UploadUserScreenFieldsTable = lstrMessage

		Catch ex As Exception

			If Not lobjCmn Is Nothing Then

				If Not lobjCmn.Transaction Is Nothing Then

					lobjCmn.Transaction.Rollback()

				End If

				lobjCmn = Nothing

			End If

			UploadUserScreenFieldsTable = RetCode.NOK.ToString

		End Try

	End Function
#End Region

#Region "GetUserScreenFieldsParameters"
	''' <summary>
	''' Builds a literal INSERT statement from one split record, formatting each field with the
	''' matching LocalDbUtility helper. Fields are picked by Utf position, so the record's field
	''' order must match Utf. Any exception, such as a record with too few fields, returns the NOK
	''' text instead.
	''' </summary>
	Private Function GetUserScreenFieldsParameters(ByRef precUserScreenFieldsTable() As String) As String

		Dim lstrSqlCommand As New StringBuilder

		Try

			lstrSqlCommand.Append(CmdStr.INSERT_INTO & TABLE_USER_SCREEN_FIELDS & _
														  POPAREN & _
														  ListCol.SCREEN_ID_SC & COMMA & _
														  ListCol.DISPLAY_NAME & COMMA & _
														  ListCol.FIELD_POSITION_LB & _
														  PCPAREN & _
														  VALUES & POPAREN)

			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.LIST_ID)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.SCREEN_ID)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.POSITION)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.FIELD_WIDTH)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.FORMAT_STRING)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.NUMERIC_ONLY)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.CAPITALIZE)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLDateValue(precUserScreenFieldsTable(Utf.CAPITALIZE_FIRST)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.FIELD_DEFINITION)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLDateValue(precUserScreenFieldsTable(Utf.AVAILABLE_FOR_TOTAL)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.DISPLAY_NAME)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLDateValue(precUserScreenFieldsTable(Utf.MIN_VALUE)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLStringValue(precUserScreenFieldsTable(Utf.MAX_VALUE)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLStringValue(precUserScreenFieldsTable(Utf.MIN_WIDTH)))
			lstrSqlCommand.Append(COMMA)
			lstrSqlCommand.Append(LocalDbUtility.GetSQLNumericValue(precUserScreenFieldsTable(Utf.UPDATED_ON_ALS)))
			lstrSqlCommand.Append(PCPAREN)

			GetUserScreenFieldsParameters = lstrSqlCommand.ToString

		Catch ex As Exception

			GetUserScreenFieldsParameters = RetCode.NOK.ToString

		End Try


	End Function

#End Region

#Region "Fetch Table"
	''' <summary>
	''' Returns NUMBER_OF_RECORDS followed by the row count, then each row on its own line with its
	''' fields joined by SPACE. Two rows of three fields give the prefix, 2, then a newline before
	''' each row. On an exception it closes the reader and returns NOK.
	''' </summary>
	Private Function GetUserScreenFieldsTable(ByVal plngUserId As Long) As String

		Dim lobjReader As OdbcDataReader = Nothing
		Dim lobjStringBuilder As New StringBuilder
		Dim lstrCommand As String
		Dim lintRecordCount As Integer

		Try

			lstrCommand = Sql.FETCH_USER_SCREEN_FIELDS & CStr(plngUserId)

			Do While lobjReader.Read

				lobjStringBuilder.Append(Constants.NEW_LINE)

				' The last field is appended after the loop, so no separator trails a row.
				For lintIndex As Integer = 0 To lobjReader.FieldCount - 2

					lobjStringBuilder.Append(lobjReader.Item(lintIndex))

					lobjStringBuilder.Append(SPACE)

				Next

				lobjStringBuilder.Append(lobjReader.Item(lobjReader.FieldCount - 1))

				lintRecordCount += 1

			Loop

			lobjReader.Close()

			lobjReader = Nothing

			GetUserScreenFieldsTable = NUMBER_OF_RECORDS & CStr(lintRecordCount) & lobjStringBuilder.ToString

		Catch ex As Exception

			If Not lobjReader Is Nothing Then

				lobjReader.Close()
				lobjReader = Nothing

			End If

			GetUserScreenFieldsTable = RetCode.NOK.ToString

		End Try

	End Function

#End Region

#Region "Private Members"
	''' <summary>
	''' Positions of fields within a split record, used as array indexes when building the insert.
	''' </summary>
	Private Enum Utf
		LIST_ID
		SCREEN_ID
		POSITION
		FIELD_WIDTH
		FORMAT_STRING
		NUMERIC_ONLY
		CAPITALIZE
		CAPITALIZE_FIRST
		FIELD_DEFINITION
		AVAILABLE_FOR_TOTAL
		DISPLAY_NAME
		MIN_VALUE
		MAX_VALUE
		MIN_WIDTH
		UPDATED_ON_ALS
	End Enum

	''' <summary>
	''' Both are set once in the constructor and read by every step of the upload.
	''' </summary>
	Dim mlngUserId As Long
	Dim mobjUserScreenFieldsConn As SQLiteConnection

#End Region

	Private mblnCreateNewFile As Boolean

End Class
End Namespace
