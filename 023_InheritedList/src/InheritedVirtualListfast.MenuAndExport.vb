' Supplies the list's right-click menu and its export features: resizing columns to header or
' content, checking or unchecking rows, collapsing groups, copying selected rows, opening a
' colour-settings dialog and saving column settings through a column-selection form that is never
' shown. cmPersistInfo_Opening rebuilds the menu each time it opens from flags such as
' _IsScreenFields and _ShowCheckAll, and can merge the parent form's context menu into it once.
' SaveToTextFile asks for a file name and then either fills a workbook through Excel COM
' automation or writes a separator-delimited text file. GetAllRecordCommaSepratedSring builds a
' similar string from checked rows only. Columns with zero width count as hidden and are skipped
' by every copy and export path, and both export paths raise RefreshListView before reading rows.
Imports System.Text
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Imports MyColorConfiguration
Imports GUI.Constants
Imports Utilities.Constants

Imports Infrastructure

Partial Public Class InheritedVirtualListfast
    Inherits FasTradeListview.FastObjectListView
#Region "Manage Columns Order and Width"
    Private columnHelper As Utilities.UtilitiesHelper.UtilityEMS
    ''' <summary>
    ''' Handed to frmScreenFields in SaveColumnsettingsWithoutOpenForm.
    ''' </summary>
    Private _FetchNSaveToZALRORO As Boolean
    Private _DataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' When True, cmPersistInfo_Opening hides most items and returns before the per-flag visibility
    ''' and the menu rebuild.
    ''' </summary>
    Private _IsScreenFields As Boolean
    ''' <summary>
    ''' When True, cmPersistInfo_Opening shows the Save Settings item; when False, it hides it.
    ''' </summary>
    Private _DisableSaveSettings As Boolean
    Private _ShowFitToHeader As Boolean
    Private _ShowCheckAll As Boolean
    Private _ShowUnCheckAll As Boolean
    Private _ShowStockCode As Boolean
    ''' <summary>
    ''' Set to True once the parent form's menu has been merged in. From then on,
    ''' cmPersistInfo_Opening returns right after syncing the toggle-collapse state, so the merged
    ''' items are not cleared and the form menu is not merged a second time.
    ''' </summary>
    Private _ISRightClickOptionVisibleForSaveListviewcolor As Boolean
    ''' <summary>
    ''' Cleared when the column-selection form closes.
    ''' </summary>
    Private _frmScreenFields As Boolean
    Private _strInfo1 As String
    Private _strInfo2 As String
    Private _strInfo3 As String

    ''' <summary>
    ''' Sizes every visible column to its header and passes the True flag to iUtilEMS.FitHeaderAll.
    ''' It then asks the R_ResizeColumnMessage question, and only a Yes answer goes on to
    ''' SetListValues.
    ''' </summary>
    Public Sub mntFitToHeader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FitToHeaderDataAll()
        ilblnfittoheaderdataAll = True
        iUtilEMS.FitHeaderAll(ilblnfittoheaderdataAll)

        Dim result As DialogResult = MessageBox.Show(XCProjectStringResource.R_ResizeColumnMessage, GUI.Constants.MY_CAPTION, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If (result = DialogResult.Yes) Then

            SetListValues(Nothing, Nothing)
        Else
            Return
        End If
    End Sub
    ''' <summary>
    ''' Columns are resized to their content only while the menu item is unchecked. Zero-width
    ''' columns are left alone so that hidden columns stay hidden, because AutoResize would give
    ''' them a width.
    ''' </summary>
    Public Sub FitToColumnAll()
        Me.SizeToFitGrid()
        If Not Me.mntFitToColumnAll.Checked Then
            For iCtr As Integer = 0 To Me.Columns.Count - 1
                If Me.Columns(iCtr).Width > 0 Then
                    Me.Columns(iCtr).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same pass as FitToColumnAll, but it sizes each visible column to its header text and does
    ''' not depend on any menu item's checked state.
    ''' </summary>
    Public Sub FitToHeaderDataAll()
        Me.SizeToFitGrid()

        For iCtr As Integer = 0 To Me.Columns.Count - 1
            If Me.Columns(iCtr).Width > 0 Then
                Me.Columns(iCtr).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Runs the column-selection form's load and save steps without displaying it. The parent
    ''' container is hidden for the duration, so Me.Parent must not be Nothing.
    ''' </summary>
    Public Sub SaveColumnsettingsWithoutOpenForm()

        Dim frmScreenFields As New frmScreenFields()
        'Setting Properties/ Information before loading of Column Selection form

        frmScreenFields.ScreenId = Me._ScreenId
        frmScreenFields.DataForStocks = Me._DataForStocks


        ' UserId is passed on only when _UserId is greater than zero; otherwise it is not set
        ' here.
        If frmScreenFields Is Nothing Or Me._UserId > 0 Then
            frmScreenFields.UserId = Me._UserId
        End If

        frmScreenFields.FetchNSaveToZALRORO = _FetchNSaveToZALRORO

        Me.Parent.Visible = False

        ' The condition is true when _ScreenId is one of 86, 9000, 911, 87, 88, 89, 90 or 2000,
        ' and only then does the form receive this list's columns. For 88, the And chain is False,
        ' so Not makes it True. For 5, every inequality holds, Not makes it False, and 5 is not
        ' 2000.
        If Not (Me._ScreenId <> 86 _
            AndAlso Me._ScreenId <> 9000 _
            AndAlso Me._ScreenId <> 911 _
            AndAlso Me._ScreenId <> 87 _
            AndAlso Me._ScreenId <> 88 _
            AndAlso Me._ScreenId <> 89 _
            AndAlso Me._ScreenId <> 90) OrElse Me._ScreenId = 2000 Then

            frmScreenFields.ColumnsForNetPosition = Me.Columns

        End If
        ' The Load handler is called directly, before the save, because the form is never shown
        ' and so its Load event never fires.
        frmScreenFields.frmScreenFields_Load(Nothing, Nothing)

        frmScreenFields.SaveColumnsWithoutopenForm()

        ' Raised while the parent is still hidden, before visibility is restored.
        RaiseEvent ColumnResizePositionComplete()

        Me.Parent.Visible = True
    End Sub

    Private m_frmScreenFields As frmScreenFields
    ''' <summary>
    ''' Creates a new form only when none exists or the last one was disposed. RemoveHandler before
    ''' AddHandler keeps a single FormClosing subscription.
    ''' </summary>
    Private Sub pShowScreenFieldsForm()
        If m_frmScreenFields Is Nothing OrElse m_frmScreenFields.IsDisposed Then
            m_frmScreenFields = New frmScreenFields
            RemoveHandler m_frmScreenFields.FormClosing, AddressOf frmScreenFields_FormClosing
            AddHandler m_frmScreenFields.FormClosing, AddressOf frmScreenFields_FormClosing
        End If

    End Sub

    ''' <summary>
    ''' Restores the parent, raises ColumnResizePositionComplete and drops the reference, so the
    ''' next pShowScreenFieldsForm call builds a fresh form.
    ''' </summary>
    Private Sub frmScreenFields_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Me.Parent.Visible = True
        _frmScreenFields = False
        RaiseEvent ColumnResizePositionComplete()

        m_frmScreenFields = Nothing
    End Sub

    ''' <summary>
    ''' When TotalIncluded is set, the last row is left out. With 10 items, rows 0 to 8 are checked;
    ''' without it, rows 0 to 9 are. With TotalIncluded and a single item, iMaxrow is -1 and nothing
    ''' is checked.
    ''' </summary>
    Private Sub mntCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.GetItemCount > 0 Then
            Dim iMaxrow As Integer
            If Me.TotalIncluded Then
                iMaxrow = Me.GetItemCount - 2
            Else
                iMaxrow = Me.GetItemCount - 1
            End If

            For index As Integer = 0 To iMaxrow
                Me.CheckObject(Me.GetModelObject(index))
            Next


        End If
    End Sub

    ''' <summary>
    ''' Mirrors mntCheckAll_Click, using the same row range, including the exclusion of the last row
    ''' when TotalIncluded is set.
    ''' </summary>
    Private Sub mntUnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.GetItemCount > 0 Then
            Dim iMaxrow As Integer
            If Me.TotalIncluded Then
                iMaxrow = Me.GetItemCount - 2
            Else
                iMaxrow = Me.GetItemCount - 1
            End If

            For index As Integer = 0 To iMaxrow
                Me.UncheckObject(Me.GetModelObject(index))
            Next
        End If
    End Sub
    ''' <summary>
    ''' Every group takes the menu item's Checked state, so all groups end up collapsed or all
    ''' expanded together.
    ''' </summary>
    Private Sub mntToggleCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For Index As Integer = 0 To Me.OLVGroups.Count - 1
            Me.OLVGroups(Index).Collapsed = Me.mntToggleCollapse.Checked
        Next

    End Sub
#End Region

    ''' <summary>
    ''' The toggle-collapse item is synced to the first group's state before the early return, so
    ''' this still happens after a merge.
    ''' </summary>
    Private Sub cmPersistInfo_Opening(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmPersistInfo.Opening
        Me.mntToggleCollapse.Visible = Me.ShowGroups
        If Me.ShowGroups Then
            If Me.OLVGroups.Count > 0 Then
                Me.mntToggleCollapse.Checked = Me.OLVGroups(0).Collapsed
            End If
        End If

        'Setting Visibility of common items for all screen on Context Menu of Listview
        If _ISRightClickOptionVisibleForSaveListviewcolor Then
            Return
        End If

        ' Baseline visibility: in screen-fields mode only fit-to-column and the column chooser
        ' remain, and copy and select-all are hidden in every mode.
        Dim blnIsScreenfields As Boolean = _IsScreenFields

        mntListviewColorSettings.Visible = Not blnIsScreenfields

        mntSaveSettings.Visible = Not blnIsScreenfields

        Me.mntFitToHeader.Visible = Not blnIsScreenfields

        Me.mntFitToColumnAll.Visible = True
        Me.mntColumnChooser.Visible = True
        Me.mntCheckAll.Visible = Not blnIsScreenfields

        mntSaveSettings.Visible = Not blnIsScreenfields

        Me.mntUnCheckAll.Visible = Not blnIsScreenfields

        Me.ctxCheckAll.Visible = Not blnIsScreenfields
        Me.ctxUncheckAll.Visible = Not blnIsScreenfields
        Me.ctxToggleCollapse.Visible = Not blnIsScreenfields
        Me.mntCopy.Visible = False
        Me.mntSelectAll.Visible = False

        If blnIsScreenfields Then
            Return
        End If

        ' Past this point, visibility comes from the individual flags and overrides the baseline
        ' set above.
        mntSaveSettings.Enabled = True
        Me.mntFitToHeader.Enabled = True
        mntSaveSettings.Visible = _DisableSaveSettings
        Me.mntFitToHeader.Visible = _ShowFitToHeader
        mntFitToColumnAll.Visible = True
        mntColumnChooser.Visible = True
        mntCheckAll.Visible = _ShowCheckAll
        mntSaveSettings.Visible = _DisableSaveSettings
        mntUnCheckAll.Visible = _ShowUnCheckAll

        mntShowGridLines.Visible = True

        'Set Visibility for Checkboxes related Context menus.
        Dim isEnableCheckbox As Boolean = False

        ' Checkbox-related items appear only when CheckBoxes and MultiSelect are both on and the
        ' list has at least one item.
        If Me.CheckBoxes = False Then
            isEnableCheckbox = False
        ElseIf Me.CheckBoxes AndAlso Me.MultiSelect AndAlso Me.Items.Count > 0 Then
            isEnableCheckbox = True
        End If

        Me.ctxCheckAll.Visible = isEnableCheckbox
        Me.ctxUncheckAll.Visible = isEnableCheckbox
        Me.ctxToggleCollapse.Visible = isEnableCheckbox


        Me.mntListviewColorSettings.Visible = _ShowListviewColorSetting

        ' The menu is cleared and refilled on each opening, and the order of the AddRange and Add
        ' calls below fixes the order of the items.
        Me.cmPersistInfo.Items.Clear()

        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntListviewColorSettings, Me.mntShowGridLines, Me.mntSaveSettings, Me.mntFitToHeader, Me.mntCheckAll, Me.mntUnCheckAll, Me.mntFitToColumnAll, Me.mntColumnChooser})

        Me.cmPersistInfo.Items.Add(Me.ctxCheckAll)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.ctxUncheckAll, Me.ctxToggleCollapse, Me.mntToggleCollapse})

        Me.cmPersistInfo.Items.Add(Me.mntCopy)
        Me.cmPersistInfo.Items.AddRange(New System.Windows.Forms.ToolStripMenuItem() {Me.mntSelectAll})

        ' The select-all caption depends on whether the list shows checkboxes.
        If Me.CheckBoxes Then
            Me.mntSelectAll.Text = X0066_S_SelectAllCheckbox
        Else
            Me.mntSelectAll.Text = X0067_S_SelectAllSymbol
        End If


        If Me.FindForm IsNot Nothing Then
            If Me.ContextMenuStrip IsNot Nothing Then
                If Me.FindForm.ContextMenuStrip IsNot Nothing Then
                    If Me.FindForm.ContextMenuStrip.Items.Count > 0 Then
                        Dim objTSprf As New System.Windows.Forms.ToolStripSeparator

                        Me.cmPersistInfo.Items.Add(objTSprf)
                        Me.cmPersistInfo.AllowMerge = True

                        ' Adds the form's menu items after the separator. The flag set next makes
                        ' later openings skip the Clear call, which would otherwise drop the
                        ' merged items.
                        System.Windows.Forms.ToolStripManager.Merge(Me.FindForm.ContextMenuStrip, Me.cmPersistInfo)
                        _ISRightClickOptionVisibleForSaveListviewcolor = True
                    End If
                End If
            End If
        End If

        Me.ContextMenuStrip = Me.cmPersistInfo

    End Sub


#Region "Copy to Clipboard"

    ''' <summary>
    ''' Each selected item becomes one line: every cell in a visible column is followed by
    ''' MY_CHAR_VERT_TAB, and the line ends with MY_CHAR_NEW_LINE. For cells "A", "B", "C" with the
    ''' middle column at width 0, the line is A, separator, C, separator, newline.
    ''' </summary>
    Private Sub mntCopy_Click()
        Try

            Dim copySelected As StringBuilder, index As Short

            If Me.Items.Count > 0 Then
                copySelected = New StringBuilder()

                For Each lstItem As System.Windows.Forms.ListViewItem In Me.SelectedItems
                    For index = 0 To CShort(lstItem.SubItems.Count - 1)
                        If Me.Columns(index).Width > 0 Then
                            copySelected.Append(lstItem.SubItems(index).Text + MY_CHAR_VERT_TAB)
                        End If
                    Next
                    copySelected.Append(MY_CHAR_NEW_LINE)
                Next

                ' Passing True asks the clipboard to keep the text after the application exits.
                Clipboard.SetDataObject(copySelected.ToString(), True)

            End If
        Catch ex As System.Exception
            ' Any failure is reported to the user and is not rethrown.
            MessageBox.Show(X0043_S_RunTimeEror & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private _ShowListviewColorSetting As Boolean

    ''' <summary>
    ''' Read by cmPersistInfo_Opening to show or hide the colour-settings item.
    ''' </summary>
    Public Property ShowListviewColorSetting() As Boolean
        Set(ByVal value As Boolean)

            _ShowListviewColorSetting = value
        End Set
        Get

            Return _ShowListviewColorSetting
        End Get
    End Property
    ''' <summary>
    ''' The settings are keyed by the containing form's name, with the search screen mapped to
    ''' SearchScreen_Caption. If the container is not a Form, the CType throws and the error is
    ''' shown in a message box.
    ''' </summary>
    Public Sub mntListviewColorSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim colorsinfo As ColorInfoCollection
            Dim frmName As String = CType(MyBase.GetContainerControl, Form).Name
            If frmName = SCREEN_CAPTION_SEARCH_SCREEN Then
                frmName = SearchScreen_Caption
            End If
            colorsinfo = ListColorController.GetInfo(frmName)
            Dim frmListviewColorSettings As New frmListviewColorSettings

            frmListviewColorSettings.csitMain.UserId = Me._UserId
            frmListviewColorSettings.csitMain.SetColorController = ListColorController
            frmListviewColorSettings.csitMain.CollectionCount = colorsinfo.Count
            frmListviewColorSettings.csitMain.ColorInfoCollection = colorsinfo
            frmListviewColorSettings.ShowInTaskbar = False
            frmListviewColorSettings.csitMain.ColorInfo = Nothing
            frmListviewColorSettings.csitMain.FormId_ForListViewColoring = ListColorController.GetFormID_FromFormName(frmName)

            frmListviewColorSettings.csitMain.CalledFromUserSettings = False
            frmListviewColorSettings.csitMain.ColumnArray = Me.GetColumnHeaders
            frmListviewColorSettings.StartPosition = FormStartPosition.CenterParent
            frmListviewColorSettings.BackColor = Me.BackColor
            frmListviewColorSettings.ShowDialog()
            ' Set after the modal dialog closes, whatever the user chose in it.
            IsChangeColorSetting = True


        Catch ex As Exception
            MessageBox.Show(X0043_S_RunTimeEror & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "ExportToTextFile"

    ''' <summary>
    ''' RaiseEvent runs first so the handler can refresh the list before anything is read. The
    ''' optional flag suppresses only the header line of the text export.
    ''' </summary>
    Public Sub SaveToTextFile(Optional ByVal pblnSkipHeader As Boolean = False)
        RaiseEvent RefreshListView()

        Dim objWriter As StreamWriter = Nothing, _
            sfd As New SaveFileDialog, _
            desc As New StringBuilder, _
            strFileName As String
        Try
            Try
                ' The window title is offered as the default file name; failing to read it leaves
                ' the dialog's name empty.
                sfd.FileName = Me.TopLevelControl.Text
            Catch ex As Exception
                ' do nothing
            End Try

            sfd.AddExtension = True
            sfd.DefaultExt = X0049_S_CSV_Extention
            sfd.Filter = X0037_S_CSV_Extention
            sfd.InitialDirectory = Application.StartupPath
            ' Cancelling the dialog ends the export with nothing written.
            If sfd.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

        Catch ex As Exception
            Logger.WriteLog(X0013_S_GetSaveFile & ex.Message)
        End Try

        Try
            If sfd.CheckPathExists Then

                Me.Cursor = Cursors.WaitCursor
                strFileName = sfd.FileName
                ' A file name containing X0046_S_SavingLOG takes the Excel automation path; any
                ' other name gets the delimited text writer.
                If strFileName.Contains(X0046_S_SavingLOG) Then
                    Try
                        ' Excel runs hidden while the sheet is filled and is made visible only
                        ' after the workbook is saved.
                        Dim ExcelApp As Object = New Excel.Application
                        ExcelApp = New Excel.Application
                        ExcelApp.Visible = False

                        Dim oBook As Object
                        oBook = ExcelApp.Workbooks.Add
                        Dim sheet = oBook.Worksheets(1)
                        sheet.Name = TopLevelControl.Text
                        RaiseEvent RefreshListView()
                        Me.BuildList()

                        ' Headers go in row 1, and visible columns are packed to the left. With
                        ' widths 50, 0 and 80, the headers land in sheet columns 1 and 2.
                        Dim prevColCount As Integer = 0
                        For Each colheader As ColumnHeader In Me.Columns

                            If colheader.Width > 0 Then
                                sheet.Cells(1, prevColCount + 1) = colheader.Text
                                sheet.Cells(1, prevColCount + 1).Font.Bold = True
                                prevColCount += 1
                            End If

                        Next
                        Me.BuildList()

                        ' Item i is written to sheet row i + 1, below the header. prevcount starts
                        ' at 2 and cells use prevcount - 1, so the first visible column lands in
                        ' sheet column 1.
                        For i As Integer = 1 To Me.Items.Count

                            Dim backcolour As Object = System.Drawing.ColorTranslator.ToOle(Me.Items(i - 1).ForeColor)

                            Dim prevcount As Integer = 2
                            For j As Integer = 2 To Me.Columns.Count + 1
                                Dim objclmheader As ColumnHeader = Me.Columns(j - 2)

                                If objclmheader.Width > 0 Then
                                    Try

                                        sheet.Cells(i + 1, prevcount - 1) = Replace("'" & RemoveFormatting(Me.Items(i - 1).SubItems(j - 2).Text), vbCr, String.Empty)

                                    Catch ex As Exception
                                        Logger.WriteLog("Exeption for ExportingToExcel :")


                                    End Try
                                    sheet.Cells(i + 1, prevcount - 1).Value = Me.Items(i - 1).SubItems(j - 2).Text
                                    ' Each cell's font colour is the row's ForeColor, converted to
                                    ' an OLE colour.
                                    sheet.Cells(i + 1, prevcount - 1).Font.Color = backcolour

                                    prevcount = prevcount + 1
                                End If

                            Next

                        Next
                        sheet.columns.autofit()
                        sheet.rows.autofit()

                        ' Saved in the xlOpenXMLWorkbook format. Any error in this branch is only
                        ' logged, not shown to the user.
                        oBook.SaveAs(strFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)

                        MessageBox.Show(X0044_S_SaveAs & strFileName, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ExcelApp.Visible = True
                    Catch ex As Exception
                        Logger.WriteLog(X0045_S_ExcelError & ex.Message & ex.StackTrace)
                    End Try
                Else
                    ' Append is False, so an existing file is overwritten.
                    objWriter = New StreamWriter(strFileName, False)

                    ' The header line joins visible column titles with MY_CHAR_VERT_TAB and strips
                    ' MY_CHAR_NEW_LINE from them. When checkboxes are on and _ShowStockCode is
                    ' False, column 0 is left out, matching the row loop below.
                    If pblnSkipHeader = False Then
                        For Each objColumn As ColumnHeader In Me.Columns
                            If objColumn.Width > 0 Then
                                If desc.Length > 0 Then
                                    desc.Append(MY_CHAR_VERT_TAB)
                                End If

                                If Me.CheckBoxes AndAlso _ShowStockCode = False Then
                                    If objColumn.Index = 0 Then

                                        Continue For
                                    End If
                                    desc.Append(objColumn.Text)
                                Else
                                    desc.Append(objColumn.Text)
                                End If
                            End If
                        Next
                        objWriter.WriteLine(desc.ToString.Replace(MY_CHAR_NEW_LINE, MY_CHAR_None))
                    End If
                    ' The builder is emptied so it can be reused for each data row.
                    desc.Remove(0, desc.Length)

                    For index As Integer = 0 To Me.Items.Count - 1
                        Dim lstViewItem As System.Windows.Forms.ListViewItem = Me.Items(index)
                        For i As Integer = 0 To lstViewItem.SubItems.Count - 1
                            If Me.Columns(i).Width > 0 Then
                                If i = 0 AndAlso Me.CheckBoxes AndAlso _ShowStockCode = False Then
                                    Continue For
                                End If
                                Dim strValue As String
                                strValue = lstViewItem.SubItems(i).Text
                                desc.Append(Replace(strValue.Trim(), MY_CHAR_VERT_TAB, MY_CHAR_None))
                                ' On any row, an empty first kept cell
                                ' still gets a tab, so the later cells stay in their columns. For
                                ' cells "" and "5", the row is written as tab, 5, tab; without
                                ' this line it would be 5, tab.
                                If desc.Length = 0 Then
                                    desc.Append(MY_CHAR_VERT_TAB)
                                    Continue For
                                End If
                                ' Every kept cell is followed by MY_CHAR_VERT_TAB, so each row
                                ' ends with a trailing tab. An empty first cell gets its tab from
                                ' the check above.
                                If desc.Length > 0 Then
                                    desc.Append(MY_CHAR_VERT_TAB)
                                End If
                            End If

                        Next
                        objWriter.WriteLine(desc.ToString)
                        desc.Remove(0, desc.Length)
                    Next

                    desc = Nothing

                    objWriter.Flush()
                    objWriter.Close()
                    ' Cleared so the Finally block does not close the writer a second time.
                    objWriter = Nothing

                    Me.Cursor = Cursors.Default

                    MessageBox.Show(X0041_S_SaveAs & strFileName, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = Cursors.WaitCursor
                    ' Mid from Length - 2 for 3 characters takes the last three characters of the
                    ' name, so "a.xyz" gives "xyz". An XLS name is opened with My_Excel_Command,
                    ' falling back to My_Notpad_Command if the Shell call throws.
                    If Mid(strFileName, strFileName.Length - 2, 3).ToUpper = My_Char_XLS.ToUpper Then
                        Try
                            Shell(My_Excel_Command & """" & strFileName & """", AppWinStyle.MinimizedFocus)
                        Catch ex As Exception
                            Shell(My_Notpad_Command & """" & strFileName & """", AppWinStyle.NormalFocus)
                        End Try
                    ElseIf Mid(strFileName, strFileName.Length - 2, 3).ToUpper = X0035_S_CSV_Extention.ToUpper Then
                        Shell(My_Notpad_Command & """" & strFileName & """", AppWinStyle.NormalFocus)
                    End If
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(X0043_S_RunTimeEror & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default

            If objWriter IsNot Nothing Then
                objWriter.Close()
            End If
        End Try


    End Sub


    ''' <summary>
    ''' Only checked rows are included. Rows are separated by MY_CHAR_NEW_LINE and cells by
    ''' MY_CHAR_VERT_TAB, and no separator follows the last cell or row. Checked rows ("x", "y") and
    ''' ("z") around an unchecked row give x, separator, y, newline, z.
    ''' </summary>
    Public Function GetAllRecordCommaSepratedSring() As String
        Dim desc As StringBuilder

        RaiseEvent RefreshListView()

        desc = New System.Text.StringBuilder

        Try

            Me.Cursor = Cursors.WaitCursor
            desc.Clear()


            For index As Integer = 0 To Me.Items.Count - 1
                Dim lstViewItem As System.Windows.Forms.ListViewItem = Me.Items(index)
                Dim blnFirstCell As Boolean = True
                For i As Integer = 0 To lstViewItem.SubItems.Count - 1
                    If Me.Columns(i).Width > 0 Then
                        If i = 0 AndAlso Me.CheckBoxes AndAlso _ShowStockCode = False Then
                            'this is for checkboxes clumn when shows unchecked 
                            Continue For
                        End If
                        ' An unchecked row leaves at its first kept cell, so it adds nothing, not
                        ' even a line break.
                        If lstViewItem.Checked = False Then
                            Exit For
                        End If


                        ' A new line is started at the first kept cell of each checked row, unless
                        ' nothing has been written yet.
                        If blnFirstCell Then
                            blnFirstCell = False
                            If desc.Length > 0 Then desc.Append(MY_CHAR_NEW_LINE)
                        Else
                            ' The cell separator also depends on the builder being non-empty. If
                            ' the first written row starts with an empty cell, no separator
                            ' follows it, and the next cell starts the text.
                            If desc.Length > 0 Then desc.Append(MY_CHAR_VERT_TAB)
                        End If

                        desc.Append((Replace(lstViewItem.SubItems(i).Text, MY_CHAR_VERT_TAB, MY_CHAR_None)))


                    End If
                Next


            Next
            Return desc.ToString()

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' On failure, the error is shown and an empty string is returned; Finally resets the
            ' cursor in both outcomes.
            MessageBox.Show("An Exeption comes" & ex.Message, MY_TITLE, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return String.Empty
        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Function

#End Region

End Class
