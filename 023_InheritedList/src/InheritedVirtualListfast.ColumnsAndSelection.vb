' Extends a fast virtual object list view with column setup, value editing, selection and row
' refresh. A header record from a RecordHelper drives PopulateVirtualListFast, which fills
' arrColumnDetails and the column set through SetDataInColumns and then sizes the columns.
' SetModifiedValueToRecord and RefreshRow are meant to be used as a pair: the first writes a
' converted value into a field of a model object, and the second rebuilds that row's cached list
' item and redraws it. Both take mobjSyncLock, and the selection and refresh methods only touch
' rows inside the cached window from IndexOfFirstCachedItem to IndexOfFirstCachedItem +
' CacheLength. The rest of the code persists column settings through frmScreenFieldsobj and
' compiles VB source in memory.
#Region "Imports"

Imports System.Reflection
Imports System.CodeDom.Compiler
Imports System.Text
Imports GUI.Constants
Imports Infrastructure
Imports GetDataForStocks.GenericMessages
Imports FasTradeListview
Imports RecordSplitter

#End Region

''' <summary>
''' The InheritedVirtualListfast class inherits FastObjectListView to make use of all the properties and methods
''' of the base class while introducing some fast new features for enhanced performance.
''' </summary>
''' <remarks></remarks>
Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Methods Set for Modified Column Value"

    ''' <summary>
    ''' Implemented another version of SetModifiedValueToRecord for sharing column values from Netposition Class 
    ''' </summary>
    ''' 
#Region "VirtualListFast Implemented method"
    ''' <summary>
    ''' Writes one text value into the public field at position pintSubItemIndex of the array
    ''' GetFields returns for the model at pintIndexOfRecord, converting the text to the field's
    ''' type first. Example: a field typed Int32 with "42" goes through CLng to 42 and then
    ''' ChangeType to Int32. An Int32 field with "4.7" is rounded by CLng to 5. A blank or
    ''' whitespace value returns without a change. A Nothing value throws at Trim, and because the
    ''' outer Try has no Catch, the exception reaches the caller.
    ''' </summary>
    Public Sub SetModifiedValueToRecord(ByVal lstrValue As String, ByVal pintIndexOfRecord As Integer,
                                        ByVal pintSubItemIndex As Integer, ByVal pblnIsLastRow As Boolean,
                                        Optional ByVal pblnIsRoundOff As Boolean = True)
        ' The lock serialises writes through the shared objFInfo and objFInfoLastrow fields, and
        ' RefreshRow takes the same lock.
        SyncLock mobjSyncLock
            Try
                If lstrValue.Trim.Length = 0 Then Exit Sub

                Dim lobjObject As Object = GetModelObject(pintIndexOfRecord)
                If Not lobjObject Is Nothing Then
                    If pblnIsLastRow = False Then

                        ' objFInfo is a field shared by the instance, so it is refreshed from the
                        ' runtime type of each record. This lets records of different classes go
                        ' through the same path.
                        objFInfo = lobjObject.GetType.GetFields()

                        Try
                            ' The full type name is upper-cased and then compared with the VB_*
                            ' type-name constants, so the match does not depend on letter case.
                            Select Case objFInfo(pintSubItemIndex).FieldType.ToString.ToUpper
                                Case VB_SHORT_STRING, VB_INT_STRING
                                    ' The value passes through CLng first so that text such as
                                    ' "12.0" is accepted. ChangeType then narrows it to the
                                    ' field's declared integer type, and it throws
                                    ' OverflowException if the value is out of that type's range.
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CLng(lstrValue), objFInfo(pintSubItemIndex).FieldType))

                                Case VB_DATE_STRING, VB_DATETIME_STRING
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, CDate(lstrValue))

                                Case VB_LONG_STRING, VB_DOUBLE_STRING
                                    'If the Column is avgprice only...
                                    If pblnIsRoundOff = True Then
                                        ' Both round-off settings convert the text the same way:
                                        ' CDbl, then ChangeType to the field's declared type.
                                        objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CDbl(lstrValue), objFInfo(pintSubItemIndex).FieldType))
                                    Else
                                        'Dialing round only for average price except substring
                                        objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CDbl(lstrValue), objFInfo(pintSubItemIndex).FieldType))
                                    End If

                                Case Else
                                    ' The raw string is stored only for types that no case above
                                    ' matches. If the field is not a String, SetValue throws, and
                                    ' the Catch below logs the field name, type and value.
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, lstrValue)

                            End Select

                        Catch ex As Exception
                            Logger.WriteLog(EXCEPTION_IN_SET_DATA_IN_COLUMNS_GET_GROUPINFO & ex.Message)
                            Logger.WriteLog(FIELD_NAME & objFInfo(pintSubItemIndex).Name.ToString & FIELD_TYPE & objFInfo(pintSubItemIndex).FieldType.ToString & FIELD_VALUE & lstrValue)
                        End Try
                    Else

                        ' The last-row path skips conversion entirely and stores the string as it
                        ' is. It therefore suits only records whose fields at that index are
                        ' strings, and any other field type ends in the logged exception.
                        objFInfoLastrow = lobjObject.GetType.GetFields()

                        Try
                            objFInfoLastrow(pintSubItemIndex).SetValue(lobjObject, lstrValue)

                        Catch ex As Exception
                            Logger.WriteLog(EXCEPTION_IN_SET_DATA_IN_COLUMNS_VB_UNKNOWN & ex.Message)
                            Logger.WriteLog(ERROR_IN_FIELD_NAME & objFInfoLastrow(pintSubItemIndex).Name.ToString & FIELD_TYPE & objFInfoLastrow(pintSubItemIndex).FieldType.ToString & FIELD_VALUE & lstrValue)
                        End Try
                    End If
                End If
            Finally

            End Try
        End SyncLock
    End Sub
#End Region

#Region "New Methods for Objectlistview"

    ''' <summary>
    ''' Behaves like SetModifiedValueToRecord with the same conversion rules, but it resolves the
    ''' record through GetModelObjectNew. Use it as the counterpart of RefreshRowNew.
    ''' </summary>
    Public Sub SetModifiedValueToRecordNew(ByVal lstrValue As String, ByVal pintIndexOfRecord As Integer,
                                            ByVal pintSubItemIndex As Integer, ByVal pblnIsLastRow As Boolean,
                                            Optional ByVal pblnIsRoundOff As Boolean = True)
        SyncLock mobjSyncLock
            Try
                If lstrValue.Trim.Length = 0 Then Exit Sub

                Dim lobjObject As Object = GetModelObjectNew(pintIndexOfRecord)
                If Not lobjObject Is Nothing Then
                    If pblnIsLastRow = False Then

                        objFInfo = lobjObject.GetType.GetFields()

                        Try
                            Select Case objFInfo(pintSubItemIndex).FieldType.ToString.ToUpper
                                Case VB_SHORT_STRING, VB_INT_STRING
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CLng(lstrValue), objFInfo(pintSubItemIndex).FieldType))

                                Case VB_DATE_STRING, VB_DATETIME_STRING
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, CDate(lstrValue))

                                Case VB_LONG_STRING, VB_DOUBLE_STRING
                                    'If the Column is avgprice only...
                                    If pblnIsRoundOff = True Then
                                        objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CDbl(lstrValue), objFInfo(pintSubItemIndex).FieldType))
                                    Else
                                        'Dialing round only for average price except substring
                                        objFInfo(pintSubItemIndex).SetValue(lobjObject, Convert.ChangeType(CDbl(lstrValue), objFInfo(pintSubItemIndex).FieldType))
                                    End If

                                Case Else
                                    objFInfo(pintSubItemIndex).SetValue(lobjObject, lstrValue)

                            End Select

                        Catch ex As Exception
                            Logger.WriteLog(EXCEPTION_IN_SET_DATA_IN_COLUMNS_GET_GROUPINFO & ex.Message)
                            Logger.WriteLog(FIELD_NAME & objFInfo(pintSubItemIndex).Name.ToString & FIELD_TYPE & objFInfo(pintSubItemIndex).FieldType.ToString & FIELD_VALUE & lstrValue)
                        End Try
                    Else

                        objFInfoLastrow = lobjObject.GetType.GetFields()

                        Try
                            objFInfoLastrow(pintSubItemIndex).SetValue(lobjObject, lstrValue)

                        Catch ex As Exception
                            Logger.WriteLog(EXCEPTION_IN_SET_DATA_IN_COLUMNS_VB_UNKNOWN & ex.Message)
                            Logger.WriteLog(ERROR_IN_FIELD_NAME & objFInfoLastrow(pintSubItemIndex).Name.ToString & FIELD_TYPE & objFInfoLastrow(pintSubItemIndex).FieldType.ToString & FIELD_VALUE & lstrValue)
                        End Try
                    End If
                End If
            Finally

            End Try
        End SyncLock
    End Sub


#End Region

#End Region

#Region "Set Foucs and Selection Methods"


    ''' <summary>
    ''' Checks if an item given needs to be selected, and also Those items which needs to be remove the selection set focus false if it's True
    ''' </summary>
    ''' <param name="pintIndexToSet">Item Index which needs to Selected</param>
    ''' <param name="pintIndexsToUnSet">All Item Which was previousley set True</param>

