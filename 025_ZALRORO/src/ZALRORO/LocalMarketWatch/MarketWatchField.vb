' Stores the columns chosen for a market watch in a local SQLite table and loads them back as
' MarketWatchField objects. AddFields and EditFields walk a MarketWatchFieldsCollection and send
' each field to private helpers, which fill column-name and value arrays indexed by the MWFAdd or
' MWFEdit enums and let LocalDbUtility build the INSERT or UPDATE text. DeleteField and the
' DeleteFields overloads remove rows by field Id or by market watch Id. GetFields reads one market
' watch's rows in position order and fills each object through getField, attaching name, display
' name and format from a hashtable of screen fields. GetMWFieldObject builds an unsaved field with
' Id 0, and EditFields later inserts it if it is selected. The Selected flag together with the Id
' decides whether EditFields inserts, updates or deletes each field.
Imports Constants
Imports Utilities
Imports Finisar.SQLite
Imports Infrastructure

Namespace ZALRORO.LocalMarketWatch

    ''' <summary>
    ''' Holds one market watch column: its ids, position, sort settings, audit values and four spare
    ''' fields. It also holds display data (name, display name, format, default, removable,
    ''' exchange, type and selection) that comes from screen fields and is never written to the
    ''' table. Shared methods persist these objects; the instance members are only property storage.
    ''' </summary>
    Public Class MarketWatchField

