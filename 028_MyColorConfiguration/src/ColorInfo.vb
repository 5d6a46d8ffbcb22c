' Maps color-and-font display rules to rows of one database table, and writes each operation
' twice: once for an SQLite connection and once for a SQL Server connection. Column names come
' from an index-aligned array, so slot n of that array, of the column and value arrays built for
' each write, and of the ColorInfoStructure enumeration all refer to the same field. Writes turn
' colors into ARGB integers, booleans into "True"/"False" text and fonts into a
' "family,size,style" string, and reads reverse those conversions through CopyFromReaderInTo and
' GetFontFromString. The database methods report problems as False, 0 or an empty or partial
' collection rather than throwing, and most of them log the failure through Logger. Adding a row
' first asks GetMaxID for the ID to use, then inserts, then appends the object to the caller's
' collection.
Option Explicit On
Option Strict On
Imports System.Drawing
Imports System.Globalization
Imports System.Text
Imports Finisar.SQLite

Imports GUI

Imports Infrastructure

Imports Utilities


''' <summary>
''' Holds one table row as plain auto-properties; the Shared methods below do all loading and
''' saving, so an instance has no behavior of its own apart from ToString.
''' </summary>
Public Class ColorInfo
#Region "Fields"

    ''' <summary>
    ''' Slot 0 holds mstrEMPTY only so that slots 1 to 14 line up with the ColorInfoStructure
    ''' values; every reader and writer below indexes this array by those numbers, so adding or
    ''' reordering a column means changing this array, the enum and every hard-coded index together.
    ''' </summary>
    Private Shared mstrStructure() As String = {mstrEMPTY, ColorInfoConstants.ID, ColorInfoConstants.FORM_ID, _
                                                ColorInfoConstants.DESCRIPTION, ColorInfoConstants.COLUMN_IDENTIFIER, _
                                                ColorInfoConstants.COMPARE_VALUE, ColorInfoConstants.COMPARISON_CONDITION, _
                                                ColorInfoConstants.BACK_COLOR, ColorInfoConstants.FORE_COLOR, _
                                                ColorInfoConstants.FONT, ColorInfoConstants.CONTROL_NAME, _
                                                ColorInfoConstants.PRIORITY, ColorInfoConstants.COLUMN_ID, ColorInfoConstants.SHOW_INFO, _
                                                ColorInfoConstants.ISLISTVIEW}

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' The numbers 1 to 14 are positions in mstrStructure, not database ordinals; e.g. BackColor =
    ''' 7 picks the column name used at strColumns(7) and strValues(7).
    ''' </summary>
    Public Enum ColorInfoStructure
        Id = 1
        FormId = 2
        Description = 3
        ColumnIdentifier = 4
        CompareValue = 5
        CompareCondition = 6
        BackColor = 7
        ForeColor = 8
        [Font] = 9
        ControlName = 10
        Priority = 11
        ColumnId = 12
        ShowInfo = 13
        IsListView = 14
        ''' <summary>
        ''' SIZE shares the value 14 with IsListView: it is the highest used index, which is also
        ''' the number of columns because slot 0 is unused.
        ''' </summary>
        SIZE = 14
    End Enum

    ''' <summary>
    ''' Positions of the three parts in the comma-separated font text that GetFontAsString writes
    ''' and GetFontFromString splits; e.g. in "Arial,12,1" part 1 is the size 12.
    ''' </summary>
    Public Enum FontParameters
        FontFamilyName = 0
        FontSize = 1
        FontStyle = 2
    End Enum

#End Region

#Region "Properties"

    Public Property ID() As Integer
    Public Property FormId() As Integer
    Public Property Description() As String
    Public Property ColumnIdentifier() As String
    Public Property CompareValue() As String
    Public Property ComparisonCondition() As String
    Public Property BackColor() As Color
    Public Property ForeColor() As Color
    Public Property [Font]() As Font
    Public Property ControlName() As String
    Public Property Priority() As Integer
    Public Property ColumnId() As Boolean
    Public Property ShowInfo() As Boolean
    Public Property IsListView() As Boolean

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns Description, so anything that shows the object as text shows that field; it is
    ''' Nothing until set or loaded.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Saves every item of the collection by calling the single-item SQLite overload in order. That
    ''' overload catches and logs its own failures, and its result is not checked here, so this
    ''' returns True once the loop ends even if some rows were not updated; False comes only from a
    ''' Nothing argument or from an exception thrown outside the per-item call, such as by the
    ''' enumeration itself.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, _
                                    ByVal pobjCollection As ColorInfoCollection) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                For Each objColorInfo As ColorInfo In pobjCollection
                    EditInfo(pobjConnection, objColorInfo)
                Next
                Return True
            Catch objEx As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same loop as the SQLite overload above, sending each item to the SQL Server single-item
    ''' EditInfo, with the same True-after-loop result.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlClient.SqlConnection, _
                                    ByVal pobjCollection As ColorInfoCollection) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                For Each objColorInfo As ColorInfo In pobjCollection
                    EditInfo(pobjConnection, objColorInfo)
                Next
                Return True
            Catch objEx As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rewrites all 14 columns of the existing row from the object's properties by building an
    ''' update statement as text and executing it. Returns True when ExecuteNonQuery runs without
    ''' error, whether or not any row matched, and returns False on a Nothing argument or after
    ''' logging any exception.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SQLiteConnection, _
                                    ByVal pobjColorInfo As ColorInfo) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String

            ' Both arrays hold 15 slots (0 to 14), and slot 0 is left Nothing to match the unused
            ' slot of mstrStructure; the 1 and 14 passed to GetUpdateQuery below are the first and
            ' last filled slots.
            Dim strColumns(14) As String
            Dim strValues(14) As String

            Try
                objCommand = pobjConnection.CreateCommand
                ' Column names are copied slot by slot so that strColumns(n) and strValues(n)
                ' below always name and hold the same field.
                strColumns(1) = mstrStructure(1)
                strColumns(2) = mstrStructure(2)
                strColumns(3) = mstrStructure(3)
                strColumns(4) = mstrStructure(4)
                strColumns(5) = mstrStructure(5)
                strColumns(6) = mstrStructure(6)
                strColumns(7) = mstrStructure(7)
                strColumns(8) = mstrStructure(8)
                strColumns(9) = mstrStructure(9)
                strColumns(10) = mstrStructure(10)
                strColumns(11) = mstrStructure(11)
                strColumns(12) = mstrStructure(12)
                strColumns(13) = mstrStructure(13)
                strColumns(14) = mstrStructure(14)


                ' Apart from Priority, ID is the only value passed through GetSQLNumericValue;
                ' FormId is an Integer too but goes through GetSQLStringValue, so it is written in
                ' the same form as the text fields.
                strValues(1) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID.ToString)
                strValues(2) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId.ToString)
                strValues(3) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                strValues(4) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValues(5) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                strValues(6) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                ' Colors are stored as the text of their signed ARGB integer; e.g. opaque red
                ' (255,0,0) gives ToArgb = -65536 and is stored as "-65536", which
                ' CopyFromReaderInTo turns back with Color.FromArgb. A named color loses its name
                ' on this round trip and comes back as a plain ARGB value.
                strValues(7) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb.ToString)
                strValues(8) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb.ToString)
                ' A Font left as Nothing makes GetFontAsString throw here, which lands in the
                ' Catch below, so the update is logged as failed and nothing is written.
                strValues(9) = LocalDbUtility.GetSQLStringValue(GetFontAsString(pobjColorInfo.Font))
                strValues(10) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                strValues(11) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority.ToString)
                ' Boolean.ToString gives "True" or "False", the exact text that the Boolean.Parse
                ' calls in CopyFromReaderInTo expect.
                strValues(12) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId.ToString)
                strValues(13) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo.ToString)
                strValues(14) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView.ToString)
                strQuery = LocalDbUtility.GetUpdateQuery(ColorInfoConstants.TABLE_NAME, strColumns, strValues, 1, 14)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objEx As Exception
                ' The logged message carries only the exception text, not which row failed.
                Logger.WriteLog("EditInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Performs the same update as the SQLite overload, but the statement text comes from
    ''' LocalDbUtilitySQL.GetUpdateQuery with an extra True argument; the values are still formatted
    ''' by the LocalDbUtility helpers shared with SQLite, so both databases receive the same literal
    ''' forms.
    ''' </summary>
    Public Shared Function EditInfo(ByVal pobjConnection As SqlClient.SqlConnection, _
                                    ByVal pobjColorInfo As ColorInfo) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlClient.SqlCommand = Nothing
            Dim strQuery As String

            Dim strColumns(14) As String
            Dim strValues(14) As String
            Try
                objCommand = pobjConnection.CreateCommand
                strColumns(1) = mstrStructure(1)
                strColumns(2) = mstrStructure(2)
                strColumns(3) = mstrStructure(3)
                strColumns(4) = mstrStructure(4)
                strColumns(5) = mstrStructure(5)
                strColumns(6) = mstrStructure(6)
                strColumns(7) = mstrStructure(7)
                strColumns(8) = mstrStructure(8)
                strColumns(9) = mstrStructure(9)
                strColumns(10) = mstrStructure(10)
                strColumns(11) = mstrStructure(11)
                strColumns(12) = mstrStructure(12)
                strColumns(13) = mstrStructure(13)
                strColumns(14) = mstrStructure(14)


                strValues(1) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.ID.ToString)
                strValues(2) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId.ToString)
                strValues(3) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                strValues(4) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValues(5) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                strValues(6) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValues(7) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb.ToString)
                strValues(8) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb.ToString)
                strValues(9) = LocalDbUtility.GetSQLStringValue(GetFontAsString(pobjColorInfo.Font))
                strValues(10) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                strValues(11) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority.ToString)
                strValues(12) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId.ToString)
                strValues(13) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo.ToString)
                strValues(14) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView.ToString)
                strQuery = LocalDbUtilitySQL.GetUpdateQuery(ColorInfoConstants.TABLE_NAME, strColumns, strValues, 1, 14, True)
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objEx As Exception
                Logger.WriteLog("EditInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Removes the row whose ID equals the object's ID; the object itself and any collection
    ''' holding it are left untouched, so the caller must drop it from its own list. Returns True
    ''' whenever the statement runs without error, even if no row had that ID.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SQLiteConnection, _
                                   ByVal pobjColorInfo As ColorInfo) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand

                ' The statement is the constant's text followed directly by the ID's digits; e.g.
                ' ID 42 appends "42".
                strQuery = DELETE_STATEMENT_BY_ID & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objEx As Exception
                Logger.WriteLog("DeleteInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the SQLite DeleteInfo, using the same DELETE_STATEMENT_BY_ID text against a SQL
    ''' Server command.
    ''' </summary>
    Public Shared Function DeleteInfo(ByVal pobjConnection As SqlClient.SqlConnection, _
            ByVal pobjColorInfo As ColorInfo) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlClient.SqlCommand = Nothing
            Dim strQuery As String
            Try
                objCommand = pobjConnection.CreateCommand

                strQuery = DELETE_STATEMENT_BY_ID & pobjColorInfo.ID
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                Return True
            Catch objEx As Exception
                Logger.WriteLog("DeleteInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inserts each item through the single-item SQLite AddInfo, which sets the item's ID and
    ''' appends it to pobjColorInfoColl on success. Per-item failures are caught and logged there
    ''' and not checked here, so True after the loop does not mean every item was added; the items
    ''' that were added are the ones that appear in pobjColorInfoColl.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, _
                                        ByVal pobjCollection As ColorInfoCollection, _
                                        ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                For Each objColorInfo As ColorInfo In pobjCollection
                    ' pobjColorInfoColl is not checked for Nothing here or in the single-item
                    ' overload; if it is Nothing, each row is inserted and then Add throws, which
                    ' is logged as a failure even though the row now exists in the table.
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch objEx As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same loop as above, delegating to the SQL Server single-item AddInfo.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlClient.SqlConnection, _
                                       ByVal pobjCollection As ColorInfoCollection, _
                                       ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean

        If pobjConnection IsNot Nothing AndAlso pobjCollection IsNot Nothing Then
            Try
                For Each objColorInfo As ColorInfo In pobjCollection
                    AddInfo(pobjConnection, objColorInfo, pobjColorInfoColl)
                Next
                Return True
            Catch objEx As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Gets an ID from GetMaxID, stores it on the object, inserts all 14 columns, and appends the
    ''' object to pobjColorInfoColl only after the insert succeeds. Returns False without writing
    ''' anything when the connection or item is Nothing or when no usable ID comes back.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SQLiteConnection, _
                                   ByVal pobjColorInfo As ColorInfo, _
                                   ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SQLiteCommand = Nothing
            Dim strQuery As String
            Dim strColumns(14) As String
            Dim strValues(14) As String
            Dim intId As Integer
            Try
                objCommand = pobjConnection.CreateCommand
                strColumns(1) = mstrStructure(1)
                strColumns(2) = mstrStructure(2)
                strColumns(3) = mstrStructure(3)
                strColumns(4) = mstrStructure(4)
                strColumns(5) = mstrStructure(5)
                strColumns(6) = mstrStructure(6)
                strColumns(7) = mstrStructure(7)
                strColumns(8) = mstrStructure(8)
                strColumns(9) = mstrStructure(9)
                strColumns(10) = mstrStructure(10)
                strColumns(11) = mstrStructure(11)
                strColumns(12) = mstrStructure(12)
                strColumns(13) = mstrStructure(13)
                strColumns(14) = mstrStructure(14)

                ' The value from GetMaxID becomes the new row's ID unchanged; this method adds
                ' nothing to it.
                intId = GetMaxID(pobjConnection)
                ' GetMaxID returns 0 on any failure, so a zero or negative result stops the insert
                ' here; the Finally below still runs.
                If intId <= 0 Then Return False
                ' The ID is set on the caller's object before the insert runs, so if the insert
                ' then fails, the object keeps this ID although no row was written.
                pobjColorInfo.ID = intId
                ' Unlike the update, the ID goes in as plain digits without GetSQLNumericValue.
                strValues(1) = intId.ToString
                strValues(2) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId.ToString)
                strValues(3) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                strValues(4) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValues(5) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                strValues(6) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValues(7) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb.ToString)
                strValues(8) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb.ToString)
                strValues(9) = LocalDbUtility.GetSQLStringValue(GetFontAsString(pobjColorInfo.Font))
                strValues(10) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                strValues(11) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority.ToString)
                strValues(12) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId.ToString)
                strValues(13) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo.ToString)
                strValues(14) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView.ToString)
                ' The insert text is built from the same column and value arrays as the update,
                ' with 14 as the last filled slot.
                strQuery = LocalDbUtility.GetInsertQuery(ColorInfoConstants.TABLE_NAME, strColumns, strValues, 14)


                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                ' Reached only when ExecuteNonQuery did not throw, so the collection gains the
                ' object only after its row exists.
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch objEx As Exception
                Logger.WriteLog("AddInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Follows the same steps as the SQLite AddInfo, but the statement comes from
    ''' LocalDbUtilitySQL.GetInsertQuery, which takes 1 and True after the value array instead of
    ''' the single 14 passed on the SQLite side.
    ''' </summary>
    Public Shared Function AddInfo(ByVal pobjConnection As SqlClient.SqlConnection, _
                                   ByVal pobjColorInfo As ColorInfo, _
                                   ByRef pobjColorInfoColl As ColorInfoCollection) As Boolean
        If pobjConnection IsNot Nothing AndAlso pobjColorInfo IsNot Nothing Then
            Dim objCommand As SqlClient.SqlCommand = Nothing
            Dim strQuery As String
            Dim strColumns(14) As String
            Dim strValues(14) As String
            Dim intId As Integer
            Try
                objCommand = pobjConnection.CreateCommand
                strColumns(1) = mstrStructure(1)
                strColumns(2) = mstrStructure(2)
                strColumns(3) = mstrStructure(3)
                strColumns(4) = mstrStructure(4)
                strColumns(5) = mstrStructure(5)
                strColumns(6) = mstrStructure(6)
                strColumns(7) = mstrStructure(7)
                strColumns(8) = mstrStructure(8)
                strColumns(9) = mstrStructure(9)
                strColumns(10) = mstrStructure(10)
                strColumns(11) = mstrStructure(11)
                strColumns(12) = mstrStructure(12)
                strColumns(13) = mstrStructure(13)
                strColumns(14) = mstrStructure(14)

                intId = GetMaxID(pobjConnection)
                If intId <= 0 Then Return False
                pobjColorInfo.ID = intId
                strValues(1) = intId.ToString
                strValues(2) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.FormId.ToString)
                strValues(3) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.Description)
                strValues(4) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnIdentifier)
                strValues(5) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.CompareValue)
                strValues(6) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ComparisonCondition)
                strValues(7) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.BackColor.ToArgb.ToString)
                strValues(8) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ForeColor.ToArgb.ToString)
                strValues(9) = LocalDbUtility.GetSQLStringValue(GetFontAsString(pobjColorInfo.Font))
                strValues(10) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ControlName)
                strValues(11) = LocalDbUtility.GetSQLNumericValue(pobjColorInfo.Priority.ToString)
                strValues(12) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ColumnId.ToString)
                strValues(13) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.ShowInfo.ToString)
                strValues(14) = LocalDbUtility.GetSQLStringValue(pobjColorInfo.IsListView.ToString)
                strQuery = LocalDbUtilitySQL.GetInsertQuery(ColorInfoConstants.TABLE_NAME, strColumns, strValues, 1, True)


                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
                pobjColorInfoColl.Add(pobjColorInfo)
                Return True
            Catch objEx As Exception
                Logger.WriteLog("AddInto Failure: " & objEx.Message)
                Return False
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Runs GET_MAX_ID and returns its single scalar result as an Integer, which AddInfo uses
    ''' directly as the next ID. Returns 0 for a Nothing connection and, after logging, for any
    ''' error, including a result that CInt cannot convert, such as DBNull when the query yields SQL
    ''' NULL.
    ''' </summary>
    Public Shared Function GetMaxID(ByVal pobjConnection As SqlClient.SqlConnection) As Integer
        If pobjConnection IsNot Nothing Then
            Dim strQuery As String = mstrEMPTY
            Dim objCommand As SqlClient.SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand
                strQuery = GET_MAX_ID
                objCommand.CommandText = strQuery
                ' The Return inside Try still runs the Finally before leaving; if ExecuteScalar
                ' gives Nothing because the query returned no row, CInt turns it into 0, which
                ' AddInfo treats as failure.
                Return CInt(objCommand.ExecuteScalar)
            Catch objEx As Exception
                Logger.WriteLog("GetMaxID Failure: " & objEx.Message)
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
        ' Reached only when the connection is Nothing or the Catch above ran, since a successful
        ' Try returns earlier.
        Return 0
    End Function

    ''' <summary>
    ''' SQLite version of GetMaxID, with the same query text and the same 0-on-failure rule.
    ''' </summary>
    Public Shared Function GetMaxID(ByVal pobjConnection As SQLiteConnection) As Integer
        If pobjConnection IsNot Nothing Then
            Dim strQuery As String = mstrEMPTY
            Dim objCommand As SQLiteCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand
                strQuery = GET_MAX_ID
                objCommand.CommandText = strQuery
                Return CInt(objCommand.ExecuteScalar)
            Catch objEx As Exception
                Logger.WriteLog("GetMaxID Failure: " & objEx.Message)
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
            End Try
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Reads every row returned by SELECT_ALL into a new collection. The result is never Nothing: a
    ''' Nothing connection gives an empty collection, and an error partway through is logged and
    ''' returns the rows read before it, so callers cannot tell a partial load from a full one.
    ''' </summary>
    Public Shared Function GetColorInfo(ByVal pobjConnection As SQLiteConnection) As ColorInfoCollection
        ' Created before the connection check so that every path returns a collection the caller
        ' can iterate.
        Dim objReturn As New ColorInfoCollection

        If pobjConnection IsNot Nothing Then

            Dim strQuery As String = mstrEMPTY
            Dim objDataReader As SQLiteDataReader = Nothing
            Dim objCommand As SQLiteCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand
                strQuery = SELECT_ALL
                objCommand.CommandText = strQuery
                objDataReader = objCommand.ExecuteReader
                If objDataReader IsNot Nothing Then
                    ' Each row becomes its own new ColorInfo; an exception from CopyFromReaderInTo
                    ' ends the whole loop before Add, so the failing row and every row after it
                    ' are left out.
                    Do While objDataReader.Read
                        Dim objColorInfo = New ColorInfo
                        CopyFromReaderInTo(objDataReader, objColorInfo)
                        objReturn.Add(objColorInfo)
                        objColorInfo = Nothing
                    Loop
                End If
            Catch objEx As Exception
                Logger.WriteLog("GetColorInfo Failure: " & objEx.Message)
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
                ' The reader is closed in the Finally, so it is released on success and on failure
                ' alike.
                If objDataReader IsNot Nothing Then
                    objDataReader.Close()
                    objDataReader = Nothing
                End If
            End Try
        End If
        Return objReturn
    End Function

    ''' <summary>
    ''' Same load as the SQLite GetColorInfo, over a SqlDataReader and the SQL Server copy routine.
    ''' </summary>
    Public Shared Function GetColorInfo(ByVal pobjConnection As SqlClient.SqlConnection) As ColorInfoCollection
        Dim objReturn As New ColorInfoCollection

        If pobjConnection IsNot Nothing Then

            Dim strQuery As String = mstrEMPTY
            Dim objDataReader As SqlClient.SqlDataReader = Nothing
            Dim objCommand As SqlClient.SqlCommand = Nothing
            Try
                objCommand = pobjConnection.CreateCommand
                strQuery = SELECT_ALL
                objCommand.CommandText = strQuery
                objDataReader = objCommand.ExecuteReader
                If objDataReader IsNot Nothing Then
                    Do While objDataReader.Read
                        Dim objColorInfo = New ColorInfo
                        CopyFromReaderInTo(objDataReader, objColorInfo)
                        objReturn.Add(objColorInfo)
                        objColorInfo = Nothing
                    Loop
                End If
            Catch objEx As Exception
                Logger.WriteLog("GetColorInfo Failure: " & objEx.Message)
            Finally
                If objCommand IsNot Nothing Then
                    objCommand = Nothing
                End If
                If objDataReader IsNot Nothing Then
                    objDataReader.Close()
                    objDataReader = Nothing
                End If
            End Try
        End If
        Return objReturn
    End Function

    ''' <summary>
    ''' Fills one object from the reader's current row, looking up every column by its name in
    ''' mstrStructure rather than by position, so the select may return columns in any order. Failed
    ''' conversions for ID through Priority throw out to GetColorInfo; only the three Boolean
    ''' columns are guarded, and a failed parse there leaves that property at its existing value,
    ''' which is False for a new object.
    ''' </summary>
    Private Shared Sub CopyFromReaderInTo(ByRef pobjDataReader As SQLiteDataReader, _
                                           ByRef pobjColorInfo As ColorInfo)

        ' The ByRef parameter lets a Nothing argument be replaced with a new object visible to the
        ' caller; GetColorInfo always passes a new one, so this branch does not run from there.
        If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo

        ' ID and FormId are read as text and then converted with CInt, so a stored "12" gives 12,
        ' while a non-numeric value throws and aborts the load.
        pobjColorInfo.ID = CInt(LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(1))))
        pobjColorInfo.FormId = CInt(LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(2))))
        pobjColorInfo.Description = LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(3)))
        pobjColorInfo.ColumnIdentifier = LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(4)))
        pobjColorInfo.CompareValue = LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(5)))
        pobjColorInfo.ComparisonCondition = LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(6)))
        ' Colors are converted straight from the column value with CInt, without the
        ' GetStringValue wrapper, so a NULL in either color column throws here; text such as
        ' "-65536" converts back to the same ARGB integer.
        pobjColorInfo.BackColor = Drawing.Color.FromArgb(CInt(pobjDataReader(mstrStructure(7))))
        pobjColorInfo.ForeColor = Drawing.Color.FromArgb(CInt(pobjDataReader(mstrStructure(8))))
        ' A NULL font column makes CStr throw; text that GetFontFromString cannot split into three
        ' parts gives a Nothing Font, which EditInfo and AddInfo later cannot serialize.
        pobjColorInfo.Font = GetFontFromString(CStr(pobjDataReader(mstrStructure(9))))
        pobjColorInfo.ControlName = LocalDbUtility.GetStringValue(pobjDataReader(mstrStructure(10)))
        ' Priority uses Integer.Parse, which accepts only integer text, so "3" works and "3.0"
        ' throws.
        pobjColorInfo.Priority = Integer.Parse(CStr((pobjDataReader(mstrStructure(11)))))
        ' Boolean.Parse accepts "True" or "False" in any letter case, with surrounding whitespace;
        ' anything else, including a NULL column, is swallowed here and loading continues with the
        ' next column.
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(CStr((pobjDataReader(mstrStructure(12)))))
        Catch objEx As Exception
        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(CStr((pobjDataReader(mstrStructure(13)))))
        Catch objEx As Exception
        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(CStr((pobjDataReader(mstrStructure(14)))))
        Catch objEx As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same copy as the SQLite routine, reading through LocalDbUtilitySQL.GetStringValue instead.
    ''' </summary>
    Private Shared Sub CopyFromReaderInTo(ByRef pobjDataReader As SqlClient.SqlDataReader, _
                                           ByRef pobjColorInfo As ColorInfo)

        If pobjColorInfo Is Nothing Then pobjColorInfo = New ColorInfo

        pobjColorInfo.ID = CInt(LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(1))))
        pobjColorInfo.FormId = CInt(LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(2))))
        pobjColorInfo.Description = LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(3)))
        pobjColorInfo.ColumnIdentifier = LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(4)))
        pobjColorInfo.CompareValue = LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(5)))
        pobjColorInfo.ComparisonCondition = LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(6)))
        pobjColorInfo.BackColor = Drawing.Color.FromArgb(CInt(pobjDataReader(mstrStructure(7))))
        pobjColorInfo.ForeColor = Drawing.Color.FromArgb(CInt(pobjDataReader(mstrStructure(8))))
        pobjColorInfo.Font = GetFontFromString(CStr(pobjDataReader(mstrStructure(9))))
        pobjColorInfo.ControlName = LocalDbUtilitySQL.GetStringValue(pobjDataReader(mstrStructure(10)))
        pobjColorInfo.Priority = Integer.Parse(CStr((pobjDataReader(mstrStructure(11)))))
        Try
            pobjColorInfo.ColumnId = Boolean.Parse(CStr((pobjDataReader(mstrStructure(12)))))
        Catch objEx As Exception
        End Try
        Try
            pobjColorInfo.ShowInfo = Boolean.Parse(CStr((pobjDataReader(mstrStructure(13)))))
        Catch objEx As Exception
        End Try
        Try
            pobjColorInfo.IsListView = Boolean.Parse(CStr((pobjDataReader(mstrStructure(14)))))
        Catch objEx As Exception
        End Try

    End Sub


#Region "FontHelper"
    ''' <summary>
    ''' Writes the font as family name, size and numeric style joined by COMMA_SEPARATOR.
    ''' GetFontFromString splits on a literal ',' character, so reading back works only while
    ''' COMMA_SEPARATOR is that single comma, in which case Arial at 12.5 with Bold and Italic
    ''' becomes "Arial,12.5,3".
    ''' </summary>
    Private Shared Function GetFontAsString(ByVal pobjFont As Font) As String
        Dim objText As New StringBuilder

        ' A family name that contains a comma would produce more than three parts, and
        ' GetFontFromString would then return Nothing.
        objText.Append(pobjFont.FontFamily.Name)
        objText.Append(COMMA_SEPARATOR)
        ' Invariant culture keeps the decimal point as "." on any machine, matching the invariant
        ' Single.Parse on read; Size is in the font's own Unit, which is not stored.
        objText.Append(pobjFont.Size.ToString(CultureInfo.InvariantCulture))
        objText.Append(COMMA_SEPARATOR)
        ' FontStyle is a flag set (Bold 1, Italic 2, Underline 4, Strikeout 8), so the stored
        ' integer is the sum of the set flags; e.g. Bold with Underline gives 5.
        objText.Append(CInt(pobjFont.Style))

        Return objText.ToString
    End Function

    ''' <summary>
    ''' Rebuilds a Font from text made by GetFontAsString. Nothing or mstrEMPTY input returns
    ''' Nothing, and any other text is split on ','.
    ''' </summary>
    Private Shared Function GetFontFromString(ByVal pstrFontInfo As String) As Font
        Dim strInfo() As String
        Dim objFont As Font = Nothing

        If pstrFontInfo IsNot Nothing AndAlso _
                pstrFontInfo <> mstrEMPTY Then
            strInfo = pstrFontInfo.Split(","c)
            ' Anything other than exactly three comma-separated parts returns Nothing. A
            ' non-numeric size or style makes the conversion throw, and that exception reaches the
            ' caller.
            If strInfo.Length = 3 Then
                Dim objStyle As FontStyle = FontStyle.Regular
                ' A single stored style value matches one branch below. The stored flags are then
                ' applied as a whole, so a combined value such as 3 (Bold plus Italic) keeps both.
                ' Regular is 0, so adding one flag to it gives just that flag.
                If CDbl(strInfo(CInt(FontParameters.FontStyle))) = CType(FontStyle.Bold, Int32) Then
                    objStyle = CType(objStyle + FontStyle.Bold, FontStyle)
                ElseIf CDbl(strInfo(CInt(FontParameters.FontStyle))) = CType(FontStyle.Italic, Int32) Then
                    objStyle = CType(objStyle + FontStyle.Italic, FontStyle)
                ElseIf CDbl(strInfo(CInt(FontParameters.FontStyle))) = CType(FontStyle.Strikeout, Int32) Then
                    objStyle = CType(objStyle + FontStyle.Strikeout, FontStyle)
                ElseIf CDbl(strInfo(CInt(FontParameters.FontStyle))) = CType(FontStyle.Underline, Int32) Then
                    objStyle = CType(objStyle + FontStyle.Underline, FontStyle)
                End If
                ' CInt converts the style text, so "3" gives Bold plus Italic; the cast to
                ' FontStyle accepts any integer without checking it against the defined flags.
                objStyle = CType(CInt(strInfo(CInt(FontParameters.FontStyle))), FontStyle)
                ' The size is always taken as pixels, whatever unit the font had when it was
                ' saved, so a 12-point font is read back as a 12-pixel font, which draws smaller
                ' on screens above 72 DPI. If the family does not offer the stored style, this
                ' constructor throws ArgumentException, which reaches the caller; the last
                ' argument is GDI character set 0.
                objFont = New Font(strInfo(CInt(FontParameters.FontFamilyName)), _
                                    Single.Parse(strInfo(CInt(FontParameters.FontSize)), CultureInfo.InvariantCulture), _
                                    objStyle, GraphicsUnit.Pixel, CType(0, System.Byte))
                Return objFont
            End If
        End If
        Return objFont
    End Function

    ''' <summary>
    ''' Reports whether a bold version of the given font can be created, by building one and
    ''' disposing it at once through Using. The Font constructor throws ArgumentException when the
    ''' family has no bold style, which becomes False; other exception types are not caught.
    ''' </summary>
    Public Shared Function SupportBold(ByVal font As Font) As Boolean
        Try
            Using testBold As New Font(font, FontStyle.Bold)
            End Using
            Return True
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Performs the same check for the regular style, which some families lack even though
    ''' FontStyle.Regular is 0.
    ''' </summary>
    Public Shared Function SupportRegular(ByVal font As Font) As Boolean
        Try
            Using testRegular As New Font(font, FontStyle.Regular)
            End Using
            Return True
        Catch ex As ArgumentException
            Return False
        End Try
    End Function

#End Region

#End Region

End Class