#Region "VirtualListFast Implemented method"
    ''' <summary>
    ''' Moves the selection to pintIndexToSet, but only when the target lies inside the cached
    ''' window. Example: with IndexOfFirstCachedItem 100 and CacheLength 50, targets 100 through 150
    ''' are handled and 160 only triggers PerformLayout. Previously selected indices outside the
    ''' window are left untouched.
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelection(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As System.Windows.Forms.ListView.SelectedIndexCollection)

        ' Nothing changes while scrolling is in progress or while groups are shown, so selection
        ' is never moved on a grouped view.
        If ISScrolling Then Exit Sub

        If Me.ShowGroups Then Exit Sub
        Dim lintIndexToSet As Integer
        Dim lintRowIndex As Integer
        Dim llstIndexsToUnSet As New ArrayList
        lintIndexToSet = (pintIndexToSet - Me.IndexOfFirstCachedItem)
        If pintIndexToSet >= Me.IndexOfFirstCachedItem AndAlso pintIndexToSet <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
            ' Previously selected rows are filtered to the cached window before Me.Items is
            ' indexed for them.
            For l As Integer = 0 To pintIndexsToUnSet.Count - 1
                lintRowIndex = pintIndexsToUnSet(l)
                If lintRowIndex >= Me.IndexOfFirstCachedItem AndAlso lintRowIndex <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
                    llstIndexsToUnSet.Add(lintRowIndex)
                End If
            Next

            For k As Integer = 0 To llstIndexsToUnSet.Count - 1
                Dim lselRow As FasTradeListview.OLVListItem = CType(
                Me.Items(llstIndexsToUnSet(k)), FasTradeListview.OLVListItem)
                ' Focus is cleared only for rows with a non-negative Y position, while selection
                ' is cleared for every row in the list.
                If lselRow.Position.Y > -1 Then
                    lselRow.Focused = False
                End If
                lselRow.Selected = False
            Next

            Dim lselCurrentRow As FasTradeListview.OLVListItem = CType(
            Me.Items(pintIndexToSet), FasTradeListview.OLVListItem)

            If Not Me.ShowGroups Then
                If lselCurrentRow.Position.Y > -1 Then
                    lselCurrentRow.Focused = True
                End If
                lselCurrentRow.Selected = True
            End If
            lselCurrentRow.Selected = True

        Else
            Me.PerformLayout()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Unlike CheckSetNRemoveFocusNSelection, the target index is not checked against the cached
    ''' window and focus is never changed. Only the previously selected rows are limited to the
    ''' window before they are deselected.
    ''' </summary>
    Public Sub CheckSetNRemoveFocusNSelectionAnyWhere(ByVal pintIndexToSet As Integer, ByVal pintIndexsToUnSet As System.Windows.Forms.ListView.SelectedIndexCollection)

        If ISScrolling Then Exit Sub

        If Me.ShowGroups Then Exit Sub
        Dim lintRowIndex As Integer
        Dim llstIndexsToUnSet As New ArrayList
        For l As Integer = 0 To pintIndexsToUnSet.Count - 1
            lintRowIndex = pintIndexsToUnSet(l)
            If lintRowIndex >= Me.IndexOfFirstCachedItem AndAlso lintRowIndex <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
                llstIndexsToUnSet.Add(lintRowIndex)
            End If
        Next

        For k As Integer = 0 To llstIndexsToUnSet.Count - 1
            Dim lselRow As FasTradeListview.OLVListItem = CType(
            Me.Items(llstIndexsToUnSet(k)), FasTradeListview.OLVListItem)
            lselRow.Selected = False
        Next

        Dim lselCurrentRow As FasTradeListview.OLVListItem = CType(
        Me.Items(pintIndexToSet), FasTradeListview.OLVListItem)

        lselCurrentRow.Selected = True

    End Sub


    ''' <summary>
    ''' Set Focus n Selection
    ''' </summary>
    ''' 
