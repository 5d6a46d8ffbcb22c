' Exports one or two list controls to a new Excel workbook or Word document through late-bound COM
' automation, and shows progress on the form while it runs. The caller sets the shared fields
' before the form loads. Load then orders the two lists by ControlIndex and picks their titles.
' The Export button starts a worker thread, and ToExcel or ToWord posts itself back to the UI
' thread, so the COM work and the progress delegates run there while the worker only polls. In
' every path the Finally block closes the form through ThreadStart, so each form instance performs
' one export.
Option Explicit On
Imports System.Threading
Imports CommonDialog.MyMessage
Imports GUI
Imports Infrastructure

Public Class frmExport
    ''' <summary>
    ''' Shared, so whatever the caller assigns here applies to every instance of the form; it is
    ''' typed after the export-name label in the Excel header row and in each Word title line.
    ''' </summary>
    Public Shared UserName As String = VariableNames.STR_EMPTY
    Public Shared FormName As String = VariableNames.STR_EMPTY

    '------------------------
    Public Shared ListViewCtl1 As Control
    ''' <summary>
    ''' Load may swap this with ListViewCtl1, so either one can end up exported first.
    ''' </summary>
    Public Shared ListViewCtl2 As Control
    ''' <summary>
    ''' Load fills these from the shared controls. The export methods set them to Nothing
    ''' afterwards, so a second export from the same instance would lack them.
    ''' </summary>
    Private LVCtl1 As Control
    Private LVCtl2 As Control
    Private LVTitle1 As String
    Private LVTitle2 As String
    ''' <summary>
    ''' Worker thread from the last Export click; Export click and form closing abort it.
    ''' </summary>
    Private th As Thread
    '--------------------------
    Private Delegate Sub DelControlStart(ByVal p0 As String)
    ''' <summary>
    ''' All four delegates share the one-string signature so Me.Invoke can pass the progress count,
    ''' increment or status text as a single argument.
    ''' </summary>
    Dim DelControlStart1 As New DelControlStart(AddressOf ControlStart)
    '----------
    Dim DelControlChange1 As New DelControlStart(AddressOf ControlChanged)
    '----------
    Dim DelRunThreadEnd1 As New DelControlStart(AddressOf RunThreadEnd)
    '----------
    Dim DelThreadStart1 As New DelControlStart(AddressOf ThreadStart)
    '----------
    Private Delegate Sub DelToExcel()
    Private Delegate Sub DelToWord()