#Region " Enum MarketWatchField "
        ''' <summary>
        ''' Indexes into the name and value arrays that AddField builds, with one slot per table
        ''' column numbered 1 to 17, so slot 0 of each array stays unused. SIZE equals the last
        ''' index, which is also the column count because numbering starts at 1.
        ''' </summary>
        Public Enum MWFAdd
            MWFID = 1
            MWFMWID = 2
            MWFFieldId = 3
            MWFLegId = 4
            MWFFMId = 5
            MWFSortSequence = 6
            MWFSortOrder = 7
            MWFPosition = 8
            MWFCreatedBy = 9
            MWFCreatedAt = 10
            MWFLastUpdatedBy = 11
            MWFLastUpdatedAt = 12
            MWFFIELD1 = 13
            MWFFIELD2 = 14
            MWFFIELD3 = 15
            MWFFIELD4 = 16
            MWFROWSTATE = 17
            SIZE = 17
        End Enum

        ''' <summary>
        ''' Same layout for EditField, but without CreatedBy and CreatedAt, so an update never
        ''' touches the creation columns. Every later index is two lower than in MWFAdd
        ''' (LastUpdatedBy is 9 here and 11 there), so a value of one enum must never index the
        ''' other enum's arrays or the columns shift.
        ''' </summary>
        Public Enum MWFEdit
            MWFID = 1
            MWFMWID = 2
            MWFFieldId = 3
            MWFLegId = 4
            MWFFMId = 5
            MWFSortSequence = 6
            MWFSortOrder = 7
            MWFPosition = 8
            MWFLastUpdatedBy = 9
            MWFLastUpdatedAt = 10
            MWFFIELD1 = 11
            MWFFIELD2 = 12
            MWFFIELD3 = 13
            MWFFIELD4 = 14
            MWFROWSTATE = 15
            SIZE = 15
        End Enum
#End Region

#Region " Public Shared Method To Add Fields To Market Watch"
        ''' <summary>
        ''' Inserts every field in the collection as a new row, each getting a fresh Id. Returns
        ''' False when the connection or collection is Nothing, when the loop throws, or when a row
        ''' is not written.
        ''' </summary>
        Public Shared Function AddFields(ByRef pobjConnection As SQLiteConnection, _
                                         ByRef pobjMWFields As MarketWatchFieldsCollection, _
                                         Optional ByVal pblnFixPosition As Boolean = True) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               Not pobjMWFields Is Nothing Then
                Try
                    '*********************************************************************************
                    'Get the Last Position of the Field for OptionChain in the market watch
                    '*********************************************************************************
                    Dim lshrtPosition As Short = 0
                    ' The start position is one past the largest Position among fields that are
                    ' both selected and already stored (Id > 0); new or unselected fields do not
                    ' count. Example: stored selected fields at positions 3 and 1 plus two new
                    ' fields give a start of 4. If no such field has a positive Position, the
                    ' start is 1.
                    For Each lobjMarketWatchField As MarketWatchField In pobjMWFields
                        If lobjMarketWatchField.Selected AndAlso lobjMarketWatchField.Id > 0 Then
                            If lshrtPosition < lobjMarketWatchField.Position Then
                                lshrtPosition = lobjMarketWatchField.Position
                            End If
                        End If
                    Next
                    lshrtPosition = lshrtPosition + 1
                    Dim lblnResult As Boolean = True

                    For Each lobjMarketWatchField As MarketWatchField In pobjMWFields
                        ' With pblnFixPosition (the default), every field in the collection is
                        ' renumbered in collection order from the start value, whatever its
                        ' Selected flag or Id, giving 4, 5, 6 in the example above. With False
                        ' each field keeps the Position it already had, and the counter still
                        ' advances unused.
                        If pblnFixPosition Then
                            lobjMarketWatchField.Position = lshrtPosition
                        End If
                        ' A row that is not written makes this method return False. The remaining
                        ' fields are still written.
                        If Not AddField(pobjConnection, lobjMarketWatchField) Then
                            lblnResult = False
                        End If
                        lshrtPosition += 1
                    Next
                    Return lblnResult
                Catch ex As Exception
                    ' Rows inserted before the exception stay in the table, because nothing here
                    ' wraps the loop in a transaction.
                    Return False
                Finally
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Writes one field as a new row. It fills parallel name and value arrays by MWFAdd index,
        ''' lets LocalDbUtility turn them into INSERT text, runs it, and then stores the new Id on
        ''' the object. It returns False when either argument is Nothing or any step throws, and it
        ''' swallows the exception without logging it.
        ''' </summary>
        Private Shared Function AddField(ByRef pobjConnection As SQLiteConnection, _
                                         ByRef pobjMWField As MarketWatchField) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               Not pobjMWField Is Nothing Then
                Dim pstrQuery As String
                Dim pobjCommand As SQLiteCommand = Nothing

                ' The upper bound MWFROWSTATE (17) gives 18 slots with index 0 left Nothing, and
                ' the same last index is handed to GetInsertQuery.
                Dim columnNames(MWFAdd.MWFROWSTATE) As String
                Dim columnValues(MWFAdd.MWFROWSTATE) As String
                Try
                    pobjCommand = pobjConnection.CreateCommand()

                    columnNames(MWFAdd.MWFID) = MarketWatchFieldBean.f_Id
                    columnNames(MWFAdd.MWFMWID) = MarketWatchFieldBean.f_MwId
                    columnNames(MWFAdd.MWFFieldId) = MarketWatchFieldBean.f_FieldId
                    columnNames(MWFAdd.MWFLegId) = MarketWatchFieldBean.f_LegId
                    columnNames(MWFAdd.MWFFMId) = MarketWatchFieldBean.f_FMId
                    columnNames(MWFAdd.MWFSortSequence) = MarketWatchFieldBean.f_SortSequence
                    columnNames(MWFAdd.MWFSortOrder) = MarketWatchFieldBean.f_SortOrder
                    columnNames(MWFAdd.MWFPosition) = MarketWatchFieldBean.f_Position
                    columnNames(MWFAdd.MWFCreatedBy) = MarketWatchFieldBean.f_CreatedBy
                    columnNames(MWFAdd.MWFCreatedAt) = MarketWatchFieldBean.f_CreatedAt
                    columnNames(MWFAdd.MWFLastUpdatedBy) = MarketWatchFieldBean.f_LastUpdatedBy
                    columnNames(MWFAdd.MWFLastUpdatedAt) = MarketWatchFieldBean.f_LastUpdatedAt
                    columnNames(MWFAdd.MWFFIELD1) = MarketWatchFieldBean.f_Field1
                    columnNames(MWFAdd.MWFFIELD2) = MarketWatchFieldBean.f_Field2
                    columnNames(MWFAdd.MWFFIELD3) = MarketWatchFieldBean.f_Field3
                    columnNames(MWFAdd.MWFFIELD4) = MarketWatchFieldBean.f_Field4
                    columnNames(MWFAdd.MWFROWSTATE) = MarketWatchFieldBean.f_RowState

                    Dim lintId As Integer
                    ' The new Id is the current maximum of the Id column plus one, read again on
                    ' every call. Inserting in a loop therefore gives consecutive Ids: a maximum
                    ' of 12 yields 13 for the first field and 14 for the next.
                    lintId = LocalDbUtility.GetMaxId(pobjConnection, MarketWatchFieldBean.MARKETWATCHFIELD, MarketWatchFieldBean.f_Id) + 1
                    ' The Id is set on the object only after the insert runs. If the insert fails,
                    ' the object keeps its previous Id.
                    columnValues(MWFAdd.MWFID) = LocalDbUtility.GetSQLNumericValue(CStr(lintId))
                    columnValues(MWFAdd.MWFMWID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.MarketWatchId))
                    columnValues(MWFAdd.MWFFieldId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FieldId))
                    ' When FieldId equals PositionField.Position, the stored position is the
                    ' literal -1, written without the numeric formatter, whatever Position the
                    ' object holds. The object's own Position is not changed. Every other field
                    ' stores its Position as formatted by GetSQLNumericValue.
                    If pobjMWField.FieldId <> PositionField.Position Then
                        columnValues(MWFAdd.MWFPosition) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Position))
                    Else
                        columnValues(MWFAdd.MWFPosition) = CStr(-1)
                    End If
                    columnValues(MWFAdd.MWFLegId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.LegId))
                    columnValues(MWFAdd.MWFFMId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FormulaID))
                    columnValues(MWFAdd.MWFSortSequence) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.SortSequence))
                    columnValues(MWFAdd.MWFSortOrder) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.SortOrder))
                    ' CreatedBy and CreatedAt are written only here. EditField has no slots for
                    ' them, so a row keeps these values for as long as it exists.
                    columnValues(MWFAdd.MWFCreatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintCreatedBy))
                    columnValues(MWFAdd.MWFCreatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtCreatedAt))
                    columnValues(MWFAdd.MWFLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                    columnValues(MWFAdd.MWFLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                    columnValues(MWFAdd.MWFFIELD1) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Field1))
                    ' Field1 is written as a number and Field2 as a date. Field3 carries the text
                    ' that the Width property writes, so the column width is persisted through the
                    ' field3 column.
                    columnValues(MWFAdd.MWFFIELD2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.Field2))
                    columnValues(MWFAdd.MWFFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                    columnValues(MWFAdd.MWFFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                    ' New rows are marked ROWSTATE_READ and edited rows ROWSTATE_MODIFIED.
                    ' GetFields excludes only ROWSTATE_DELETED, so rows in either state are
                    ' loaded.
                    columnValues(MWFAdd.MWFROWSTATE) = CStr(Constants.ROWSTATE_READ)

                    pstrQuery = LocalDbUtility.GetInsertQuery(MarketWatchFieldBean.MARKETWATCHFIELD, _
                                                                columnNames, columnValues, MWFAdd.MWFROWSTATE, True)
                    pobjCommand.CommandText = pstrQuery
                    pobjCommand.ExecuteNonQuery()
                    pobjMWField.Id = lintId
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not pobjCommand Is Nothing Then
                        pobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

#End Region

#Region " Public Shared Method To Edit Field in Market Watch "
        ''' <summary>
        ''' Brings the table in line with the collection in one pass, choosing by Selected and Id
        ''' for each field. A selected stored field is updated, a selected new field is inserted at
        ''' the next free position, an unselected stored field is deleted, and an unselected new
        ''' field is ignored. It returns False only for a Nothing argument or an exception in the
        ''' position scan. Otherwise it returns True, because the results of EditField, AddField and
        ''' DeleteField are not read and the inner handler logs and swallows exceptions from the
        ''' loop.
        ''' </summary>
        Public Shared Function EditFields(ByRef pobjConnection As SQLiteConnection, _
                                          ByRef pobjMWFields As MarketWatchFieldsCollection) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               Not pobjMWFields Is Nothing Then
                Try
                    '*********************************************************************************
                    'Get the Last Position of the Field for OptionChain in the market watch
                    '*********************************************************************************
                    Dim lshrtPosition As Integer
                    ' Same start-position scan as in AddFields, here held in an Integer. Only new
                    ' selected fields use positions from it; stored fields keep theirs. Example:
                    ' stored selected fields at 2 and 5 with two new selected fields give the new
                    ' ones 6 and 7.
                    For Each lobjMarketWatchField As MarketWatchField In pobjMWFields
                        If lobjMarketWatchField.Selected AndAlso lobjMarketWatchField.Id > 0 Then
                            If lshrtPosition < lobjMarketWatchField.Position Then
                                lshrtPosition = lobjMarketWatchField.Position
                            End If
                        End If
                    Next
                    lshrtPosition = lshrtPosition + 1
                    Try
                        For Each lobjMarketWatchField As MarketWatchField In pobjMWFields
                            ' Each field's Id is logged before it is handled, so new fields log 0
                            ' or a negative number.
                            Logger.WriteLog(CStr(lobjMarketWatchField.Id))
                            If lobjMarketWatchField.Selected AndAlso lobjMarketWatchField.Id > 0 Then
                                EditField(pobjConnection, lobjMarketWatchField)
                            ElseIf lobjMarketWatchField.Selected AndAlso lobjMarketWatchField.Id <= 0 Then
                                ' A new selected field is placed after the existing ones,
                                ' replacing any Position it carried, for example one copied from a
                                ' screen field by GetMWFieldObject. Once AddField succeeds the
                                ' object has a positive Id, so a second EditFields call on the
                                ' same collection updates that row instead of inserting it again.
                                lobjMarketWatchField.Position = lshrtPosition
                                AddField(pobjConnection, lobjMarketWatchField)
                                lshrtPosition += 1
                            Else
                                ' The row is removed from the table, but the object stays in the
                                ' collection with its Id unchanged. A later call on the same
                                ' collection would try the same delete again.
                                If lobjMarketWatchField.Id > 0 Then
                                    DeleteField(pobjConnection, lobjMarketWatchField.Id)
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        ' An exception here stops the remaining fields from being processed. Rows
                        ' already written stay, and the method still returns True.
                        Logger.WriteLog(TRIPLEDOTS & ex.Message)
                        Logger.WriteLog(TRIPLEDOTS & ex.StackTrace)
                    End Try
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Rewrites one stored row from the object, matched on its Id, and marks it
        ''' ROWSTATE_MODIFIED. Unlike AddField, it logs the exception message before returning
        ''' False. A Nothing argument gives False without touching the table.
        ''' </summary>
        Private Shared Function EditField(ByRef pobjConnection As SQLiteConnection, _
                                          ByRef pobjMWField As MarketWatchField) As Boolean
            Dim pobjCommand As SQLiteCommand = Nothing
            Try
                If Not pobjConnection Is Nothing AndAlso _
                    Not pobjMWField Is Nothing Then

                    Dim pstrQuery As String
                    Dim columnNames(MWFEdit.MWFROWSTATE) As String
                    Dim columnValues(MWFEdit.MWFROWSTATE) As String
                    pobjCommand = pobjConnection.CreateCommand()

                    columnNames(MWFEdit.MWFID) = MarketWatchFieldBean.f_Id
                    columnNames(MWFEdit.MWFMWID) = MarketWatchFieldBean.f_MwId
                    columnNames(MWFEdit.MWFFieldId) = MarketWatchFieldBean.f_FieldId
                    columnNames(MWFEdit.MWFLegId) = MarketWatchFieldBean.f_LegId
                    columnNames(MWFEdit.MWFFMId) = MarketWatchFieldBean.f_FMId
                    columnNames(MWFEdit.MWFSortSequence) = MarketWatchFieldBean.f_SortSequence
                    columnNames(MWFEdit.MWFSortOrder) = MarketWatchFieldBean.f_SortOrder
                    columnNames(MWFEdit.MWFPosition) = MarketWatchFieldBean.f_Position
                    columnNames(MWFEdit.MWFLastUpdatedBy) = MarketWatchFieldBean.f_LastUpdatedBy
                    columnNames(MWFEdit.MWFLastUpdatedAt) = MarketWatchFieldBean.f_LastUpdatedAt
                    columnNames(MWFEdit.MWFFIELD1) = MarketWatchFieldBean.f_Field1
                    columnNames(MWFEdit.MWFFIELD2) = MarketWatchFieldBean.f_Field2
                    columnNames(MWFEdit.MWFFIELD3) = MarketWatchFieldBean.f_Field3
                    columnNames(MWFEdit.MWFFIELD4) = MarketWatchFieldBean.f_Field4
                    columnNames(MWFEdit.MWFROWSTATE) = MarketWatchFieldBean.f_RowState

                    ' The Id sits in the arrays like any other column, and its index MWFID is also
                    ' passed to GetUpdateQuery separately from the last index.
                    columnValues(MWFEdit.MWFID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Id))
                    columnValues(MWFEdit.MWFMWID) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.MarketWatchId))
                    columnValues(MWFEdit.MWFFieldId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FieldId))
                    columnValues(MWFEdit.MWFLegId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.LegId))
                    columnValues(MWFEdit.MWFFMId) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.FormulaID))
                    columnValues(MWFEdit.MWFSortSequence) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.SortSequence))
                    columnValues(MWFEdit.MWFSortOrder) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.SortOrder))
                    ' Position is written as the object holds it, with no -1 substitution for
                    ' PositionField.Position as in AddField, so editing that field stores its
                    ' actual Position.
                    columnValues(MWFEdit.MWFPosition) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Position))
                    columnValues(MWFEdit.MWFLastUpdatedBy) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.mintLastUpdatedBy))
                    columnValues(MWFEdit.MWFLastUpdatedAt) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.mdtLastUpdatedAt))
                    columnValues(MWFEdit.MWFFIELD1) = LocalDbUtility.GetSQLNumericValue(CStr(pobjMWField.Field1))
                    columnValues(MWFEdit.MWFFIELD2) = LocalDbUtility.GetSQLDateValue(CStr(pobjMWField.Field2))
                    columnValues(MWFEdit.MWFFIELD3) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField3)
                    columnValues(MWFEdit.MWFFIELD4) = LocalDbUtility.GetSQLStringValue(pobjMWField.mstrField4)
                    ' Every successful edit marks the row modified, even when no value changed.
                    columnValues(MWFEdit.MWFROWSTATE) = CStr(Constants.ROWSTATE_MODIFIED)

                    pstrQuery = LocalDbUtility.GetUpdateQuery(MarketWatchFieldBean.MARKETWATCHFIELD, _
                                                            columnNames, columnValues, _
                                                            MWFEdit.MWFID, MWFEdit.MWFROWSTATE, True)
                    pobjCommand.CommandText = pstrQuery
                    pobjCommand.ExecuteNonQuery()
                    Return True
                End If
            Catch ex As Exception
                Logger.WriteLog(ERROR_WHILE_EDITING & ex.Message)
                Return False
            Finally
                If Not pobjCommand Is Nothing Then
                    pobjCommand = Nothing
                End If
            End Try
            Return False
        End Function