#Region "VirtualListFast Implemented method"
    ''' <summary>
    ''' Sets or clears both focus and selection on one row inside the cached window. It does nothing
    ''' while scrolling, while groups are shown, or while IsFiltering is true.
    ''' </summary>
    Public Sub SetFocusNSelection(ByVal pintIndex As Integer, ByVal pblnTrue As Boolean)

        If ISScrolling Then Exit Sub
        If Me.ShowGroups Then Exit Sub
        If pintIndex >= Me.IndexOfFirstCachedItem AndAlso pintIndex <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
            If Not Me.IsFiltering Then
                ' For obtaining record.
                Dim lselRow As FasTradeListview.OLVListItem = CType(
                Me.Items(pintIndex), FasTradeListview.OLVListItem)
                If Not lselRow Is Nothing Then
                    ' Focus follows pblnTrue only when the row's Y position is not negative,
                    ' whereas Selected is always assigned.
                    If lselRow.Position.Y > -1 Then
                        lselRow.Focused = pblnTrue
                    End If
                End If
                lselRow.Selected = pblnTrue
            End If
        End If
    End Sub
#End Region

#End Region

#Region "Refresh Methods"

    ''' <summary>
    ''' Takes Row Index to be refreshed
    ''' </summary>
    ''' <param name="pintIndex">Integer Index which needs to be refreshed</param>
    ''' 
#Region "Refresh One Row VirtualListFast Implemented method"
    ''' <summary>
    ''' Replaces the cached list item for one row with a fresh one from MakeListViewItem, so that
    ''' values written by SetModifiedValueToRecord appear on screen. The slot in myListViewItemHash
    ''' is pintIndex - IndexOfFirstCachedItem. Example: with IndexOfFirstCachedItem 100, row 103
    ''' maps to slot 3. The row is rebuilt only if the hash holds more entries than that slot
    ''' number.
    ''' </summary>
    Public Sub RefreshRow(ByVal pintIndex As Integer)
        If ISScrolling Then Exit Sub
        SyncLock mobjSyncLock
            Try
                Dim lintRowIndex As Integer = pintIndex - Me.IndexOfFirstCachedItem

                If pintIndex >= Me.IndexOfFirstCachedItem AndAlso pintIndex <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
                    SyncLock myListViewItemHash
                        If myListViewItemHash.Count > lintRowIndex Then
                            myListViewItemHash(lintRowIndex) = Me.MakeListViewItem(pintIndex)
                        End If
                    End SyncLock
                    ' When this row is also the one held in lastRetrieveVirtualItem, that
                    ' reference is updated as well. Otherwise it would still point at the list
                    ' item that was just replaced.
                    If (pintIndex = lastRetrieveVirtualItemIndex) Then
                        lastRetrieveVirtualItem = CType(myListViewItemHash(lintRowIndex), OLVListItem)
                    End If
                    If Not Me.ShowGroups Then
                        ' The last argument False redraws the single row immediately instead of
                        ' only invalidating it. This step is skipped when groups are shown.
                        Me.RedrawItems(pintIndex, pintIndex, False)
                    End If
                End If
            Finally

            End Try
        End SyncLock
    End Sub
