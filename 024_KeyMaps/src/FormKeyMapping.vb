' Reads and updates key bindings, where each binding ties a form and an action code to a key, its
' key data, a menu id and flags for whether it can be modified and whether it is shown.
' GetFormKeyMapping builds a select over the key settings joined with the form key settings, with
' optional filters, ordered by menu id. GetFormKeyMappingFromMenuId fetches one binding. Both copy
' rows through SetFormKeyMappings. EditFormKeyMapping fills parallel column and value arrays
' indexed by the KeyMapping enum and hands them to GetUpdateQuery to write a binding back.
Imports System.Windows.Forms
Imports CommonDialog
Imports Finisar.SQLite
Imports GUI
Imports Infrastructure.Interfaces

Public Class FormKeyMapping
#Region "Enums"
    ''' <summary>
    ''' The values run from 1 to 7 and match the array slots used in EditFormKeyMapping. SIZE is an
    ''' alias of Show, which is 7, the last slot.
    ''' </summary>
    Enum KeyMapping
        FormID = 1
        ActionCode
        KeyCode
        KeyData
        Modifiable
        MenuId
        Show

        SIZE = Show
    End Enum
#End Region

#Region "Member Variables"
    Private Shared myColumnFormId As String = MyEnums.ColumnName.FormId.GetDescription
    Private Shared myColumnActionCode As String = MyEnums.ColumnName.ActionCode.GetDescription
    Private Shared myColumnName As String = MyEnums.ColumnName.Name.GetDescription
    Private Shared myColumnKeyCode As String = MyEnums.ColumnName.KeyCode.GetDescription
    Private Shared myColumnKeyData As String = MyEnums.ColumnName.KeyData.GetDescription
    Private Shared myColumnIsmodifiable As String = MyEnums.ColumnName.IsModifiable.GetDescription
    Private Shared myColumnMenuID As String = MyEnums.ColumnName.MenuId.GetDescription
    Private Shared myColumnShow As String = MyEnums.ColumnName.Show.GetDescription
#End Region

#Region "Properites"
    Public Property FormID As Integer
    Public Property ActionCode As Integer
    Public Property KeyCode As String
    Public Property KeyData As Integer
    Public Property IsModifiable As Boolean
    Public Property MenuID As Integer
    Public Property Show As Boolean
    Public Property ActionName As String
#End Region

