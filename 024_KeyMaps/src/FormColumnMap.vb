' Reads the mappings between forms and their column names from SQLite into a
' FormColumnMapCollection. GetFormColumnMap builds the select text, adds a form-id filter when one
' is given, always orders the rows by form id, and hands each row to SetFormColumnMapValue. Errors
' show a dialog and return Nothing. The Finally block drains and closes the reader on every path,
' including the early Return of the collection.
Imports CommonDialog
Imports Finisar.SQLite
Imports GUI

Public Class FormColumnMap
#Region "Member Variables"
    Private Shared myColumnFormId As String = MyEnums.ColumnName.FormId.GetDescription
    ''' <summary>
    ''' This holds the Name column description, but here it is used only as the third argument of
    ''' the error dialog.
    ''' </summary>
    Private Shared myColumnFormName As String = MyEnums.ColumnName.Name.GetDescription
    Private Shared myColumnCommonColumnName As String = MyEnums.ColumnName.CommonColumnName.GetDescription
    Private Shared myColumnActualColumnName As String = MyEnums.ColumnName.ActualColumnName.GetDescription
#End Region

#Region "Properties"
    Public Property FormId As Long
    Public Property FormName As String
    Public Property CommonColumnName As String
    Public Property ActualColumnName As String
#End Region

#Region "Methods"
    Public Shared Function GetFormColumnMap(ByRef pobjConnection As SQLiteConnection, Optional ByVal pintFormId As Integer = 0) As FormColumnMapCollection
        Dim mobjSQLiteCmd As SQLiteCommand
        Dim strQuery As String
        Dim mobjSQLiteReader As SQLiteDataReader = Nothing

        ' With a null connection the function returns Nothing and shows no message.
        If Not pobjConnection Is Nothing Then
            Try
                mobjSQLiteCmd = pobjConnection.CreateCommand
                strQuery = MyEnums.Tables.FormColumnMap.GetSelectQuery()

                'If Form ID is provided 
                If pintFormId > 0 Then
                    ' The id is concatenated as plain digits. For example, 3 gives the select
                    ' text, the FormId where fragment and then "3". A value of 0 or less adds no
                    ' filter, so every form is returned.
                    strQuery &= MyEnums.ColumnName.FormId.GetWhere() & pintFormId
                End If

                ' The ORDER BY is appended after the optional filter so that it always ends the
                ' statement.
                strQuery &= MyEnums.ColumnName.FormId.GetOrderBy()
                mobjSQLiteCmd.CommandText = strQuery
                mobjSQLiteReader = mobjSQLiteCmd.ExecuteReader()

                If Not mobjSQLiteReader Is Nothing Then
                    Dim objFormColumnMapCollection As FormColumnMapCollection = New FormColumnMapCollection()
                    Dim objFormColumnMap As FormColumnMap

                    While mobjSQLiteReader.Read
                        objFormColumnMap = New FormColumnMap
                        SetFormColumnMapValue(mobjSQLiteReader, objFormColumnMap)
                        objFormColumnMapCollection.Add(objFormColumnMap)
                    End While

                    ' Returning from inside the Try still runs the Finally block, which closes the
                    ' reader before the caller uses the collection.
                    Return objFormColumnMapCollection
                End If
            Catch ex As Exception
                MyMessage.Show(ex.Message.ToString, MY_TITLE, myColumnFormName, CustomDialogIcons.Error)
            Finally
                If Not mobjSQLiteReader Is Nothing Then
                    ' This consumes any rows left unread when an exception stops the loop early,
                    ' and then the reader is closed.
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
    ''' Only FormId, CommonColumnName and ActualColumnName are read, so FormName stays Nothing on
    ''' loaded objects. FormId is converted implicitly, so a DBNull there throws to the caller's
    ''' Catch.
    ''' </summary>
    Private Shared Sub SetFormColumnMapValue(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormColumnMap As FormColumnMap)
        If pobjFormColumnMap Is Nothing Then pobjFormColumnMap = New FormColumnMap

        pobjFormColumnMap.FormId = pobjSQLiteReader(myColumnFormId)
        pobjFormColumnMap.CommonColumnName = GetStringValue(pobjSQLiteReader(myColumnCommonColumnName))
        pobjFormColumnMap.ActualColumnName = GetStringValue(pobjSQLiteReader(myColumnActualColumnName))
    End Sub
#End Region
End Class