#End Region


#Region "Refresh One Row VirtualListFast Implemented method"
    ''' <summary>
    ''' Behaves like RefreshRow but builds the row with MakeListViewItemNew, so it pairs with
    ''' SetModifiedValueToRecordNew.
    ''' </summary>
    Public Sub RefreshRowNew(ByVal pintIndex As Integer)
        If ISScrolling Then Exit Sub
        SyncLock mobjSyncLock
            Try
                Dim lintRowIndex As Integer = pintIndex - Me.IndexOfFirstCachedItem

                If pintIndex >= Me.IndexOfFirstCachedItem AndAlso pintIndex <= (Me.IndexOfFirstCachedItem + Me.CacheLength) Then
                    SyncLock myListViewItemHash
                        If myListViewItemHash.Count > lintRowIndex Then
                            myListViewItemHash(lintRowIndex) = Me.MakeListViewItemNew(pintIndex)
                        End If
                    End SyncLock
                    If (pintIndex = lastRetrieveVirtualItemIndex) Then
                        lastRetrieveVirtualItem = CType(myListViewItemHash(lintRowIndex), OLVListItem)
                    End If
                    If Not Me.ShowGroups Then
                        Me.RedrawItems(pintIndex, pintIndex, False)
                    End If
                End If
            Finally

            End Try
        End SyncLock
    End Sub
#End Region

#Region "Finds Number of Rows behind Filter"
    ''' <summary>
    ''' Hides any base member of the same name and reports the count from GetFullListCount, which is
    ''' the count named in the region title as the rows behind the filter.
    ''' </summary>
    Public Shadows Function FullListCount() As Integer
        FullListCount = Me.GetFullListCount
    End Function
#End Region

