' Loads form-master rows (ID, name, description) from either a SQLite or a SQL Server connection
' into FormMaster objects, stored by name in a Hashtable-based collection. Both GetForms overloads
' run the same select text from Constants and pass each row to PopulateObject through the shared
' IDataRecord interface. On any exception they show the error in a message dialog and return
' Nothing. The collection finds items by name through the hash key, or by ID through a scan of
' every entry.
Imports Finisar.SQLite
Imports CommonDialog

Public Class FormMaster

	''' <summary>
	''' These column names are read by PopulateObject for both providers, so the select text must
	''' return columns with exactly these names.
	''' </summary>
	Private Shared SELECT_FORMMASTER_ID As String = Constants.FORMMASTER.ID
	Private Shared SELECT_FORMMASTER_NAME As String = Constants.FORMMASTER.NAME
	Private Shared SELECT_FORMMASTER_DESCRIPTION As String = Constants.FORMMASTER.DESCRIPTION

	Public Property ID As Integer
	Public Property Description As String
	Public Property Name As String

	''' <summary>
	''' Controls and string conversions show the description, not the name.
	''' </summary>
	Public Overrides Function ToString() As String
		Return Description
	End Function

	Public Shared Function GetForms(ByRef pobjConnection As SQLiteConnection) As FormMasterCollection

		' A null connection skips the query and falls through to return Nothing.
		If pobjConnection IsNot Nothing Then
			Dim strSelect As String = Nothing
			Dim objSQLCommand As SQLiteCommand

			Dim objReader As SQLiteDataReader = Nothing
			Dim objObject As FormMaster = Nothing
			Dim objCollection As FormMasterCollection = Nothing


			Try

				objSQLCommand = pobjConnection.CreateCommand
				strSelect = Constants.FORMMASTER.SELECT
				objSQLCommand.CommandText = strSelect
				objReader = objSQLCommand.ExecuteReader

				If objReader IsNot Nothing Then
					objCollection = New FormMasterCollection()

					While objReader.Read()
						objObject = New FormMaster()
						PopulateObject(objReader, objObject)
						' A row whose name is already present is dropped, so the first row read
						' for a name is the one kept.
						objCollection.Add(objObject.Name, objObject)
					End While
				End If

				' Returning from inside Try still runs Finally first, which reads any remaining
				' rows and then closes the reader.
				Return objCollection

			Catch ex As Exception
				MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, ex.StackTrace.ToString(), CustomDialogIcons.Error)
			Finally
				If objReader IsNot Nothing Then
					While objReader.Read
					End While
				End If

				objSQLCommand = Nothing
				If objReader IsNot Nothing Then
					objReader.Close()
				End If
				objReader = Nothing
			End Try
		End If


		Return Nothing


	End Function

	''' <summary>The same screens read from the SQL Server LocalDB copy of the database.</summary>
	Public Shared Function GetForms(ByRef pobjConnection As SqlClient.SqlConnection) As FormMasterCollection
		If pobjConnection Is Nothing Then Return Nothing
		Try
			' The Using blocks dispose the command and the reader on return or on an exception, in
			' place of the manual Finally in the SQLite overload.
			Using objSQLCommand As SqlClient.SqlCommand = pobjConnection.CreateCommand
				objSQLCommand.CommandText = Constants.FORMMASTER.SELECT
				Using objReader As SqlClient.SqlDataReader = objSQLCommand.ExecuteReader
					Dim objCollection As New FormMasterCollection()
					While objReader.Read()
						Dim objObject As New FormMaster()
						PopulateObject(objReader, objObject)
						objCollection.Add(objObject.Name, objObject)
					End While
					Return objCollection
				End Using
			End Using
		Catch ex As Exception
			MyMessage.Show(ex.Message.ToString(), GUI.Constants.MY_TITLE, ex.StackTrace.ToString(), CustomDialogIcons.Error)
		End Try
		Return Nothing
	End Function

	Private Shared Sub PopulateObject(ByVal pobjReader As IDataRecord, ByRef pobjObject As FormMaster)


		' Because the parameter is ByRef, a Nothing argument is replaced here and the new object
		' reaches the caller.
		If pobjObject Is Nothing Then
			pobjObject = New FormMaster()
		End If
		' CInt and CStr throw on a DBNull value, and the caller's Catch stops the whole load, so
		' one bad row gives a Nothing result.
		pobjObject.ID = CInt(pobjReader(SELECT_FORMMASTER_ID))
		pobjObject.Name = CStr(pobjReader(SELECT_FORMMASTER_NAME))
		pobjObject.Description = LocalDbUtility.GetStringValue(pobjReader(SELECT_FORMMASTER_DESCRIPTION))

	End Sub

End Class
Public Class FormMasterCollection
	Inherits Hashtable

	Public Overloads Sub Add(ByVal pstrFormName As String, ByVal pobjFormMaster As FormMaster)

		' A duplicate key is ignored without error, where Hashtable.Add would throw an
		' ArgumentException.
		If Me.Contains(pstrFormName) Then
		Else
			MyBase.Add(pobjFormMaster.Name, pobjFormMaster)
		End If
	End Sub

	Public Overloads Sub Remove(ByVal pstrFormName As Integer)

		If Me.Contains(pstrFormName) Then
			MyBase.Remove(pstrFormName)
		End If
	End Sub

	Public Overloads Function Contains(ByVal pstrFormName As String) As Boolean

		If ContainsKey(pstrFormName) Then
			Return True
		End If

		Return False

	End Function

	''' <summary>
	''' A missing name gives Nothing rather than an exception.
	''' </summary>
	Default Public Overloads ReadOnly Property FormMaster(ByVal pstrFormName As String) As FormMaster
		Get
			If Me.Contains(pstrFormName) Then
				Return CType(Me.Item(pstrFormName), FormMaster)
			Else
				Return Nothing
			End If
		End Get
	End Property


	''' <summary>
	''' The table is keyed by name, so an ID lookup checks entries one by one. If two entries share
	''' an ID, the one returned depends on hash order.
	''' </summary>
	Default Public Overloads ReadOnly Property FormMaster(ByVal pintFormID As Integer) As FormMaster
		Get
			Dim enumWriter As IEnumerator
			Dim mWriter As FormMaster

			If Me.Count > 0 Then

				enumWriter = Me.GetEnumerator()

				Do While enumWriter.MoveNext()
					mWriter = CType(enumWriter.Current, DictionaryEntry).Value
					If mWriter.ID = pintFormID Then
						Return mWriter
					End If
				Loop

				Return Nothing
			Else
				Return Nothing
			End If
		End Get
	End Property

End Class