#Region "New"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Swaps the Export button for the status label and progress bar. The string passed in is the
    ''' item count plus one and is converted implicitly when assigned to Maximum.
    ''' </summary>
    Private Sub ControlStart(ByVal s As String)
        btnExport.Visible = False
        btnExport.SendToBack()
        lblExportStatus.Visible = True
        lblExportStatus.BringToFront()
        pbar.BringToFront()
        pbar.Visible = True
        pbar.Value = 0
        pbar.Minimum = 0
        pbar.Maximum = s
    End Sub
    ''' <summary>
    ''' Called once per exported row with "1", so a list of 10 items takes the bar from 0 to 10 out
    ''' of 11.
    ''' </summary>
    Private Sub ControlChanged(ByVal s As String)
        pbar.Value += CInt(s)
    End Sub
    ''' <summary>
    ''' Only "Complete" (any case, trimmed) hides the progress controls. Any other text is shown in
    ''' an error message as the export type, and the form is closed.
    ''' </summary>
    Private Sub RunThreadEnd(ByVal s As String)
        If UCase(s).Trim() = "COMPLETE" Then
            lblExportStatus.Visible = False
            pbar.Visible = False
        Else
            CommonDialog.MyMessage.Show(STR_ERROR_EXPORT_DATA_FROM & FormName & STR_MID & s, GUI.Constants.MY_TITLE, Me.Text, CommonDialog.CustomDialogIcons.ciError)
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Despite its name, this only closes the form; both export methods call it from their Finally
    ''' blocks.
    ''' </summary>
    Private Sub ThreadStart(ByVal s As String)
        Me.Close()
    End Sub
    Private Sub ToExcel()
        ' The worker thread posts this same method to the UI thread and polls every 5 ms until it
        ' finishes. Because the body then runs on the owning thread, its Me.Invoke calls execute
        ' directly.
        If InvokeRequired Then
            Dim oResult As IAsyncResult = BeginInvoke(New DelToExcel(AddressOf ToExcel))
            While Not oResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            EndInvoke(oResult)
        Else
            Try
                Dim lstColumnHeader As ArrayList = New ArrayList
                ' Receives the first list's item count back from ExportListView through ByRef, not
                ' a column number; it later locates the second block.
                Dim CurCaptionCol As Short = 0
                Dim objExcel As Object = CreateObject(STR_EXCEL_APPLICATION)
                Dim objWB As Object = objExcel.Workbooks.Add()
                objWB.Windows(1).Caption = FormName
                Dim objCurSheet As Object = objWB.Worksheets(1)
                ' First header goes in row 2 and its data in rows 3 to 2+N, leaving row 1 for the
                ' title line written below.
                ExportListView(objCurSheet, LVCtl1, lstColumnHeader, 2, CurCaptionCol)
                ExportListViewData(objCurSheet, LVCtl1, 2)
                ' With two lists, hidden columns are removed only from each list's own rows,
                ' because the two blocks can hide different columns. Each list is cleared
                ' afterwards, so the whole-column delete below receives an empty list.
                If Not LVCtl2 Is Nothing Then
                    DeleteLVHeaderCells(objCurSheet, lstColumnHeader, 2, 2 + CurCaptionCol)
                    lstColumnHeader.Clear()
                    ' Example: with 10 items in the first list, this becomes 15. The second header
                    ' lands in row 15+2 = 17, its title in row 16, and rows 13 to 15 stay blank.
                    CurCaptionCol += 5
                    Dim aCol As Short = 0
                    ExportListView(objCurSheet, LVCtl2, lstColumnHeader, CurCaptionCol, aCol)
                    ExportListViewData(objCurSheet, LVCtl2, CurCaptionCol)
                    DeleteLVHeaderCells(objCurSheet, lstColumnHeader, CurCaptionCol, CurCaptionCol + aCol)
                    lstColumnHeader.Clear()
                End If
                ' Only does work for a single list, where hidden columns are deleted across the
                ' whole sheet, including row 1.
                DeleteLVHeaderColumns(objCurSheet, lstColumnHeader)

                objCurSheet.Cells(1, 1).Value = LVTitle1
                objCurSheet.Cells(1, 2).Value = STR_EXPORTNAME & UserName
                objCurSheet.Cells(1, 3).Value = STR_EXPORTDATE & Date.Now.ToString
                objCurSheet.Rows(1).Font.Bold = True
                objCurSheet.Rows(1).Font.Italic = True
                If Not LVCtl2 Is Nothing Then
                    objCurSheet.Cells(CurCaptionCol - 1, 1).Value = LVTitle2
                    objCurSheet.Rows(CurCaptionCol - 1).Font.Bold = True
                    objCurSheet.Rows(CurCaptionCol - 1).Font.Italic = True
                    LVCtl2 = Nothing
                End If
                ' Progress is hidden before Excel is shown. The Finally block still closes the
                ' form afterwards.
                Me.Invoke(DelRunThreadEnd1, "Complete")
                objCurSheet.Cells(3, 1).Select()
                objExcel.Visible = True
                objExcel.UserControl = True
                Dim objRange As Object = objCurSheet.UsedRange
                objRange.Columns.AutoFit()
                ' Marks the workbook as unchanged, so closing Excel does not prompt to save the
                ' exported data.
                objWB.Saved = True
                lstColumnHeader.Clear()
                lstColumnHeader = Nothing
                If System.Runtime.InteropServices.Marshal.IsComObject(objExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
                If System.Runtime.InteropServices.Marshal.IsComObject(objWB) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objWB)
                If System.Runtime.InteropServices.Marshal.IsComObject(objCurSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objCurSheet)
                LVCtl1 = Nothing
                objExcel = Nothing
                objWB = Nothing
                objCurSheet = Nothing
                GC.Collect()
            Catch ex As Exception
                ' Passes STR_EXCEL as the status text, so RunThreadEnd shows the error dialog and
                ' closes the form.
                Me.Invoke(DelRunThreadEnd1, StringLibarary.STR_EXCEL)
                Logger.WriteLog(STR_FILE_LOG & FormName & STR_MID & ex.Message.ToString)
            Finally
                Me.Invoke(DelThreadStart1, STR_FILE_BREAK)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes the header row for one list at row aRow and returns the item count through aCol.
    ''' Columns of width 0 get no header text; their 1-based indexes go into lstColumnHeader in
    ''' ascending order without duplicates, which the delete routines depend on.
    ''' </summary>
    Private Sub ExportListView(ByRef objCurSheet As Object, ByVal LV As Control, ByRef lstColumnHeader As ArrayList, ByVal aRow As Short, ByRef aCol As Short)
        Try
            Dim objLV As InheritedList.InheritedList = LV
            ' Counts above Short.MaxValue fail here, and the catch below rethrows that failure
            ' with only its message.
            Dim NumRows As Short = objLV.Items.Count()
            aCol = NumRows ' Luu lai gia tri cua Rows e vi ham ExportListViewData phai dung tren tung dong du lieu cua no
            Dim NumCols As Short = objLV.Columns.Count()
            ' Restarts the progress bar for each list, so with two lists the bar runs twice.
            Me.Invoke(DelControlStart1, CStr(NumRows + 1))
            For iCol As Short = 1 To NumCols ' Chi su dung 1 dong Header duy nhat
                'Xuat tieu de cua tung cot ra ( chi xuat ra cac column co Columns.Item().Width > 0
                If objLV.Columns.Item(iCol - 1).Width > 0 Then
                    objCurSheet.Cells(aRow, iCol).Value = objLV.Columns.Item(iCol - 1).Text
                Else
                    If Not lstColumnHeader.Contains(iCol) Then
                        lstColumnHeader.Add(iCol)
                    End If
                End If
            Next
            objCurSheet.Rows(aRow).Font.Size = 10
            objCurSheet.Rows(aRow).Interior.Color = System.Drawing.ColorTranslator.ToOle(Color.SlateGray)
            objCurSheet.Rows(aRow).Font.Color = System.Drawing.ColorTranslator.ToOle(Color.White)
            objCurSheet.Rows(aRow).Font.Name = FONT_TAHOMA
            objLV = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one row per item, starting below header row aRow. A cell is filled only when the item
    ''' has more than one subitem and the column index is within its subitems. Zero-width columns
    ''' are skipped, leaving blank cells that are removed later.
    ''' </summary>
    Private Sub ExportListViewData(ByRef objCurSheet As Object, ByVal LV As Control, ByVal aRow As Short)
        Try
            Dim objLV As InheritedList.InheritedList = LV
            Dim NumRows As Short = objLV.Items.Count()
            Dim NumColumns As Short = objLV.Columns.Count()
            Dim iRow As Short = aRow
            Dim Value As String
            For [iS] As Short = 0 To NumRows - 1
                iRow += 1
                objCurSheet.Rows(iRow).Font.Size = 8
                objCurSheet.Rows(iRow).Font.Name = FONT_TAHOMA
                Me.Invoke(DelControlChange1, CStr(1))
                For jS As Short = 0 To NumColumns - 1
                    If objLV.Columns.Item(jS).Width() > 0 Then
                        If objLV.Items.Item([iS]).SubItems.Count() > 1 AndAlso jS < objLV.Items.Item([iS]).SubItems.Count() Then ' Neu so Item lon hon 1 thi moi them moi
                            Value = objLV.Items.Item([iS]).SubItems.Item(jS).Text
                            objCurSheet.Cells(iRow, jS + 1).Value = Value
                            ' The colour is applied to the whole row, so the item's ForeColor
                            ' colours every cell in it.
                            objCurSheet.Rows(iRow).Font.Color = System.Drawing.ColorTranslator.ToOle(objLV.Items.Item([iS]).ForeColor())
                            ' The row is bolded when this value equals STR_FINAL_EXPORT after
                            ' trimming and upper-casing, or when the row's first cell is still
                            ' empty. An item with a blank first column is bolded for that reason.
                            If UCase(Trim(Value)) = STR_FINAL_EXPORT OrElse CStr(objCurSheet.Cells(iRow, 1).Text) = VariableNames.STR_EMPTY Then
                                objCurSheet.Rows(iRow).Font.Bold = True
                            End If

                            ' Numeric text containing a dot gets two decimals and other numeric
                            ' text none. For example, "12.5" shows as 12.50 and "7" as 7.
                            If IsNumeric(Value.Trim()) Then
                                If Value.IndexOf(".") > -1 Then
                                    objCurSheet.Cells(iRow, jS + 1).NumberFormat = "0.00"
                                Else
                                    objCurSheet.Cells(iRow, jS + 1).NumberFormat = "0"
                                End If
                            End If
                        End If
                    End If
                Next
            Next
            objLV = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Subtracts j because each earlier deletion shifts later columns left by one. For example,
    ''' hidden columns 2 and 5 delete column 2 first and then column 4, which was originally 5.
    ''' </summary>
    Private Sub DeleteLVHeaderColumns(ByRef objCurSheet As Object, ByVal lstColumnHeader As ArrayList)
        Dim iCount As Short = lstColumnHeader.Count() - 1
        For j As Short = 0 To iCount
            objCurSheet.Columns(CInt(lstColumnHeader.Item(j)) - j).Select()
            objCurSheet.Columns(CInt(lstColumnHeader.Item(j)) - j).Delete()
        Next
        lstColumnHeader.Clear()
        lstColumnHeader = Nothing
    End Sub
    ''' <summary>
    ''' Applies the same minus-j shift as DeleteLVHeaderColumns, but deletes only the cells from
    ''' iFirstRow to iLastRow in each hidden column, leaving the other list's block untouched.
    ''' </summary>
    Private Sub DeleteLVHeaderCells(ByRef objCurSheet As Object, ByVal lstColumnHeader As ArrayList, ByVal iFirstRow As Integer, ByVal iLastRow As Integer)
        For j As Integer = 0 To lstColumnHeader.Count() - 1
            Dim iCol As Integer = CInt(lstColumnHeader.Item(j)) - j
            objCurSheet.Range(objCurSheet.Cells(iFirstRow, iCol), objCurSheet.Cells(iLastRow, iCol)).Delete(-4159)
        Next
    End Sub
    Private Sub ToWord()
        ' Uses the same post-to-UI-thread and poll pattern as ToExcel.
        If InvokeRequired Then
            Dim oResult As IAsyncResult = BeginInvoke(New DelToWord(AddressOf ToWord))
            While Not oResult.IsCompleted
                Threading.Thread.Sleep(5)
            End While
            EndInvoke(oResult)
        Else
            Try
                Dim objWord As Object = CreateObject(STR_WORD_APPLICATION)
                objWord.Caption = FormName
                Dim objDocument As Object = objWord.Documents.Add()
                ' Empties the new document, so the first title is typed at its start.
                objDocument.Range.Delete()
                Dim objSelection As Object = objWord.Selection
                WriteTitle(objSelection, LVTitle1, False)
                ExportListView(objDocument, objSelection, LVCtl1)

                If Not LVCtl2 Is Nothing Then
                    ' Only the second title passes True, so the selection is moved with EndKey
                    ' before that title is typed.
                    WriteTitle(objSelection, LVTitle2, True)
                    ExportListView(objDocument, objSelection, LVCtl2)
                    LVCtl2 = Nothing
                End If
                Me.Invoke(DelRunThreadEnd1, "Complete")
                objWord.Visible = True
                objWord.Activate()
                If System.Runtime.InteropServices.Marshal.IsComObject(objSelection) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objSelection)
                If System.Runtime.InteropServices.Marshal.IsComObject(objWord) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objWord)
                If System.Runtime.InteropServices.Marshal.IsComObject(objDocument) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objDocument)
                LVCtl1 = Nothing
                objSelection = Nothing
                objWord = Nothing
                objDocument = Nothing
                GC.Collect()
            Catch ex As Exception
                ' "Word" is the status text, so RunThreadEnd reports the failure and closes the
                ' form.
                Me.Invoke(DelRunThreadEnd1, "Word")
                Logger.WriteLog(STR_ERROR_EXPORT_DATA_FROM & FormName & STR_MID & ex.Message.ToString)
            Finally
                Me.Invoke(DelThreadStart1, STR_FILE_BREAK)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Writes one bold italic line: the upper-cased title, the export-name label with UserName, and
    ''' the export-date label with the current time. It then resets bold and italic, so the table
    ''' text that follows is plain.
    ''' </summary>
    Private Sub WriteTitle(ByRef objSelection As Object, ByVal sTitle As String, Optional ByVal bMoveToEnd As Boolean = False)
        If bMoveToEnd Then
            objSelection.EndKey(6)
        End If
        objSelection.Font.Name = FONT_TAHOMA
        objSelection.Font.Size = 8
        objSelection.Font.Bold = 1
        objSelection.Font.Italic = True
        objSelection.TypeText(UCase(sTitle) & STR_MID & STR_EXPORTNAME & UserName & STR_MID & STR_EXPORTDATE & Date.Now.ToString)
        objSelection.TypeParagraph()
        objSelection.Font.Bold = 0
        objSelection.Font.Italic = False
    End Sub
    ''' <summary>
    ''' Builds a table at the current selection with one header row plus one row per item, and one
    ''' column for every list column including hidden ones. The zero-width columns are deleted after
    ''' filling, so cell indexes in the loops match list column indexes.
    ''' </summary>
    Private Sub ExportListView(ByRef objDocument As Object, ByRef objSelection As Object, ByVal LV As Control)
        Try
            Dim objLV As InheritedList.InheritedList = LV
            Dim NumColumns As Integer = 0
            NumColumns = objLV.Columns.Count()
            Dim NumRows As Integer = 0
            NumRows = objLV.Items.Count()
            Dim lstColumnHeader As ArrayList = New ArrayList
            Dim objRange As Object = objDocument.Range(objSelection.Range.Start, objSelection.Range.End)
            Dim objTable As Object = objDocument.Tables.Add(Range:=objRange, NumRows:=NumRows + 1, NumColumns:=NumColumns, DefaultTableBehavior:=1, AutoFitBehavior:=2)
            Me.Invoke(DelControlStart1, CStr(NumRows + 1))
            For j As Short = 1 To NumColumns
                If objLV.Columns.Item(j - 1).Width() > 0 Then
                    objTable.Cell(1, j).Range.Text = objLV.Columns.Item(j - 1).Text
                Else
                    lstColumnHeader.Add(j)
                End If
            Next
            Dim iRow As Short = 1
            For i As Short = 0 To NumRows - 1
                iRow += 1
                Me.Invoke(DelControlChange1, CStr(1))
                objTable.Rows(iRow).Range.Font.Name = FONT_TAHOMA
                objTable.Rows(iRow).Range.Font.Size = 8
                For k As Short = 0 To NumColumns - 1
                    If objLV.Columns.Item(k).Width() > 0 Then
                        ' Unlike the Excel path, this checks only that the item has more than one
                        ' subitem; the column index is not compared with the subitem count.
                        If objLV.Items.Item(i).SubItems.Count() > 1 Then
                            objTable.Cell(iRow, k + 1).Range.Text = objLV.Items.Item(i).SubItems.Item(k).Text
                            objTable.Rows(iRow).Range.Font.Color = System.Drawing.ColorTranslator.ToOle(objLV.Items.Item(i).ForeColor())
                            ' A row is bolded when a cell's trimmed, upper-cased text equals
                            ' STR_FINAL_EXPORT, or when the item's first subitem is empty.
                            If objLV.Items.Item(i).SubItems.Item(k).Text.Trim().ToUpper() = STR_FINAL_EXPORT OrElse objLV.Items.Item(i).SubItems.Item(0).Text = VariableNames.STR_EMPTY Then
                                objTable.Rows(iRow).Range.Font.Bold = True
                            End If
                        End If
                    End If
                Next
            Next
            ' Subtracting m accounts for the columns already removed to the left, as in
            ' DeleteLVHeaderColumns.
            For m As Short = 0 To lstColumnHeader.Count() - 1
                objTable.Columns(CInt(lstColumnHeader.Item(m)) - m).Delete()
            Next
            objTable.Rows(1).Range.Font.Bold = 1
            objTable.Rows(1).Range.Font.Name = FONT_TAHOMA
            objTable.Rows(1).Range.Font.Size = 8
            If System.Runtime.InteropServices.Marshal.IsComObject(objRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objRange)
            If System.Runtime.InteropServices.Marshal.IsComObject(objTable) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objTable)
            lstColumnHeader.Clear()
            lstColumnHeader = Nothing
            objLV = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Any earlier worker is aborted first. The Excel check comes second, so it decides the target
    ''' if both options were checked.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        If Not th Is Nothing Then
            th.Abort()
            th = Nothing
        End If
        If rbWord.Checked Then
            th = New Thread(New System.Threading.ThreadStart(AddressOf ToWord))
        End If
        If rbExcel.Checked Then
            th = New Thread(New System.Threading.ThreadStart(AddressOf ToExcel))
        End If
        th.Start()
    End Sub
    ''' <summary>
    ''' The Finally blocks close the form through ThreadStart while the worker is still polling for
    ''' the posted call, so that worker is aborted here rather than reaching EndInvoke.
    ''' </summary>
    Private Sub frmExport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not th Is Nothing Then
            th.Abort()
            th = Nothing
            GC.Collect()
        End If
    End Sub

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' ControlIndex 1 on the first shared control keeps the given order. Any other value,
            ' or a missing first control, swaps the two, so LVCtl1 can be Nothing only if
            ' ListViewCtl2 also is.
            If Not ListViewCtl1 Is Nothing AndAlso CInt(CType(ListViewCtl1, InheritedList.InheritedList).ControlIndex) = 1 Then
                LVCtl1 = ListViewCtl1
                LVCtl2 = ListViewCtl2
            Else
                LVCtl1 = ListViewCtl2
                LVCtl2 = ListViewCtl1
            End If
            If Not LVCtl1 Is Nothing Then
                LVTitle1 = CType(LVCtl1, InheritedList.InheritedList).Title
                ' An empty list title falls back to the form name, here and for the second list
                ' below.
                If LVTitle1.Trim = "" Then
                    LVTitle1 = FormName
                End If
            End If
            If Not LVCtl2 Is Nothing Then
                LVTitle2 = CType(LVCtl2, InheritedList.InheritedList).Title
                If LVTitle2.Trim = VariableNames.STR_EMPTY Then
                    LVTitle2 = FormName
                End If
            End If
        Catch ex As Exception
            ' Load errors are only logged. The form still opens, and the titles may stay unset.
            Logger.WriteLog(STR_FORM_LOAD_ERROR & ex.Message)
        End Try

    End Sub
End Class