#Region "Complie time Checks. Dynamic Functions"


    ''' <summary>
    ''' Compiles the source in memory with the Visual Basic compiler (Roslyn, in process: Mono has
    ''' no VB CodeDom compiler). No assembly file and no debug information are produced. Compile
    ''' errors come back in the result's Errors collection rather than as an exception.
    ''' </summary>
    Public Shared Function CompileScript(ByVal source As String) As CompilerResults
        ' The Guid in "N" format (32 hex digits without dashes) gives each compilation its own
        ' assembly name. The only reference is the assembly that defines Object, so the compiled
        ' source can use only the types found there.
        Dim compilation = Microsoft.CodeAnalysis.VisualBasic.VisualBasicCompilation.Create("DynamicList" & Guid.NewGuid.ToString("N"),
            {Microsoft.CodeAnalysis.VisualBasic.VisualBasicSyntaxTree.ParseText(source)},
            {Microsoft.CodeAnalysis.MetadataReference.CreateFromFile(GetType(Object).Assembly.Location)},
            New Microsoft.CodeAnalysis.VisualBasic.VisualBasicCompilationOptions(Microsoft.CodeAnalysis.OutputKind.DynamicallyLinkedLibrary))
        Dim results As New CompilerResults(New TempFileCollection)
        Using stream As New IO.MemoryStream
            Dim emitted = compilation.Emit(stream)
            ' Only diagnostics with Error severity are copied into the result, so warnings are
            ' dropped. Each error is recorded with an empty file name and line and column 0, which
            ' means the source location is not carried over.
            For Each diagnostic In emitted.Diagnostics
                If diagnostic.Severity = Microsoft.CodeAnalysis.DiagnosticSeverity.Error Then results.Errors.Add(New CompilerError("", 0, 0, diagnostic.Id, diagnostic.GetMessage))
            Next
            ' The assembly is loaded from the emitted bytes only on success. When compilation
            ' fails, CompiledAssembly stays unset and callers must check Errors.
            If emitted.Success Then results.CompiledAssembly = Assembly.Load(stream.ToArray)
        End Using
        Return results
    End Function


#End Region
#End Region
End Class
''' <summary>
''' Partial Class 
''' This Partial class is for Every Event,Properties,Modules for ColumnSettings
''' </summary>
''' <remarks>This class Contains Property "ModifiedByUserFirstTime" and Rest of Property and Method for Column Settings
''' </remarks>
Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView

#Region "Properties"


    ''' <summary>
    ''' Shadows the base View property and passes reads and writes straight through to it.
    ''' </summary>
    Public Shadows Property View() As System.Windows.Forms.View
        Get
            Return MyBase.View
        End Get
        Set(ByVal value As System.Windows.Forms.View)
            MyBase.View = value
        End Set
    End Property

#End Region

#Region "Populate List Fast Method for picking positions of Columns from Redis"


    ''' <summary>
    ''' Configures the grid from a RecordHelper header. Row 0 holds the control fields: field 2 is
    ''' the checkbox index, field 3 is the column count, and field 4 (optional) is the always-select
    ''' row. The columns are built only when field 0 converts to a value that is not greater than 0.
    ''' Example: "0" proceeds, while "1" leaves the grid unchanged.
    ''' </summary>
    Private Sub PopulateVirtualListFast(ByVal lobjRecordHelper As RecordSplitter.RecordHelper)

        Try
            ' The cached profile is loaded first because the font colour set later is read from
            ' it.
            Call Global.VirtualListSettings.CachedProfile.LoadVirtualListFastCachedProfile()

            If Not (Convert.ToInt16(lobjRecordHelper.getField(0, 0)) > 0) Then

                'This is a result of additional status field which has 
                'been passed for the order sheet
                intCheckBoxIndex = Convert.ToInt32(lobjRecordHelper.getField(0, 2))
                intColumnCount = Convert.ToInt16(lobjRecordHelper.getField(0, 3))

                If lobjRecordHelper.getRecord(0).Length > 4 Then
                    ' A blank field 4 is replaced with CHECK_CONSTANT_STRING before conversion,
                    ' because Convert.ToInt32 would throw on empty text.
                    If lobjRecordHelper.getField(0, 4).Trim.Length = 0 Then
                        lobjRecordHelper.setField(0, 4, CHECK_CONSTANT_STRING)
                    End If

                    mintAlwaysSelect = Convert.ToInt32(lobjRecordHelper.getField(0, 4))
                    ' TotalIncluded is set only when the control's name equals PORTFOLIO_GRID and
                    ' differs from the three order-sheet names.
                    If Me.Name <> NEW_MARKET_ORDER_SHEET AndAlso Me.Name <> NEW_BOOK_ORDER_SHEET AndAlso
                                    Me.Name <> NEW_OPPOSITE_BOOK_ORDER_SHEET AndAlso
                                    Me.Name = PORTFOLIO_GRID Then
                        TotalIncluded = True
                    Else
                        TotalIncluded = False
                    End If

                    ' A negative always-select index is normalised to -1 and switches off the
                    ' total-row protection applied in the ItemCheck handler.
                    If mintAlwaysSelect < 0 Then
                        mintAlwaysSelect = -1
                        TotalIncluded = False
                    End If
                Else
                    TotalIncluded = False
                    mintAlwaysSelect = -1
                End If
                ' Layout and drawing are suspended around the rebuild. The Finally block resumes
                ' both even when column setup or colour conversion throws, and the outer Catch
                ' then logs the stack trace.
                Me.SuspendLayout()
                Me.BeginUpdate()
                Try
                Me.Items.Clear()

                ' SetDataInColumns must run before sizing, because SizeToFitGrid and
                ' DecideAppropriateColumnSize read the columns and arrColumnDetails that it
                ' creates.
                Call SetDataInColumns(lobjRecordHelper)

                IsOpeningAnyExistingFiles = True
                'Internal Infrastructre for switching...
                If IsAutoFittoColumnGrid Then
                    SizeToFitGrid()
                End If

                Call DecideAppropriateColumnSize()

                ' CByte throws OverflowException for a profile component outside 0 to 255, so each
                ' colour value must stay within that range.
                Me.ForeColor = Color.FromArgb(CInt(CByte(Global.VirtualListSettings.CachedProfile.FONTCOLOR_R)),
                                             CInt(CByte(Global.VirtualListSettings.CachedProfile.FONTCOLOR_G)),
                                             CInt(CByte(Global.VirtualListSettings.CachedProfile.FONTCOLOR_B)))

                Finally
                Me.EndUpdate()
                Me.ResumeLayout(True)
                End Try
            End If

        Catch ex As Exception
            Logger.WriteLog(ERROR_IN_PASING & ex.StackTrace)
        End Try

    End Sub


#End Region

#Region "Set data in columns for VirtualListFast,for DataFormats"
    ''' <summary>
    ''' Function to set data into columns,on the basis of the data format(position.length,property,width)
    ''' </summary>
    ''' <param name="lobjRecordHelper"></param>
    ''' <remarks></remarks>


#Region "VirtualListFast Implemented method"
    ''' <summary>
    ''' Builds one ColumnDetail and one OLVColumn for each column, reading rows 1 to 4 of the record
    ''' (name, type, length and position) at that column's index. Every column is added, and hidden
    ''' ones get width 0. This keeps the Columns index, the arrColumnDetails index and the
    ''' FORMAT_COLUMN aspect suffix the same number.
    ''' </summary>
    Private Sub SetDataInColumns(ByVal lobjRecordHelper As RecordSplitter.RecordHelper)

        ' Depends on intColumnCount having been set from the header. With a count of 0 the array
        ' is empty and the loop does not run.
        ReDim arrColumnDetails(intColumnCount - 1)
        ' Clear removes the existing columns and items before the new set is added.
        Me.Clear()
        For intColumnIndex As Integer = 0 To intColumnCount - 1
            arrColumnDetails(intColumnIndex) = New ColumnDetail()
            arrColumnDetails(intColumnIndex).Name = lobjRecordHelper.getField(1, intColumnIndex)
            arrColumnDetails(intColumnIndex).SetType(lobjRecordHelper.getField(2, intColumnIndex))
            arrColumnDetails(intColumnIndex).Length =
                                Convert.ToInt16(lobjRecordHelper.getField(3, intColumnIndex))
            arrColumnDetails(intColumnIndex).Position =
                                Convert.ToInt16(lobjRecordHelper.getField(4, intColumnIndex))
            ' Visible and Alignment are read back from the ColumnDetail after SetType. A column
            ' marked NOT_REQUIRED_PROPERTY gets Length 0, and DecideAppropriateColumnSize later
            ' keeps that column at width 0.
            If (arrColumnDetails(intColumnIndex).Visible = NOT_REQUIRED_PROPERTY) Then
                arrColumnDetails(intColumnIndex).Length = 0
            End If

            If (arrColumnDetails(intColumnIndex).Visible <> NOT_REQUIRED_PROPERTY) Then
                ' Only an Alignment equal to LEFT_CONSTANT_STRING gives left-aligned text, and
                ' every other value is right-aligned.
                If arrColumnDetails(intColumnIndex).Alignment = LEFT_CONSTANT_STRING Then
                    Dim column As New FasTradeListview.OLVColumn(arrColumnDetails(intColumnIndex).Name, FORMAT_COLUMN & intColumnIndex.ToString)
                    column.Width = CInt(Convert.ToInt16(arrColumnDetails(intColumnIndex).Length))
                    column.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
                    Me.Columns.Add(column)
                Else
                    Dim column As New FasTradeListview.OLVColumn(arrColumnDetails(intColumnIndex).Name, FORMAT_COLUMN & intColumnIndex.ToString)
                    column.Width = CInt(Convert.ToInt16(arrColumnDetails(intColumnIndex).Length))
                    column.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                    Me.Columns.Add(column)
                End If
            Else
                Dim column As New FasTradeListview.OLVColumn(arrColumnDetails(intColumnIndex).Name, FORMAT_COLUMN & intColumnIndex.ToString)
                column.Width = 0
                column.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
                Me.Columns.Add(column)
            End If
        Next

    End Sub
#End Region

#End Region

#Region "Filter Data"
#Region "VirtualListFast Implemented method"
    ''' <summary>
    ''' Applies the text-match filters and then clears the item cache before rebuilding. Without the
    ''' clear, rows from the unfiltered list would still be served from the cache. The final
    ''' Invalidate(True) repaints the control together with its child controls.
    ''' </summary>
    Public Sub FilterData(ByVal filter() As FasTradeListview.TextMatchFilter)
        Me.UpdateColumnFiltering(filter)
        Dim lobjDummy As Object = Me.FilteredObjects
        ClearCache()
        Me.BuildList(False)
        Me.Invalidate(True)
    End Sub
#End Region
#End Region


#Region "GET Header in Addbook"
    ''' <summary>
    ''' This Function Returns Array of Headers used at the time of Adding Book from AddBook Dialog box
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetColumnHeaders() As String()
        ' Returns entry 1 of larrColumnHeaders split on "|". Example: "Name|Qty|Price" becomes
        ' {"Name","Qty","Price"}. When that entry is missing, the method logs what it can and
        ' returns Nothing. Logging casts the container control to Form, and if that cast fails the
        ' error is caught and logged instead.
        If Not larrColumnHeaders Is Nothing Then
            Try
                If Not larrColumnHeaders Is Nothing Then
                    If larrColumnHeaders.Length > 1 Then
                        If Not larrColumnHeaders(1) Is Nothing Then
                            Dim larrHeaders() As String = larrColumnHeaders(1).Split("|"c)
                            Return larrHeaders
                        End If
                    End If
                End If

                Try
                    If Not larrColumnHeaders Is Nothing Then
                        Logger.WriteLog(NAME_OF_FORM & CType(Me.GetContainerControl(), Form).Name & " Header : " & CStr(larrColumnHeaders.Length))
                        If Not larrColumnHeaders(1) Is Nothing Then
                            Logger.WriteLog(NAME_OF_FORM & CType(Me.GetContainerControl(), Form).Name & " Header : " & larrColumnHeaders(1))
                        End If
                    End If
                    Logger.WriteLog(FORM_NAME_COULD_NOT_BE_OBTAINED & CType(Me.GetContainerControl(), Form).Name & " Header : ")
                Catch ex As Exception
                    Logger.WriteLog(EXCEPTION_CAUSED & ex.Message)
                    Logger.WriteLog(EXCEPTION_CAUSED & ex.StackTrace)
                End Try
                Return Nothing
            Catch ex As Exception
                Logger.WriteLog(EXCEPTION_CAUSED & ex.Message)
                Logger.WriteLog(EXCEPTION_CAUSED & ex.StackTrace)
                Return Nothing
            End Try
        Else
            Logger.WriteLog(FORM_NAME_COULD_NOT_BE_OBTAINED & CType(Me.GetContainerControl(), Form).Name & " Header : ")
            Return Nothing
        End If
    End Function

#End Region

#Region "GET Headerstring for Saving the Settings"
    ''' <summary>
    ''' This function removes the headers one of which is caption and diplays one by one..
    ''' Makes the Persistence Code suitable as well as maintains the Caption of the Source.....
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetHeaderString() As String
        ' Joins entries 1 to 4 of larrColumnHeaders with PIPE_SEPARATOR_STRING between them. If
        ' there are fewer than five entries, or if entry 2, 3 or 4 is Nothing, the Catch returns
        ' Nothing instead of a partial string.
        Dim lbuildHeader As New Text.StringBuilder()
        Try
            If Not larrColumnHeaders Is Nothing Then
                If Not larrColumnHeaders(1) Is Nothing Then
                    lbuildHeader.Append(larrColumnHeaders(1).ToString)
                    lbuildHeader.Append(PIPE_SEPARATOR_STRING)
                    lbuildHeader.Append(larrColumnHeaders(2).ToString)
                    lbuildHeader.Append(PIPE_SEPARATOR_STRING)
                    lbuildHeader.Append(larrColumnHeaders(3).ToString)
                    lbuildHeader.Append(PIPE_SEPARATOR_STRING)
                    lbuildHeader.Append(larrColumnHeaders(4).ToString)

                    Return lbuildHeader.ToString
                End If
            End If
            Return Nothing

        Catch ex As Exception
            Return Nothing
        End Try


    End Function
#End Region

#Region "Total Column Width Subroutine"

    ''' <summary>
    ''' Returns total width based on the width for all the columns for the listview control.
    ''' </summary>
    ''' <returns>Returns width as integer for total width.</returns>
    ''' <remarks></remarks>

    Private Function GetTotalColumnWidth() As Integer

        ' Hidden columns add 0, so the total is the width of the visible columns only.
        Dim dblTotalWidth As Integer = 0

        For intColumnIndex As Integer = 0 To Me.Columns.Count - 1
            dblTotalWidth += Me.Columns(intColumnIndex).Width
        Next

        Return dblTotalWidth

    End Function


#End Region

#Region "Size to fit Grid Subroutine"
    ''' <summary>
    ''' Makes the Grid Fit to the Relevant Size
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SizeToFitGrid()
        ' Resizes the control to fit its columns and rows. Width is the total column width plus
        ' 20. Height is one row height per item, plus one more row, plus 10. Example: 5 items at
        ' 18 pixels give 5 × 18 + 18 + 10 = 118. The first item's bounds supply the row height, so
        ' an empty list collapses the control to 0 × 0.
        Try
            If Me.Items.Count > 0 Then
                Dim rect As Rectangle = Me.Items(0).GetBounds(System.Windows.Forms.ItemBoundsPortion.Entire)
                rect.Width = Me.GetTotalColumnWidth() + 20
                rect.Height = (Me.Items.Count * rect.Height) + rect.Height + 10
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, rect.Width, rect.Height)
            Else
                Me.SetBounds(Me.Bounds.X, Me.Bounds.Y, 0, 0)
            End If
        Catch ex As Exception
            Logger.WriteLog(SIZE_TO_FIT_GRID & ex.Message)
        End Try
    End Sub