#End Region

#Region " Public Shared Method To Remove Field From Market Watch "
        ''' <summary>
        ''' Removes all rows of one market watch by matching the mw_id column to pintMarketWatchId.
        ''' The condition does not test row state. An Id of 0 or below returns False without running
        ''' a query, and exceptions are swallowed and return False.
        ''' </summary>
        Public Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, _
                                            ByVal pintMarketWatchId As Integer) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               pintMarketWatchId > 0 Then
                Dim pstrQuery As String
                Dim pobjCommand As SQLiteCommand = Nothing

                Try
                    pobjCommand = pobjConnection.CreateCommand()

                    ' The id comes from an Integer through CStr, so the appended text holds only
                    ' digits and an optional minus sign.
                    pstrQuery = DELETE & MarketWatchFieldBean.f_MwId & EQUALTO & CStr(pintMarketWatchId)
                    pobjCommand.CommandText = pstrQuery
                    pobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not pobjCommand Is Nothing Then
                        pobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Deletes each field in the collection by its own Id through DeleteField. DeleteField
        ''' skips fields with an Id of 0 or below, and a failed row does not change the result,
        ''' which is True once the loop finishes.
        ''' </summary>
        Private Shared Function DeleteFields(ByRef pobjConnection As SQLiteConnection, _
                                                ByVal pobjMarketWatchFields As MarketWatchFieldsCollection) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               Not pobjMarketWatchFields Is Nothing Then
                Dim pobjCommand As SQLiteCommand = Nothing
                Try
                    For Each lobjMarketWatchField As MarketWatchField In pobjMarketWatchFields
                        DeleteField(pobjConnection, lobjMarketWatchField.Id)
                    Next
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not pobjCommand Is Nothing Then
                        pobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function

        ''' <summary>
        ''' Removes the row whose Id column equals the given value. EditFields uses it for
        ''' deselected fields, and so does the collection overload of DeleteFields. Returns False
        ''' for a Nothing connection, an Id of 0 or below, or an exception.
        ''' </summary>
        Private Shared Function DeleteField(ByRef pobjConnection As SQLiteConnection, _
                                            ByVal pintMarketWatchFieldId As Integer) As Boolean
            If Not pobjConnection Is Nothing AndAlso _
               pintMarketWatchFieldId > 0 Then
                Dim pstrQuery As String
                Dim pobjCommand As SQLiteCommand = Nothing
                Try
                    pobjCommand = pobjConnection.CreateCommand()

                    pstrQuery = DELETE & MarketWatchFieldBean.f_Id & EQUALTO & CStr(pintMarketWatchFieldId)
                    pobjCommand.CommandText = pstrQuery
                    pobjCommand.ExecuteNonQuery()
                    Return True
                Catch ex As Exception
                    Return False
                Finally
                    If Not pobjCommand Is Nothing Then
                        pobjCommand = Nothing
                    End If
                End Try
            End If
            Return False
        End Function
#End Region

#Region " Public Shared Method To Get Fields From Market Watch "

        ''' <summary>
        ''' Loads the fields of one market watch in ascending position order, skipping rows marked
        ''' deleted. Returns Nothing when the connection is Nothing, or when the query or the
        ''' reading of any row fails, in which case the error is logged.
        ''' </summary>
        Public Shared Function GetFields(ByRef pobjConnection As SQLiteConnection, _
                                         ByVal pintMarketWatchId As Integer, _
                                         ByRef pobjScreenFields As Hashtable) As MarketWatchFieldsCollection
            ' Stays Nothing unless a reader is obtained. A caller can therefore tell a failure
            ' (Nothing) from a market watch with no stored fields (an empty collection).
            Dim objMarketWatchFields As MarketWatchFieldsCollection = Nothing
            If Not pobjConnection Is Nothing Then
                Dim pstrQuery As String = CStr(Constants.NOTHING)
                Dim pobjReader As SQLiteDataReader = Nothing
                Dim pobjCommand As SQLiteCommand = Nothing
                Try
                    pobjCommand = pobjConnection.CreateCommand()

                    pstrQuery = SELECT_ALL_FROM & MarketWatchFieldBean.MARKETWATCHFIELD

                    ' Rows whose row state equals ROWSTATE_DELETED stay in the table but are never
                    ' loaded. Ordering by position puts the -1 that AddField writes for
                    ' PositionField.Position ahead of any field whose position is 0 or more.
                    pstrQuery = pstrQuery & WHERE & MarketWatchFieldBean.f_RowState & NOTEQUALTO & CStr(Constants.ROWSTATE_DELETED)
                    pstrQuery = pstrQuery & AND_OP & MarketWatchFieldBean.f_MwId & EQUALTO & CStr(pintMarketWatchId)
                    pstrQuery = pstrQuery & ORDERBY & MarketWatchFieldBean.f_Position
                    pobjCommand.CommandText = pstrQuery
                    pobjReader = pobjCommand.ExecuteReader()

                    If Not pobjReader Is Nothing Then
                        objMarketWatchFields = New MarketWatchFieldsCollection()

                        Dim lobjMarketWatchField As MarketWatchField
                        ' Each row becomes a fresh object filled by getField. An exception on any
                        ' row discards the whole collection, not only that row.
                        While pobjReader.Read()
                            lobjMarketWatchField = New MarketWatchField()
                            getField(pobjReader, lobjMarketWatchField, pobjScreenFields)
                            objMarketWatchFields.Add(lobjMarketWatchField)
                        End While
                    End If
                Catch ex As Exception
                    Logger.WriteLog(TRIPLEDOTS & ex.Message)
                    objMarketWatchFields = Nothing
                Finally
                    If Not pobjCommand Is Nothing Then
                        pobjCommand = Nothing
                    End If
                    If Not pobjReader Is Nothing Then
                        ' Reads through and discards any rows that an exception left unread before
                        ' closing the reader. After a normal pass, Read returns False at once.
                        While pobjReader.Read()

                        End While
                        pobjReader.Close()
                        pobjReader = Nothing
                    End If
                End Try
            End If
            Return objMarketWatchFields
        End Function

        ''' <summary>
        ''' Copies one reader row into the object through LocalDbUtility.GetStringValue, assigning
        ''' the results to Integer, Date or String members. Nullable columns are read only when not
        ''' DBNull, so a null leaves the member at its default (0, the default Date, or Nothing).
        ''' Id, mw_id, field_id, the created columns and row state are read without that check. If
        ''' any assignment throws, GetFields logs it and returns Nothing.
        ''' </summary>
        Private Shared Sub getField(ByRef pobjReader As SQLiteDataReader, ByRef pobjMWField As MarketWatchField, ByRef pobjScreenFields As Hashtable)
            ' Because the parameter is ByRef, a Nothing argument is replaced by a new object the
            ' caller can see. GetFields always passes a new one.
            If pobjMWField Is Nothing Then
                pobjMWField = New MarketWatchField()
            End If
            pobjMWField.mintId = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Id))
            pobjMWField.mintMarketWatchId = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_MwId))
            pobjMWField.mintFieldId = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_FieldId))
            If pobjReader.Item(MarketWatchFieldBean.f_LegId) IsNot System.DBNull.Value Then
                pobjMWField.mintLegId = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_LegId))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_FMId) IsNot System.DBNull.Value Then
                pobjMWField.mintFormulaId = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_FMId))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_SortSequence) IsNot System.DBNull.Value Then
                pobjMWField.mintSortSequence = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_SortSequence))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_SortOrder) IsNot System.DBNull.Value Then
                pobjMWField.mintSortOrder = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_SortOrder))
            End If
            ' A null position leaves Position at 0 in the fresh objects that GetFields creates.
            If pobjReader.Item(MarketWatchFieldBean.f_Position) IsNot System.DBNull.Value Then
                pobjMWField.mintPosition = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Position))
            End If
            pobjMWField.mintCreatedBy = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_CreatedBy))
            pobjMWField.mdtCreatedAt = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_CreatedAt))
            If pobjReader.Item(MarketWatchFieldBean.f_LastUpdatedBy) IsNot System.DBNull.Value Then
                pobjMWField.mintLastUpdatedBy = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_LastUpdatedBy))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_LastUpdatedAt) IsNot System.DBNull.Value Then
                pobjMWField.mdtLastUpdatedAt = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_LastUpdatedAt))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_Field1) IsNot System.DBNull.Value Then
                pobjMWField.Field1 = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Field1))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_Field2) IsNot System.DBNull.Value Then
                pobjMWField.Field2 = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Field2))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_Field3) IsNot System.DBNull.Value Then
                pobjMWField.mstrField3 = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Field3))
            End If
            If pobjReader.Item(MarketWatchFieldBean.f_Field4) IsNot System.DBNull.Value Then
                pobjMWField.mstrField4 = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_Field4))
            End If
            pobjMWField.mintRowState = LocalDbUtility.GetStringValue(pobjReader.Item(MarketWatchFieldBean.f_RowState))
            ' Screen data is attached only when a hashtable is given and it holds an entry for the
            ' field. The lookup key is a boxed Long built from FieldId, so the table must be keyed
            ' by Long values; a boxed Integer key with the same number does not match in a
            ' Hashtable. Without a match, Name stays Nothing and DisplayName and FormatInfo stay
            ' empty strings.
            If Not pobjScreenFields Is Nothing Then
                Dim pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField = pobjScreenFields(Long.Parse(CStr(pobjMWField.FieldId)))
                If Not pobjScreenField Is Nothing Then
                    pobjMWField.Name = pobjScreenField.Name
                    pobjMWField.DisplayName = pobjScreenField.DisplayName
                    pobjMWField.FormatInfo = pobjScreenField.FormatInfo
                End If
            End If
        End Sub

        '***********************************************************************************
        'Create a MarketWatchField From The ScreenField
        '***********************************************************************************
        Public Shared Function GetMWFieldObject(ByRef pobjScreenField As ZALRORO.LocalDb.Screen.ScreenField, _
                                                ByVal pintLegId As Integer) As MarketWatchField
            ' Builds an unsaved field from a screen field definition and returns Nothing for a
            ' Nothing screen field. Id and MarketWatchId stay 0, so the caller has to set
            ' MarketWatchId before saving; otherwise the row is stored under market watch 0 and
            ' GetFields for a real market watch will not find it. Selected starts equal to
            ' IsDefault, so EditFields inserts default columns and ignores the others until they
            ' are selected.
            Dim pobjMarketWatchField As MarketWatchField = Nothing
            If Not pobjScreenField Is Nothing Then
                pobjMarketWatchField = New MarketWatchField()
                pobjMarketWatchField.FieldId = pobjScreenField.SFId
                ' This copied Position is kept by AddFields only when pblnFixPosition is False,
                ' and EditFields replaces it for new fields.
                pobjMarketWatchField.Position = pobjScreenField.Position
                pobjMarketWatchField.LegId = pintLegId
                ' Width is stored as the Field3 text, so this also sets what AddField writes to
                ' the field3 column.
                pobjMarketWatchField.Width = pobjScreenField.Width
                pobjMarketWatchField.Name = pobjScreenField.Name
                pobjMarketWatchField.DisplayName = pobjScreenField.DisplayName
                pobjMarketWatchField.FormatInfo = pobjScreenField.FormatInfo
                pobjMarketWatchField.DefaultField = pobjScreenField.IsDefault()
                pobjMarketWatchField.Removeable = pobjScreenField.IsRemovable()
                pobjMarketWatchField.ExchangeId = pobjScreenField.ExchangeId
                pobjMarketWatchField.MarketWatchType = pobjScreenField.MarketWatchType
                pobjMarketWatchField.Selected = pobjScreenField.IsDefault()
                pobjMarketWatchField.MarketWatchId = 0
                pobjMarketWatchField.FormulaID = 0
                pobjMarketWatchField.SortSequence = 0
                pobjMarketWatchField.SortOrder = 0
                pobjMarketWatchField.mintCreatedBy = 0
                ' CreatedAt is the local time when the object is built, not when it is inserted,
                ' and CreatedBy is 0.
                pobjMarketWatchField.mdtCreatedAt = Now
                pobjMarketWatchField.RowState = 0
            End If
            Return pobjMarketWatchField
        End Function
#End Region

#Region " Private Data Members "
        ''***********************************************************************************************************
        ''<id>, <mw_id>, <field_id>, <leg_id>, <fm_id>, <sort_sequence>, 
        ''<sort_order>, <position>, <created_by>, <created_at>, <last_updated_by, 
        ''<last_updated_at>, <field1>, <field2>, <field3>, <field4>, <rowstate>
        '***********************************************************************************************************
        Private mintId As Integer     'Id
        Private mintMarketWatchId As Integer     'MarketWatchId
        Private mintFieldId As Integer     'FieldId
        Private mintLegId As Integer     'LegId
        Private mintFormulaId As Integer            'FormulaId
        Private mintSortSequence As Integer        'SortSequence
        Private mintSortOrder As Integer     'SortOrder
        Private mintPosition As Integer     'Position
        Private mintCreatedBy As Integer     'CreatedBy
        Private mdtCreatedAt As Date      'CreatedAt
        Private mintLastUpdatedBy As Integer     'LastUpdatedBy
        Private mdtLastUpdatedAt As Date      'LastUpdatedAt
        ''' <summary>
        ''' Field1 and Field2 are public fields, not properties. AddField and EditField write Field1
        ''' as a number and Field2 as a date.
        ''' </summary>
        Public Field1 As Integer   'Field1
        Public Field2 As Date   'Field2
        ''' <summary>
        ''' mstrField3 also backs the Width property as decimal text, so Field3 and Width read and
        ''' write the same member.
        ''' </summary>
        Private mstrField3 As String      'Field3
        Private mstrField4 As String      'Field4
        ''' <summary>
        ''' getField loads this from the table, but AddField and EditField write fixed row states
        ''' rather than this value.
        ''' </summary>
        Private mintRowState As Integer     'RowState
        ''' <summary>
        ''' Set only from screen fields; it has no slot in the column arrays and is not stored in
        ''' the table.
        ''' </summary>
        Private mstrName As String      'Name
#End Region

#Region " Public Data Members "
        ''' <summary>
        ''' DisplayName, FormatInfo and the flags below live only in memory; neither AddField nor
        ''' EditField writes any of them.
        ''' </summary>
        Private mstrDisplayName As String = String.Empty 'DisplayName
        Private mstrFormatInfo As String = String.Empty    'FormatInfo
        Private mblnDefaultField As Boolean     'DefaultField
        ''' <summary>
        ''' Starts True, so objects that are not built from a screen field count as removable.
        ''' </summary>
        Private mblnRemovable As Boolean = True     'Removable
        Private mintExchangeId As Integer     'ExchangeId
        Private mstrMarketWatchType As String = Constants.BLANK    'MarketWatchType
        ''' <summary>
        ''' Decides the action EditFields takes and which fields count in the start-position scans.
        ''' Objects loaded by GetFields start unselected, so EditFields deletes any stored field the
        ''' caller leaves unselected.
        ''' </summary>
        Private mblnSelected As Boolean     'Selected
#End Region

#Region " Public Properties "
        ''' <summary>
        ''' An Id of 0 or below marks an unsaved field for EditFields. AddField sets the Id only
        ''' after a successful insert.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Id = mintId
            End Get
            Set(ByVal Value As Integer)
                mintId = Value
            End Set
        End Property

        Public Property MarketWatchId() As Integer
            Get
                MarketWatchId = mintMarketWatchId
            End Get
            Set(ByVal Value As Integer)
                mintMarketWatchId = Value
            End Set
        End Property

        Public Property LegId() As Integer
            Get
                LegId = mintLegId
            End Get
            Set(ByVal Value As Integer)
                mintLegId = Value
            End Set
        End Property

        Public Property FieldId() As Integer
            Get
                FieldId = mintFieldId
            End Get
            Set(ByVal Value As Integer)
                mintFieldId = Value
            End Set
        End Property

        Public Property Position() As Integer
            Get
                Position = mintPosition
            End Get
            Set(ByVal value As Integer)
                mintPosition = value
            End Set
        End Property

        ''' <summary>
        ''' Has no storage of its own and converts mstrField3 instead. Reading it throws when Field3
        ''' holds text that is not a number, and setting it replaces any Field3 text.
        ''' </summary>
        Public Property Width() As Integer
            Get
                Width = CInt(mstrField3)
            End Get
            Set(ByVal value As Integer)
                mstrField3 = CStr(value)
            End Set
        End Property

        Public Property Name() As String
            Get
                Name = mstrName
            End Get
            Set(ByVal Value As String)
                mstrName = Value
            End Set
        End Property

        Public Property DisplayName() As String
            Get
                DisplayName = mstrDisplayName
            End Get
            Set(ByVal Value As String)
                mstrDisplayName = Value
            End Set
        End Property

        Public Property FormulaID() As Integer
            Get
                FormulaID = mintFormulaId
            End Get
            Set(ByVal Value As Integer)
                mintFormulaId = Value
            End Set
        End Property

        Public Property FormatInfo() As String
            Get
                FormatInfo = mstrFormatInfo
            End Get
            Set(ByVal Value As String)
                mstrFormatInfo = Value
            End Set
        End Property

        Public Property DefaultField() As Boolean
            Get
                DefaultField = mblnDefaultField
            End Get
            Set(ByVal value As Boolean)
                mblnDefaultField = value
            End Set
        End Property

        Public Property Removeable() As Boolean
            Get
                Removeable = mblnRemovable
            End Get
            Set(ByVal value As Boolean)
                mblnRemovable = value
            End Set
        End Property

        Public Property ExchangeId() As Integer
            Get
                ExchangeId = mintExchangeId
            End Get
            Set(ByVal Value As Integer)
                mintExchangeId = Value
            End Set
        End Property

        Public Property MarketWatchType() As String
            Get
                MarketWatchType = mstrMarketWatchType
            End Get
            Set(ByVal Value As String)
                mstrMarketWatchType = Value
            End Set
        End Property

        Public Property Selected() As Boolean
            Get
                Selected = mblnSelected
            End Get
            Set(ByVal Value As Boolean)
                mblnSelected = Value
            End Set
        End Property

        ''' <summary>
        ''' Setting this changes only the object; saves write their own fixed row state instead.
        ''' </summary>
        Public Property RowState() As Integer
            Get
                RowState = mintRowState
            End Get
            Set(ByVal Value As Integer)
                mintRowState = Value
            End Set
        End Property
        Public Property SortSequence() As Integer
            Get
                SortSequence = mintSortSequence
            End Get
            Set(ByVal Value As Integer)
                mintSortSequence = Value
            End Set
        End Property
        Public Property SortOrder() As Integer
            Get
                SortOrder = mintSortOrder
            End Get
            Set(ByVal Value As Integer)
                mintSortOrder = Value
            End Set
        End Property

        ''' <summary>
        ''' Exposes the same text that Width converts, so assigning non-numeric text here makes
        ''' later Width reads throw.
        ''' </summary>
        Public Property Field3() As String

            Get
                Field3 = mstrField3
            End Get
            Set(ByVal Value As String)
                mstrField3 = Value
            End Set
        End Property

#End Region

    End Class


End Namespace
