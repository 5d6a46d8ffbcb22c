' Loads the rows of the action table from SQLite into ActionMaster objects. GetActions builds the
' select text from the table enum, runs a reader and passes each row to SetActionMasterValue,
' which copies the three columns into a new object before it is added to an
' ActionMasterCollection. Any failure shows an error dialog and the function returns Nothing. The
' Finally block reads past any rows that are left and then closes the reader, on both the success
' path and the error path.
Imports Finisar.SQLite
Imports GUI
Imports CommonDialog


Public Class ActionMaster
#Region "Member Variables"
    ''' <summary>
    ''' Column names are resolved once from the enum descriptions and shared by all calls. They are
    ''' the keys used to index the reader row.
    ''' </summary>
    Private Shared myColumnActionID As String = MyEnums.ColumnName.ActionId.GetDescription
    Private Shared myColumnName As String = MyEnums.ColumnName.Name.GetDescription
    Private Shared myColumnFunctionName As String = MyEnums.ColumnName.FunctionName.GetDescription
#End Region

#Region "Properties"
    Public Property ActionID As Long
    Public Property Name() As String
    Public Property FunctionName As String
#End Region

#Region "Methods"
    Public Shared Function GetActions(ByRef pobjConnection As SQLiteConnection) As ActionMasterCollection
        Dim mobjSQLiteCmd As SQLiteCommand
        Dim strQuery As String
        Dim mobjSQLiteReader As SQLiteDataReader = Nothing

        ' A null connection returns Nothing without showing any message.
        If Not pobjConnection Is Nothing Then
            Try
                mobjSQLiteCmd = pobjConnection.CreateCommand
                strQuery = MyEnums.Tables.ActionMaster.GetSelectQuery()
                mobjSQLiteCmd.CommandText = strQuery
                mobjSQLiteReader = mobjSQLiteCmd.ExecuteReader()

                If Not mobjSQLiteReader Is Nothing Then
                    Dim objActionMasterCollection As ActionMasterCollection = New ActionMasterCollection()
                    Dim objActionMater As ActionMaster

                    While mobjSQLiteReader.Read
                        objActionMater = New ActionMaster
                        SetActionMasterValue(mobjSQLiteReader, objActionMater)
                        objActionMasterCollection.Add(objActionMater)
                    End While

                    ' The Finally block still runs before the caller receives the collection, so
                    ' the reader is already closed at that point.
                    Return objActionMasterCollection
                End If
            Catch ex As Exception
                ' After the dialog, control leaves the Try and reaches the final Return Nothing,
                ' so the caller never gets a partial collection.
                MyMessage.Show(ex.Message.ToString, MY_TITLE, MyEnums.ColumnName.ActionId.GetDescription, CustomDialogIcons.Error)
            Finally
                If Not mobjSQLiteReader Is Nothing Then
                    ' This consumes any rows left unread when an exception interrupts the loop,
                    ' and only then is the reader closed.
                    While mobjSQLiteReader.Read
                    End While
                End If

                mobjSQLiteCmd = Nothing
                If Not mobjSQLiteReader Is Nothing Then mobjSQLiteReader.Close()
                mobjSQLiteReader = Nothing
            End Try
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' The object is passed ByRef, so a Nothing argument is replaced by a new instance that the
    ''' caller sees.
    ''' </summary>
    Private Shared Sub SetActionMasterValue(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjActionMaster As ActionMaster)
        If pobjActionMaster Is Nothing Then pobjActionMaster = New ActionMaster

        ' ActionID is converted implicitly from the raw value. A DBNull or non-numeric value
        ' throws here, and that exception is caught in GetActions, so the whole load returns
        ' Nothing.
        pobjActionMaster.ActionID = pobjSQLiteReader(myColumnActionID)
        pobjActionMaster.Name = GetStringValue(pobjSQLiteReader(myColumnName))
        pobjActionMaster.FunctionName = GetStringValue(pobjSQLiteReader(myColumnFunctionName))
    End Sub
#End Region
End Class