#End Region

#Region "Adjust the Column Width Subroutine"


    Private Sub DecideAppropriateColumnSize()

        ' For a numeric intWidthType, Nothing means the default value, so an unset width type
        ' leaves every column as it is. In every mode, column 0 is never resized because the loops
        ' start at index 1.
        If intWidthType = Nothing Then
            Exit Sub
        Else
            ' In mode THREE, each column is first set to ComboValue.MINUS_ONE and then raised to
            ' at least its configured Length. Example: a column measured at 40 with Length 60
            ' becomes 60, while one measured at 80 stays 80. A Length of 0 forces width 0.
            If intWidthType = ComboValue.THREE Then

                For intColIndex As Integer = 1 To Me.Columns.Count - 1
                    Me.Columns(intColIndex).Width = ComboValue.MINUS_ONE
                Next
                For intColIndex As Integer = 1 To Me.Columns.Count - 1
                    If Not (arrColumnDetails(intColIndex).Length = 0) Then
                        If Me.Columns(intColIndex).Width < arrColumnDetails(intColIndex).Length Then
                            Me.Columns(intColIndex).Width = arrColumnDetails(intColIndex).Length
                        End If

                    Else
                        Me.Columns(intColIndex).Width = 0

                    End If
                Next

            Else

                If intWidthType = ComboValue.ONE Then

                    For intColIndex As Integer = 1 To Me.Columns.Count - 1
                        Me.Columns(intColIndex).Width = ComboValue.MINUS_TWO
                    Next
                    Exit Sub

                End If

                If intWidthType = ComboValue.TWO Then

                    For intColIndex As Integer = 1 To Me.Columns.Count - 1
                        Me.Columns(intColIndex).Width = ComboValue.MINUS_ONE

                    Next

                End If

            End If

        End If

    End Sub