#Region "Methods"


    ''' <summary>
    ''' The result is True whenever ExecuteNonQuery does not throw; the number of affected rows is
    ''' not checked. Errors are swallowed and return False without a dialog, unlike the loaders.
    ''' </summary>
    Public Shared Function EditFormKeyMapping(ByRef pobjConnection As SQLiteConnection, ByRef pobjFormKeyMapping As FormKeyMapping) As Boolean


        'define update values from parameters and link

        'if connection established and parameter is present then update the record and
        'return true else return false

        Const ParameterCount As Byte = 7
        If Not pobjConnection Is Nothing AndAlso Not pobjFormKeyMapping Is Nothing Then
            Dim mobjSQLiteCmd As SQLiteCommand
            Dim strQuery As String
            ' An upper bound of 7 gives eight elements. Index 0 is left unused, so that slots 1 to
            ' 7 line up with the KeyMapping values.
            Dim arrColumnNames(ParameterCount) As String
            Dim arrValues(ParameterCount) As String
            ' Slots 1 and 2, which hold FormID and ActionCode, are passed to GetUpdateQuery as
            ' excluded indexes.
            Dim arrColumnIndexExcluded() As Integer = {KeyMapping.FormID, KeyMapping.ActionCode}

            mobjSQLiteCmd = pobjConnection.CreateCommand
            Try
                arrColumnNames(1) = myColumnFormId
                arrColumnNames(2) = myColumnActionCode
                arrColumnNames(3) = myColumnKeyCode
                arrColumnNames(4) = MyEnums.ColumnName.KeyData.GetDescription
                arrColumnNames(5) = myColumnIsmodifiable
                arrColumnNames(6) = myColumnMenuID
                arrColumnNames(7) = myColumnShow

                ' The Integer fields become digit text through implicit conversion. The string and
                ' Boolean fields are formatted by GetSQLStringValue1 instead.
                arrValues(1) = pobjFormKeyMapping.FormID
                arrValues(2) = pobjFormKeyMapping.ActionCode
                arrValues(3) = GetSQLStringValue1(pobjFormKeyMapping.KeyCode)
                arrValues(4) = pobjFormKeyMapping.KeyData
                arrValues(5) = GetSQLStringValue1(pobjFormKeyMapping.IsModifiable)
                arrValues(6) = pobjFormKeyMapping.MenuID
                arrValues(7) = GetSQLStringValue1(pobjFormKeyMapping.Show)

                ' ParameterCount tells GetUpdateQuery how many array slots, starting at 1, are
                ' filled.
                strQuery = GetUpdateQuery(MyEnums.Tables.KeySettings.ToString, arrColumnNames, arrValues, arrColumnIndexExcluded, ParameterCount)
                mobjSQLiteCmd.CommandText = strQuery

                mobjSQLiteCmd.ExecuteNonQuery()

                Return True

            Catch ex As Exception
                Return False
            Finally
                If Not mobjSQLiteCmd Is Nothing Then mobjSQLiteCmd = Nothing
            End Try
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' List controls with no DisplayMember show the action name for these objects.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return ActionName
    End Function

    Public Shared Function GetFormKeyMapping(ByRef pobjConnection As SQLiteConnection, Optional ByVal pintFormID As Integer = 0, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMappingCollection
        Dim mobjSQLiteCmd As SQLiteCommand
        Dim strQuery As String
        Dim mstrFormKeySettingsJoinWhere As String = MyEnums.ColumnName.Show.GetDescription
        Dim mobjSQLiteReader As SQLiteDataReader = Nothing

        If Not pobjConnection Is Nothing Then
            Try
                mobjSQLiteCmd = pobjConnection.CreateCommand
                strQuery = MyEnums.Tables.KeySettings.GetSelectQuery()
                ' The starting value set at the declaration is replaced here before it is ever
                ' read.
                mstrFormKeySettingsJoinWhere = MyEnums.Tables.FormKeySettings.InnerJoinWhere

                ' Unless pblnShowAll is True, the KeyData column text is appended to the join
                ' condition.
                If Not pblnShowAll Then mstrFormKeySettingsJoinWhere &= MyEnums.ColumnName.KeyData.GetDescription
                'If Form ID is provided 
                If pintFormID > 0 Then

                    ' If the join text already has content, the form filter is added with AND. For
                    ' example, 5 appends the FormId AND fragment and then " = 5". Otherwise a
                    ' fresh WHERE is started.
                    If mstrFormKeySettingsJoinWhere.Length > 0 Then
                        mstrFormKeySettingsJoinWhere &= MyEnums.ColumnName.FormId.GetAnd & " = " & pintFormID
                    Else
                        mstrFormKeySettingsJoinWhere = MyEnums.ColumnName.FormId.GetWhere & pintFormID
                    End If
                End If

                ' The final order of the text is the select, the Show select fragment, the join
                ' and filter text, and last the ORDER BY on MenuId.
                strQuery &= MyEnums.ColumnName.Show.GetSelect() & mstrFormKeySettingsJoinWhere & MyEnums.ColumnName.MenuId.GetOrderBy()

                mobjSQLiteCmd.CommandText = strQuery
                mobjSQLiteReader = mobjSQLiteCmd.ExecuteReader()

                If Not mobjSQLiteReader Is Nothing Then
                    Dim objFormKeyMappingCollection As FormKeyMappingCollection = New FormKeyMappingCollection()
                    Dim objFormKeyMapping As FormKeyMapping

                    While mobjSQLiteReader.Read
                        objFormKeyMapping = New FormKeyMapping
                        SetFormKeyMappings(mobjSQLiteReader, objFormKeyMapping)
                        objFormKeyMappingCollection.Add(objFormKeyMapping)
                    End While

                    Return objFormKeyMappingCollection
                End If
            Catch ex As Exception
                ' Any exception, including one from a row that fails conversion, shows the dialog
                ' and makes the function return Nothing.
                MyMessage.Show(ex.Message.ToString, MY_TITLE, MyEnums.ColumnName.FormId.GetDescription, CustomDialogIcons.Error)
            Finally
                If Not mobjSQLiteReader Is Nothing Then
                    ' This drains unread rows before Close, the same way as the other loaders.
                    While mobjSQLiteReader.Read
                    End While
                End If
                mobjSQLiteCmd = Nothing
                If Not mobjSQLiteReader Is Nothing Then mobjSQLiteReader.Close()
                mobjSQLiteReader = Nothing
            End Try
        End If

        Return Nothing
    End Function 'GetFormKeyMapping

    ''' <summary>
    ''' The object is ByRef, so Nothing is replaced by a new instance. The numeric columns and
    ''' ActionName are assigned directly, so a DBNull there throws to the caller.
    ''' </summary>
    Shared Sub SetFormKeyMappings(ByRef pobjSQLiteReader As SQLiteDataReader, ByRef pobjFormKeyMapping As FormKeyMapping)
        If pobjFormKeyMapping Is Nothing Then pobjFormKeyMapping = New FormKeyMapping

        pobjFormKeyMapping.FormID = pobjSQLiteReader(myColumnFormId)
        pobjFormKeyMapping.ActionCode = pobjSQLiteReader(myColumnActionCode)
        pobjFormKeyMapping.KeyCode = GetStringValue(pobjSQLiteReader(myColumnKeyCode))
        pobjFormKeyMapping.KeyData = pobjSQLiteReader(myColumnKeyData)
        pobjFormKeyMapping.ActionName = pobjSQLiteReader(myColumnName)

        Try
            ' Boolean.Parse accepts only the text True or False, ignoring case. Null or other
            ' text, such as 1, leaves the property at False, and the local Catch keeps the row
            ' loading.
            If pobjSQLiteReader(myColumnIsmodifiable) IsNot DBNull.Value Then pobjFormKeyMapping.IsModifiable = Boolean.Parse(pobjSQLiteReader(myColumnIsmodifiable))
        Catch ex As Exception
        End Try

        pobjFormKeyMapping.MenuID = pobjSQLiteReader(myColumnMenuID)

        Try
            ' Show follows the same rule as IsModifiable: it stays False unless the column holds
            ' True or False text.
            If pobjSQLiteReader(myColumnShow) IsNot DBNull.Value Then pobjFormKeyMapping.Show = Boolean.Parse(pobjSQLiteReader(myColumnShow))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each row read creates a new object, so when several rows share the menu id the last one
    ''' wins. With no rows, a null connection or an error, the result is Nothing.
    ''' </summary>
    Public Shared Function GetFormKeyMappingFromMenuId(ByRef pobjConnection As SQLiteConnection, ByVal pintMenuID As Integer, Optional ByVal pblnShowAll As Boolean = False) As FormKeyMapping
        Dim mobjFormKeyMapping As FormKeyMapping = Nothing
        Dim strQuery As String
        Dim mobjSQLiteReader As SQLiteDataReader = Nothing

        Try
            If Not pobjConnection Is Nothing Then
                Dim mobjSQLiteCmd As SQLiteCommand = pobjConnection.CreateCommand
                strQuery = MyEnums.Tables.KeySettings.GetSelectQuery() & MyEnums.ColumnName.MenuId.GetWhere & pintMenuID

                ' Inside this branch pblnShowAll is always False. The appended text is therefore
                ' the Show AND fragment, then " = False", then the KeyData AND fragment.
                If Not pblnShowAll Then strQuery &= MyEnums.ColumnName.Show.GetAnd & " = " & pblnShowAll & MyEnums.ColumnName.KeyData.GetAnd
                mobjSQLiteCmd.CommandText = strQuery
                mobjSQLiteReader = mobjSQLiteCmd.ExecuteReader()

                If Not mobjSQLiteReader Is Nothing Then

                    While mobjSQLiteReader.Read
                        mobjFormKeyMapping = New FormKeyMapping
                        SetFormKeyMappings(mobjSQLiteReader, mobjFormKeyMapping)
                    End While
                End If
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message.ToString, MY_TITLE, MyEnums.ColumnName.FormId.GetDescription, CustomDialogIcons.Error)
        Finally
            ' Here the reader is only closed; unlike the collection loaders, any unread rows are
            ' not drained first.
            If Not mobjSQLiteReader Is Nothing Then mobjSQLiteReader.Close()
        End Try
        Return mobjFormKeyMapping

    End Function

#End Region


End Class
