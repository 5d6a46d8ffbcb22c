' Converts string records into objects of a type compiled at run time and keeps them in the fast
' object list view, with search, cell reads, insert, remove and in-place update.
' EvaluateExpression builds two types from the column names and caches their fields and
' constructors: one has a typed field per column for ordinary rows, the other has untyped fields
' for a constants row. insertItem reuses that cached constructor and field array, so
' EvaluateExpression must have run first for the same column set. The cell readers and updaters
' look up fields by position on each object's own type. Insert, remove and update all take
' objLock, and they edit myListViewItemHash under its own lock so the item cache stays lined up
' with the model list.
Imports System.Collections
Imports System.Data
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports GUI.CommonDialog
Imports RecordSplitter
Imports System.Reflection
Imports System.Reflection.Emit
Imports Microsoft.VisualBasic.CallType
Imports System.Text
Imports System.CodeDom.Compiler
Imports Infrastructure
Imports FasTradeListview

Partial Public Class InheritedVirtualListfast
    Inherits FastObjectListView

    Private InDesignMode As Boolean
    Private IsHeaderColumnDoubleClick As Boolean
    Private IsColumnWidthChangingAllowed As Boolean
    Private IsColumnWidthChangedHandled As Boolean
    Private IsItemCheckAllowed As Boolean
    Private IsLabelEditAllowed As Boolean
    Private IndexOfLastRecordOfMaxID As Integer
    Private PreviousSortColumnIndex As Integer
    Private Shared MyBoldFont As Font
    Private ISScrolling As Boolean
    Private RetrieveQueryArrayColumnNames() As String
    ''' <summary>
    ''' Serialises insertItem, RemoveObjectAt and the SetModifiedValueToRecord methods, because they
    ''' share TemplateAbsractForDynamicList, myFieldInfos and the item cache.
    ''' </summary>
    Private objLock As New Object
    Private IsTotalRowVisible As Boolean
    Private myListViewItem As ListViewItem
    Private mylstLastListViewItem As ListViewItem
    Private LastSelectedIndex As Integer
    ''' <summary>
    ''' While False, the next EvaluateExpression call recompiles both generated types before it
    ''' builds a row.
    ''' </summary>
    Private IsDynamicListCreated As Boolean
    ''' <summary>
    ''' Shared builder for the generated source text; it is cleared before each of the two type
    ''' definitions is written.
    ''' </summary>
    Private sb As New StringBuilder
    Private MyAssembly As System.Reflection.Assembly
    Private MyAssemblyForConstants As System.Reflection.Assembly
    Private MyCompilerResults As CompilerResults
    Private MyDynamicListType As Type
    Private MyDynamicListTypeForConstantResult As Type
    Private MyDynamicListTypeConstructor As ConstructorInfo()
    Private MyDynamicListTypeConstructorForConstantResult As ConstructorInfo()
    ''' <summary>
    ''' Holds the most recently built ordinary row. Each EvaluateExpression or insertItem call
    ''' replaces it, so callers must keep the returned object rather than read this field later.
    ''' </summary>
    Private TemplateAbsractForDynamicList As Object
    Private TemplateAbsractForConstantList As Object
    ''' <summary>
    ''' Field i of the generated row type matches column i. The fill loops and MaxIdColumnIndex
    ''' depend on this positional match.
    ''' </summary>
    Private myFieldInfos As FieldInfo()
    Private MyFieldInfosForConstants As FieldInfo()

    ''' <summary>
    ''' Returns one row object per call. When pblnIsLast is True it returns the constants-type
    ''' object holding only the numeric cells; otherwise it returns the typed row. isFirst limits
    ''' the rebuild-and-retry on a failed field to one nested call, so a second failure is only
    ''' logged. Throws InvalidOperationException when generated source fails to compile.
    ''' </summary>
    Public Function EvaluateExpression(ByVal pstrRecord() As String, ByVal pstrColumnNames() As String, ByVal pintNoOfFieldToDeducted As Integer, Optional ByVal pblnIsLast As Boolean = False, Optional ByVal isFirst As Boolean = True) As Object
        ' DeclaredOnly keeps inherited members out of the field array, so the field indexes line
        ' up with the columns written into the source.
        Dim myBF As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.DeclaredOnly Or BindingFlags.InvokeMethod
        Dim memberslst As MemberInfo()
        Dim member As MemberInfo

        ' Compilation happens only once per column set. Clearing IsDynamicListCreated, as the
        ' retry paths below do, forces both types to be regenerated on the next call.
        If TemplateAbsractForDynamicList Is Nothing OrElse Not IsDynamicListCreated Then
            sb.Clear()
            sb.AppendLine(GetImportStatement())

            ' -1 means no column is named MaxIdColumnName, which turns off MaxID tracking in the
            ' fill loops. If several columns share that name, the last one wins.
            MaxIdColumnIndex = -1
            For lintIndex = 0 To pstrColumnNames.Length - 1
                If pstrColumnNames(lintIndex) = MaxIdColumnName Then MaxIdColumnIndex = lintIndex
                ' One field line is added per column, in column order. The fill loops index
                ' myFieldInfos by column position, so they rely on the fields coming back in that
                ' same order.
                sb.AppendLine("      Public _VariableNameHere_" & lintIndex.ToString & _
                              " As " & GetDataTypeAsString(pstrColumnNames(lintIndex)) & GetEndingStatement())
            Next
            sb.AppendLine(GetClosingStatement())

            ' The first compile fails fast with the text from GetErrorStatement, before any cached
            ' type fields are replaced.
            MyCompilerResults = CompileScript(sb.ToString)

            If MyCompilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException(GetErrorStatement())
            End If

            MyAssembly = MyCompilerResults.CompiledAssembly
            ' The generated type is looked up by the name that GetNamespaceStatement returns, so
            ' that name must match what the import and closing statements declare.
            MyDynamicListType = MyAssembly.GetType(GetNamespaceStatement())

            myFieldInfos = MyDynamicListType.GetFields(myBF)

            MyDynamicListTypeConstructor = MyDynamicListType.GetConstructors()

            ' The second type has one untyped field per column. It holds the constants row
            ' filled in the pblnIsLast branch.
            sb.Clear()
            sb.AppendLine(GetImportStatement())
            For lintIndex = 0 To pstrColumnNames.Length - 1
                sb.AppendLine("      Public _VariableNameHere_" & lintIndex.ToString & GetEndingStatement())
            Next
            sb.AppendLine(GetClosingStatement())

            MyCompilerResults = CompileScript(sb.ToString)

            If MyCompilerResults.Errors.HasErrors Then
                Throw New InvalidOperationException(GetErrorStatement())
            End If

            MyAssemblyForConstants = MyCompilerResults.CompiledAssembly
            MyDynamicListTypeForConstantResult = MyAssemblyForConstants.GetType(GetNamespaceStatement())

            MyFieldInfosForConstants = MyDynamicListTypeForConstantResult.GetFields(myBF)
            MyDynamicListTypeConstructorForConstantResult = MyDynamicListTypeForConstantResult.GetConstructors()
            ' The flag is set only after both compiles succeed, so a throw from the second compile
            ' leaves it False and the next call rebuilds both types.
            IsDynamicListCreated = True
        End If

        ' Cleared on every call, so after a constants call it maps only that record's numeric
        ' column indexes to their header texts.
        ColumnIndexCollection.Clear()

        If pblnIsLast = True Then
            'Creates an instance.
            TemplateAbsractForConstantList = MyDynamicListTypeConstructorForConstantResult(0).Invoke(Nothing)
            'Fill its fields here. 
            Try
                ' The loop runs over the constants type's fields. Record cells past the end of
                ' pstrRecord are skipped, so a short record leaves its trailing fields at Nothing.
                For lintIndex = 0 To MyFieldInfosForConstants.Length - 1
                    Try
                        If pstrRecord.Length > lintIndex Then
                            ' Only non-blank values that IsNumeric accepts are kept. For example,
                            ' "12.5" is stored and listed in ColumnIndexCollection, while "" or
                            ' "abc" leaves that field at Nothing and the column unlisted.
                            If pstrRecord(lintIndex).Trim.Length > 0 AndAlso IsNumeric(pstrRecord(lintIndex).Trim) Then
                                ColumnIndexCollection.Add(lintIndex, MyBase.Columns(lintIndex).Text.Trim)
                                ' The raw string is stored unchanged, because the constants type's
                                ' fields carry no declared type.
                                MyFieldInfosForConstants(lintIndex).SetValue(TemplateAbsractForConstantList, pstrRecord(lintIndex), BindingFlags.SetField, Nothing, Nothing)
                            End If
                        End If
                    Catch ex As Exception
                        Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & _
                                         " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & pstrRecord(lintIndex) & "")
                        Logger.WriteLog("Worning message is " & ex.Message)
                        Logger.WriteLog("Worning message is " & ex.StackTrace)
                        ' On the first failure the cached types are dropped and the whole call is
                        ' redone once with isFirst False. The loop then stops, and the nested
                        ' call's constants object is the one returned.
                        If isFirst = True Then
                            TemplateAbsractForDynamicList = Nothing
                            IsDynamicListCreated = False
                            TemplateAbsractForConstantList = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                            Exit For
                        End If
                    End Try
                Next
            Catch ex As Exception
                ' Errors outside the per-field handler turn into a Nothing result instead of
                ' propagating.
                Logger.WriteLog("Error message is " & ex.Message)
                Logger.WriteLog("Error message is " & ex.StackTrace)
                Return Nothing
            End Try
            Return TemplateAbsractForConstantList
        Else
            'Creates an instance.
            TemplateAbsractForDynamicList = MyDynamicListTypeConstructor(0).Invoke(Nothing)
            'Fill its fields here. 
            For lintIndex = 0 To myFieldInfos.Length - 1
                Try
                    ' Tracks the largest id seen. With MaxID = 100, the cell "120" passes 100 <=
                    ' 120 and sets MaxID to 120, while "90" leaves it alone. A cell that CDbl
                    ' cannot read falls to the general handler below.
                    If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lintIndex Then
                        If MaxID <= CDbl(pstrRecord(lintIndex)) Then MaxID = CLng(pstrRecord(lintIndex))
                    End If
                    ' String columns match the string cell and take it as is. Other columns need
                    ' GetValueForType to convert the text into the field's type.
                    If myFieldInfos(lintIndex).FieldType.ToString = pstrRecord(lintIndex).GetType.ToString Then
                        myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, pstrRecord(lintIndex), BindingFlags.SetField, Nothing, Nothing)
                    Else
                        ' Blank cells in non-string columns are skipped, so the field keeps its
                        ' default value, such as 0 or Date.MinValue.
                        If pstrRecord(lintIndex).Trim.Length > 0 Then
                            myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(pstrColumnNames(lintIndex), pstrRecord(lintIndex)), BindingFlags.SetField, Nothing, Nothing)
                        End If
                    End If
                Catch ex As System.ArgumentException
                    ' SetValue raises ArgumentException when the value does not fit the field
                    ' type, so the converted value is tried once more here. A failure in this
                    ' retry is not caught inside the loop.
                    myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(pstrColumnNames(lintIndex), pstrRecord(lintIndex)), BindingFlags.SetField, Nothing, Nothing)
                Catch ex As Exception
                    Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & _
                                     " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & pstrRecord(lintIndex))
                    Logger.WriteLog("Worning message is " & ex.Message)
                    Logger.WriteLog("Worning message is " & ex.StackTrace)
                    ' After the rebuild, the nested call fills TemplateAbsractForDynamicList with
                    ' a new instance of the regenerated type, and that instance is what the Return
                    ' below gives back.
                    If isFirst = True Then
                        TemplateAbsractForDynamicList = Nothing
                        IsDynamicListCreated = False
                        TemplateAbsractForConstantList = EvaluateExpression(pstrRecord, pstrColumnNames, pintNoOfFieldToDeducted, pblnIsLast, False)
                        Exit For
                    End If
                End Try
            Next
            Return TemplateAbsractForDynamicList
        End If
    End Function

    ''' <summary>
    ''' Converts a cell's text according to the type name that GetDataTypeAsString reports for the
    ''' column, and returns the text unchanged for any other type. For example, "42" in an IntValue
    ''' column becomes the Long 42. Text that CType cannot convert throws InvalidCastException to
    ''' the caller.
    ''' </summary>
    Private Function GetValueForType(ByVal pstrColumnName As String, ByVal pstrValue As String) As Object

        Dim lstrDataType As String
        Dim lobjFinalResult As Object
        lstrDataType = GetDataTypeAsString(pstrColumnName)
        If lstrDataType.Trim = Me.MType.NumericType.IntValue Then
            lobjFinalResult = CType(pstrValue, Long)
        ElseIf lstrDataType.Trim = Me.MType.NumericType.DateType Then
            lobjFinalResult = CType(pstrValue, Date)
        ElseIf lstrDataType.Trim = Me.MType.NumericType.DoubleType Then
            lobjFinalResult = CType(pstrValue, Double)
        Else
            lobjFinalResult = pstrValue
        End If
        Return lobjFinalResult
    End Function


    ''' <summary>
    ''' Returns the indexes of every row whose cell in pintColumnIndex matches pstrText, from
    ''' pintStartIndex onward. When nothing at all is in the list, it returns a zero-length Integer
    ''' array instead of Nothing.
    ''' </summary>
    Public Function FindTextMatchsInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer, Optional ByVal checkAll As Boolean = False) As Integer()
        If GetItemCount() > 0 Then
            ' With a total row, the search stops one row early so the total is never reported. For
            ' example, 10 items give an end index of 8.
            If TotalIncluded = True Then
                Return MyBase.FindMatchsInRange(pstrText, pintStartIndex, GetItemCount() - 2, Columns(pintColumnIndex))
            Else
                ' checkAll searches through FindMatchsInRangeNew over every object counted by
                ' GetItemCountNew, instead of the GetItemCount range.
                If checkAll = True Then
                    Return MyBase.FindMatchsInRangeNew(pstrText, pintStartIndex, GetItemCountNew - 1, Columns(pintColumnIndex))
                Else
                    Return MyBase.FindMatchsInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If

            End If
        Else
            ' This branch handles GetItemCount reporting zero while Objects still holds entries.
            If GetItemCountNew() > 0 Then
                If checkAll = True Then
                    Return MyBase.FindMatchsInRangeNew(pstrText, pintStartIndex, GetItemCountNew - 1, Columns(pintColumnIndex))
                Else
                    Return MyBase.FindMatchsInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If
            Else
                Dim lobjArrayList As New ArrayList
                ' ArrayList.ToArray with GetType(Integer) yields an Integer() of length zero.
                Return lobjArrayList.ToArray(GetType(Integer))
            End If
        End If
    End Function

    ''' <summary>
    ''' Searches an explicit range in one column and returns the first matching index, or -1 when
    ''' GetItemCount is zero.
    ''' </summary>
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintEndIndex As Integer, ByVal pintColumnIndex As Integer) As Integer
        If GetItemCount() > 0 Then
            Return FindMatchInRange(pstrText, pintStartIndex, pintEndIndex, Columns(pintColumnIndex))
        Else
            Return -1
        End If
    End Function


    <System.ComponentModel.Category("InheritedVirtualListFast"), _
     System.ComponentModel.Description("Searches the entire range, total row included of not taken into consideration."), _
    System.ComponentModel.DefaultValue(GetType(Integer), "-1")> _
    Public Function FindTextMatchInRange(ByVal pstrText As String, ByVal pintStartIndex As Integer, ByVal pintColumnIndex As Integer, Optional ByVal checkAll As Boolean = False) As Integer
        If GetItemCount() > 0 Then
            If TotalIncluded = True Then
                Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 2, Columns(pintColumnIndex))
            Else
                If checkAll = True Then
                    Return FindMatchInRangeNew(pstrText, pintStartIndex, GetItemCountNew - 1, Columns(pintColumnIndex))
                Else
                    Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If
            End If
        Else
            If GetItemCountNew() > 0 Then
                If checkAll = True Then
                    Return FindMatchInRangeNew(pstrText, pintStartIndex, GetItemCountNew - 1, Columns(pintColumnIndex))
                Else
                    Return FindMatchInRange(pstrText, pintStartIndex, GetItemCount() - 1, Columns(pintColumnIndex))
                End If

            Else
                Return -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Counts by walking the whole Objects collection, so the cost grows with the number of
    ''' objects.
    ''' </summary>
    Public Function GetItemCountNew() As Integer
        Dim lintLoop As Integer = 0
        For Each lobjValueOfLast5 In Objects
            lintLoop += 1
        Next
        Return lintLoop
    End Function

    ''' <summary>
    ''' Reads cell pintSubItemIndex of the model at pintItemIndex by field position and returns the
    ''' value as a String. A negative index or a missing model gives Nothing.
    ''' </summary>
    Public Function GetItemAt(ByVal pintItemIndex As Integer, ByVal pintSubItemIndex As Integer) As String
        Dim lstrValue As String = ""
        If pintItemIndex > -1 Then
            Dim lobjObjectTemp = Me.GetModelObject(pintItemIndex)
            If Not lobjObjectTemp Is Nothing Then
                ' GetFields here uses the default flags, so only public fields are indexed, in the
                ' order the type reports them.
                Dim myFieldInfos1 As FieldInfo() = lobjObjectTemp.GetType().GetFields()
                Return myFieldInfos1(pintSubItemIndex).GetValue(lobjObjectTemp)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same positional read as GetItemAt, but the model comes from GetModelObjectNew.
    ''' </summary>
    Public Function GetItemAtNew(ByVal pintItemIndex As Integer, ByVal pintSubItemIndex As Integer) As String
        Dim lstrValue As String = ""
        If pintItemIndex > -1 Then
            Dim lobjObjectTemp = MyBase.GetModelObjectNew(pintItemIndex)
            If Not lobjObjectTemp Is Nothing Then
                Dim myFieldInfos1 As FieldInfo() = lobjObjectTemp.GetType().GetFields()
                Return myFieldInfos1(pintSubItemIndex).GetValue(lobjObjectTemp)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Positional field read on an object the caller already holds. A Nothing object or a negative
    ''' index returns Nothing.
    ''' </summary>
    Public Function GetValueOfObjectAt(ByRef pobjDynamicObject As Object, ByVal pintSubItemIndex As Integer) As String
        If Not pobjDynamicObject Is Nothing Then
            If pintSubItemIndex > -1 Then
                Dim myFieldInfos1 As FieldInfo() = pobjDynamicObject.GetType().GetFields()
                Return myFieldInfos1(pintSubItemIndex).GetValue(pobjDynamicObject)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes the model at pintIndex and keeps the item cache aligned. myListViewItemHash holds
    ''' items starting at IndexOfFirstCachedItem, so with a start of 50 and 20 cached items, index
    ''' 55 drops cache slot 5, while index 75 leaves the cache untouched.
    ''' </summary>
    Public Sub RemoveObjectAt(ByVal pintIndex As Integer)
        SyncLock objLock
            Dim lintIndex As Integer
            lintIndex = pintIndex - IndexOfFirstCachedItem
            If pintIndex >= IndexOfFirstCachedItem AndAlso pintIndex < IndexOfFirstCachedItem + myListViewItemHash.Count Then
                SyncLock myListViewItemHash
                    myListViewItemHash.RemoveAt(lintIndex)
                End SyncLock
            End If
            MyBase.RemoveObjectAt(pintIndex)
            ' The remembered last-retrieved index is cleared when it names the removed row.
            If pintIndex = lastRetrieveVirtualItemIndex Then lastRetrieveVirtualItemIndex = -1
            ' Grouped views are rebuilt and repainted, child controls included, so the groups
            ' reflect the removal.
            If ShowGroups Then
                BuildList(False)
                Me.Invalidate(True)
            End If
        End SyncLock
    End Sub
    ''' <summary>
    ''' Builds a typed row from lstrResult with the cached generated type, appends it to the model,
    ''' and returns True only when the data source filter accepts it. Column types are looked up by
    ''' header text. Failures are logged, with no recompile.
    ''' </summary>
    Public Function insertItem(ByVal lstrResult() As String) As Boolean
        Dim loblField As FieldInfo
        Dim lblnInsertOrNot As Boolean
        SyncLock objLock
            TemplateAbsractForDynamicList = MyDynamicListTypeConstructor(0).Invoke(Nothing)
            'Fill its fields here. 
            For lintIndex = 0 To myFieldInfos.Length - 1
                Try
                    ' Updates MaxID with the same rule as EvaluateExpression. For example, MaxID 7
                    ' and the cell "9" give 9.
                    If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lintIndex Then
                        If MaxID <= CDbl(lstrResult(lintIndex)) Then MaxID = CLng(lstrResult(lintIndex))
                    End If
                    If myFieldInfos(lintIndex).FieldType.ToString = lstrResult(lintIndex).GetType.ToString Then
                        myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, lstrResult(lintIndex))
                    Else
                        If lstrResult(lintIndex).Trim.Length > 0 Then
                            myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(Columns(lintIndex).Text, lstrResult(lintIndex)))
                        End If
                    End If

                Catch ex As System.ArgumentException
                    myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(Columns(lintIndex).Text, lstrResult(lintIndex)))
                Catch ex As Exception
                    Logger.WriteLog("Insert item exception = " & ex.Message)
                    Logger.WriteLog("Insert item exception = " & ex.StackTrace)
                End Try
            Next
            ' The object is added whether or not it passes the filter, so a rejected row stays in
            ' the model but gets no cached item.
            AddObject(TemplateAbsractForDynamicList)
            If DirectCast(VirtualListDataSource, FastObjectListDataSource).CheckFilter(TemplateAbsractForDynamicList) = True Then
                SyncLock myListViewItemHash
                    lblnInsertOrNot = True
                    ' The new item goes to the front of the cache, at slot 0.
                    myListViewItemHash.Insert(0, MakeListViewItem(TemplateAbsractForDynamicList))
                End SyncLock
                If ShowGroups Then
                    Dim lStopWatch As New Stopwatch()
                    lStopWatch.Start()
                    BuildList(False)
                    Me.Invalidate(True)
                    lStopWatch.Stop()
                End If
            End If
        End SyncLock
        Return lblnInsertOrNot
    End Function

    ''' <summary>
    ''' Builds a row from records(pintRecordIndex) of the RecordHelper, row 5 by default. Without
    ''' pstrColumnNames, types come from the column headers and MaxID is tracked. With
    ''' pstrColumnNames, types come from those names and MaxID is not touched.
    ''' </summary>
    Public Function insertItem(ByVal lobjRecordHelper As RecordHelper, Optional ByVal pintRecordIndex As Integer = 5, Optional ByVal pstrColumnNames() As String = Nothing) As Boolean
        Dim loblField As FieldInfo
        Dim lblnInsertOrNot As Boolean
        SyncLock objLock
            TemplateAbsractForDynamicList = MyDynamicListTypeConstructor(0).Invoke(Nothing)
            'Fill its fields here. 
            If pstrColumnNames Is Nothing Then
                For lintIndex = 0 To myFieldInfos.Length - 1
                    Try
                        If MaxIdColumnIndex > -1 AndAlso MaxIdColumnIndex = lintIndex Then
                            If MaxID <= CDbl(lobjRecordHelper.records(pintRecordIndex)(lintIndex)) Then MaxID = CLng(lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        End If
                        If myFieldInfos(lintIndex).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(lintIndex).GetType.ToString Then
                            myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(lintIndex).Trim.Length > 0 Then
                                myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(pintRecordIndex)(lintIndex)))
                            End If
                        End If
                    Catch ex As System.ArgumentException
                        Logger.WriteLog("field " & myFieldInfos(lintIndex).Name.ToString & " field type " & myFieldInfos(lintIndex).FieldType.ToString & " does not match with data " & lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        ' After logging the type mismatch, the converted value is tried once. A
                        ' failure in this retry escapes the loop and the lock.
                        myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(pintRecordIndex)(lintIndex)))
                    Catch ex As Exception
                        Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        Logger.WriteLog("Insert item exception 1 = " & ex.Message)
                        Logger.WriteLog("Insert item exception 1 = " & ex.StackTrace)
                    End Try
                Next
            Else
                ' When names are supplied, the fill has no MaxID step; otherwise it is the same
                ' positional conversion as the first branch.
                For lintIndex = 0 To myFieldInfos.Length - 1
                    Try
                        If myFieldInfos(lintIndex).FieldType.ToString = lobjRecordHelper.records(pintRecordIndex)(lintIndex).GetType.ToString Then
                            myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        Else
                            If lobjRecordHelper.records(pintRecordIndex)(lintIndex).Trim.Length > 0 Then
                                myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(pstrColumnNames(lintIndex), lobjRecordHelper.records(pintRecordIndex)(lintIndex)))
                            End If
                        End If

                    Catch ex As System.ArgumentException
                        Logger.WriteLog("field " & myFieldInfos(lintIndex).Name.ToString & " field type " & myFieldInfos(lintIndex).FieldType.ToString & " does not match with data " & lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        myFieldInfos(lintIndex).SetValue(TemplateAbsractForDynamicList, Me.GetValueForType(pstrColumnNames(lintIndex), lobjRecordHelper.records(pintRecordIndex)(lintIndex)))
                    Catch ex As Exception
                        Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & lobjRecordHelper.records(pintRecordIndex)(lintIndex))
                        Logger.WriteLog("Insert item exception 2 = " & ex.Message)
                        Logger.WriteLog("Insert item exception 2 = " & ex.StackTrace)
                    End Try
                Next
            End If
            AddObject(TemplateAbsractForDynamicList)
            ' This overload rebuilds groups while it still holds the cache lock, and it logs how
            ' long BuildList took.
            If DirectCast(VirtualListDataSource, FastObjectListDataSource).CheckFilter(TemplateAbsractForDynamicList) = True Then
                With OLVGroups
                    SyncLock myListViewItemHash
                        lblnInsertOrNot = True
                        myListViewItemHash.Insert(0, MakeListViewItem(TemplateAbsractForDynamicList))
                        If ShowGroups Then
                            Dim lStopWatch As New Stopwatch()
                            lStopWatch.Start()
                            BuildList(False)
                            Me.Invalidate()
                            lStopWatch.Stop()
                            Logger.WriteLog("BuildList " & lStopWatch.ElapsedMilliseconds.ToString & " taken to perform the total row " & " item count is " & GetItemCount().ToString())
                        End If
                    End SyncLock
                End With
            End If
        End SyncLock
        Return lblnInsertOrNot
    End Function

    ''' <summary>
    ''' Overwrites the fields of the existing model at pintIndexOfRecord with records(5) of the
    ''' RecordHelper. It does nothing when no model exists at that index, and it does not repaint.
    ''' </summary>
    Public Sub SetModifiedValueToRecord(ByVal lobjRecordHelper As RecordHelper, ByVal pintIndexOfRecord As Integer)
        SyncLock objLock
            Dim lintIndex As Integer
            Dim lFielfInfo As FieldInfo()
            Dim lobjObjectTemp = Me.GetModelObject(pintIndexOfRecord)
            If Not lobjObjectTemp Is Nothing Then
                ' Replaces the shared myFieldInfos with this object's public fields, so later
                ' insertItem calls use this array.
                myFieldInfos = lobjObjectTemp.GetType().GetFields()
                For lintIndex = 0 To myFieldInfos.Length - 1
                    Try
                        If myFieldInfos(lintIndex).FieldType.ToString = lobjRecordHelper.records(5)(lintIndex).GetType.ToString Then
                            myFieldInfos(lintIndex).SetValue(lobjObjectTemp, lobjRecordHelper.records(5)(lintIndex))
                        Else
                            ' Blank cells in non-string fields are skipped here too, so the model
                            ' keeps its previous value for them.
                            If lobjRecordHelper.records(5)(lintIndex).Trim.Length > 0 Then
                                myFieldInfos(lintIndex).SetValue(lobjObjectTemp, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(5)(lintIndex)))
                            End If
                        End If
                    Catch ex As System.ArgumentException
                        myFieldInfos(lintIndex).SetValue(lobjObjectTemp, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(5)(lintIndex)))
                    Catch ex As Exception
                        Logger.WriteLog("Modification error " & ex.Message)
                        Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & _
                                        " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & lobjRecordHelper.records(5)(lintIndex))
                    End Try
                Next
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Same in-place update as SetModifiedValueToRecord, but the model is taken from
    ''' GetModelObjectNew.
    ''' </summary>
    Public Sub SetModifiedValueToRecordNew(ByVal lobjRecordHelper As RecordHelper, ByVal pintIndexOfRecord As Integer)
        SyncLock objLock
            Dim lintIndex As Integer
            Dim lFielfInfo As FieldInfo()
            Dim lobjObjectTemp = MyBase.GetModelObjectNew(pintIndexOfRecord)
            If Not lobjObjectTemp Is Nothing Then
                ' This also replaces the shared myFieldInfos.
                myFieldInfos = lobjObjectTemp.GetType().GetFields()
                For lintIndex = 0 To myFieldInfos.Length - 1
                    Try
                        If myFieldInfos(lintIndex).FieldType.ToString = lobjRecordHelper.records(5)(lintIndex).GetType.ToString Then
                            myFieldInfos(lintIndex).SetValue(lobjObjectTemp, lobjRecordHelper.records(5)(lintIndex))
                        Else
                            If lobjRecordHelper.records(5)(lintIndex).Trim.Length > 0 Then
                                myFieldInfos(lintIndex).SetValue(lobjObjectTemp, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(5)(lintIndex)))
                            End If
                        End If
                    Catch ex As System.ArgumentException
                        myFieldInfos(lintIndex).SetValue(lobjObjectTemp, Me.GetValueForType(Columns(lintIndex).Text, lobjRecordHelper.records(5)(lintIndex)))
                    Catch ex As Exception
                        Logger.WriteLog("Modification error " & ex.Message)
                        Logger.WriteLog("" & myFieldInfos(lintIndex).Name.ToString & " field " & _
                                        " type is " & myFieldInfos(lintIndex).FieldType.ToString & " for data " & lobjRecordHelper.records(5)(lintIndex))
                    End Try
                Next
            End If
        End SyncLock
    End Sub

End Class