#End Region

#Region "EVENT ColumnWidthChanging"

    ''' <summary>
    ''' Function fired when one tries to change the column width
    ''' This temporary variable holds the column that is being resized.
    ''' This allows RebuildColumns() to keep the column width constant when rebuilding the line.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InheritedVirtualListfast_ColumnWidthChanging(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangingEventArgs) Handles Me.ColumnWidthChanging

        ' Records that a width change has started, so that ColumnWidthChanged applies the minimum
        ' width only to changes preceded by this event.
        mblnisChanging = True
    End Sub

#End Region

#Region "EVENT ColumnWidthChanged"

    ''' <summary>
    ''' Function fired after the changing column width function is done.
    ''' The mblnisChanging variable is reset.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>

    Private Sub InheritedVirtualListfast_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles Me.ColumnWidthChanged

        ' Enforces a minimum column width of 20. Example: a drag down to 8 pixels ends at 20. The
        ' flag is reset before the width is set, so the correction does not apply the clamp a
        ' second time.
        Dim col As Integer = e.ColumnIndex
        Dim COL_MINWIDTH As Integer = 20

        If mblnisChanging = True Then

            mblnisChanging = False

            If Me.Columns.Item(col).Width < COL_MINWIDTH Then
                Me.Columns.Item(col).Width = COL_MINWIDTH
            End If

        End If

    End Sub

#End Region

#Region "Intercept CheckEvent for Switch "
    'Meant to be used by PortfolioList TOTAL selection
    Private Sub InheritedVirtualListfast_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles Me.ItemCheck

        ' While the total row is protected, any check change on the row at mintAlwaysSelect is
        ' forced to Unchecked.
        If TotalIncluded Then
            If e.Index = mintAlwaysSelect Then
                e.NewValue = CheckState.Unchecked
            End If
        End If

    End Sub
#End Region

#Region "Set List FPositioning of Fields of a Column"
    ''' <summary>
    ''' Saves column settings through frmScreenFieldsobj after GetValues has prepared it. If a
    ''' handler of GetColumnProperties supplies a column collection, those columns are saved and
    ''' field 1 of the first reply record is shown. Otherwise this list's own Columns are saved and
    ''' the raw reply is shown.
    ''' </summary>
    Private Sub SetListValues(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSaveSettings.Click
        Call GetValues()

        Dim strValues As String
        Dim alvwcolTemp As Windows.Forms.ListView.ColumnHeaderCollection = Nothing
        frmScreenFieldsobj.Visible = False
        frmScreenFieldsobj.ScreenId = _screenID
        frmScreenFieldsobj.DataForStocks = m_objDataForStocks
        frmScreenFieldsobj.SetLocalDatabaseConnections(objZalroro01Writer, objZalroro02Writer)
        frmScreenFieldsobj.FetchNSaveToZALRORO = _fetchFromSQLServer

        frmScreenFieldsobj.Visible = False
        ' The user id is passed on when there is no DataForStocks object or when _UserId is
        ' positive.
        If (m_objDataForStocks Is Nothing = True) Or (_UserId > 0) Then
            frmScreenFieldsobj.UserId = _UserId
        End If
        RaiseEvent GetColumnProperties(alvwcolTemp)
        If Not alvwcolTemp Is Nothing Then
            strValues = frmScreenFieldsobj.PersistInformation(alvwcolTemp)
            Dim lobjRecordHelper As New RecordSplitter.RecordHelper(strValues)
            MessageBox.Show(lobjRecordHelper.getField(0, 1), MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            strValues = frmScreenFieldsobj.PersistInformation(Me.Columns)
            MessageBox.Show(strValues, SAVE_SETTINGS_COLUMN, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        frmScreenFieldsobj = Nothing
        ' Any reply other than VB_SPACE_STRING, and also an EMPTY_STRING reply, turns auto-fit off
        ' and raises ColumnResizePositionComplete.
        If strValues <> VB_SPACE_STRING Or strValues = EMPTY_STRING Then
            IsAutoFitToColumn = False
            RaiseEvent ColumnResizePositionComplete()
        End If

    End Sub

    ''' <summary>
    ''' Opens the column-selection dialog modally with this control as owner. The parent is hidden
    ''' before the dialog is shown and is not made visible again in this method.
    ''' </summary>
    Public Sub mntSelectColumns_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call GetValues()
        frmScreenFieldsobj.ScreenId = _screenID
        frmScreenFieldsobj.DataForStocks = m_objDataForStocks
        If (m_objDataForStocks Is Nothing = True) Or (_UserId > 0) Then
            frmScreenFieldsobj.UserId = _UserId
        End If
        frmScreenFieldsobj.FetchNSaveToZALRORO = _fetchFromSQLServer
        Me.Parent.Visible = False
        ' Only for these screen ids does the dialog also receive this list's Columns through
        ' ColumnsForNetPosition.
        If (_screenID = 86) _
                        OrElse (_screenID = 9000) _
                        OrElse (_screenID = 911) _
                        OrElse (_screenID = 87) _
                        OrElse (_screenID = 88) _
                        OrElse (_screenID = 89) _
                        OrElse (_screenID = 90) _
                        OrElse _screenID = 2000 Then
            frmScreenFieldsobj.ColumnsForNetPosition = Me.Columns
        End If
        frmScreenFieldsobj.ShowInTaskbar = False
        frmScreenFieldsobj.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Fits every column, passes the fitted state to iUtilEMS, and saves the new layout through
    ''' SetListValues only when the user answers Yes. SetListValues is called with Nothing for
    ''' sender and e, which are not used by that method.
    ''' </summary>
    Public Sub mntSizeToFit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        FitToColumnAll()
        ilblnfittocolumnAll = True
        iUtilEMS.FitColumnAll(ilblnfittocolumnAll)
        Dim lstrMsgSelected As DialogResult
        lstrMsgSelected = MessageBox.Show(MSG_SELECTED_COLUMN, InheritedListConstants.RESIZE, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If lstrMsgSelected = DialogResult.Yes Then
            SetListValues(Nothing, Nothing)
        Else
        End If

    End Sub

#End Region


End Class
