' Lists saved formulas and lets the user search, add, edit and delete them, either through HTTP
' requests or through a local store, depending on FetchNSaveValueToZALRORO. Find copies the name
' box and back-office id into the strMyField/strMyValue arrays. In remote mode RequestData sends
' them and the ShowData callback, ShowResponse, fills the list and dctFormula. In local mode a
' lazily built ScreenSQL turns a WHERE-style criteria string into list contents. Add and Edit open
' a modal formula builder that shares dctFormula; its SaveLocal and Cancel events return to
' SaveData and ClearDataFromPanel, which refresh the list and detach those handlers.
Imports Constants
Imports System.Collections.Generic
Imports Utilities
Imports GUI
Imports RecordSplitter
Imports Infrastructure
Imports CommonDialog

Imports System.Data.SqlClient
Imports Infrastructure.Logger
Imports LoginBackOfficeIdControl.User

Public Class frmListFormula
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


#End Region

    ''' <summary>
    ''' Parallel field/value arrays with five slots each. CreateSearchCriteria fills slots 0 and 1
    ''' on every Find. The remote delete overwrites slot 0 with the Id field before its request, and
    ''' the Find that follows restores it.
    ''' </summary>
    Private strMyField(4) As String
    Private strMyValue(4) As String
    ''' <summary>
    ''' Built on the first local Find and then reused for the life of the form.
    ''' </summary>
    Private objScreenSQL As LocalDb.ScreenSQL
    Private objConF As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Fallback widths indexed by column position, read by GenerateColumnProperties only for
    ''' columns whose width is zero.
    ''' </summary>
    Private intColWidth() As Integer
    Private frmMultiLeg As MultiLegMW.frmFormulaBuilder
    ''' <summary>
    ''' Formula cache keyed by formula name, created on first fill and passed to the builder dialog
    ''' as dctFormulaColl.
    ''' </summary>
    Public dctFormula As Dictionary(Of String, MultiLegMW.struFormula)
    ''' <summary>
    ''' Passed to RequestData as the completion callback, and reused by ShowResponse to marshal
    ''' itself onto the UI thread.
    ''' </summary>
    Private ShowData As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf ShowResponse


    Private Sub frmListFormula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Enter anywhere on the form runs Find.
        Me.AcceptButton = cmdFind

        ' LoginDetails and FetchNSaveToZALRORO must be set before the Find call below, because the
        ' first Find reads them.
        ctlBackOfficeId.LoginDetails = LoginDetails
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_FORMULA
        ctlInheritedList.FetchNSaveToZALRORO = FetchNSaveValueToZALRORO
        ' The list control raises GetColumnProperties when it needs headers, and
        ' GenerateColumnProperties answers through its ByRef argument.
        AddHandler ctlInheritedList.GetColumnProperties, AddressOf GenerateColumnProperties
        ctlBackOfficeId.Focus()
        ' The first Find runs with an empty name box, so only the back-office id can narrow the
        ' initial list.
        cmdFind_Click(cmdFind, EventArgs.Empty)
        InheritFormsFonts(pnlSearch, 8.25D)

    End Sub

    ''' <summary>
    ''' Clones the live headers into a throwaway ListView so widths can be changed without touching
    ''' the displayed columns. Example: column 2 with width 0 and intColWidth(2) = 120 becomes 120;
    ''' if intColWidth(2) is 0 it stays at 0.
    ''' </summary>
    Public Sub GenerateColumnProperties(ByRef pobjColHeader As ListView.ColumnHeaderCollection)
        Dim objLView As New ListView
        Try
            For Each objColX As ColumnHeader In ctlInheritedList.Columns
                objLView.Columns.Add(objColX.Clone)
            Next
            For Each objColumns As ColumnHeader In objLView.Columns
                If objColumns.Width = 0 Then
                    If intColWidth(objColumns.Index) > 0 Then objColumns.Width = intColWidth(objColumns.Index)
                End If
            Next
            ' The caller's collection is replaced only here, so a failure earlier in the Try
            ' leaves it as it was passed in.
            pobjColHeader = objLView.Columns

            For Each obj As ColumnHeader In objLView.Columns
                ' Logs each header's text and width, separated by a carriage return.
                WriteLog(obj.Text + Chr(13) + CStr(obj.Width))
            Next
        Catch ex As Exception
            WriteLog("Error with column header references. Screen will pick up default ScreenConstants instead.")
        End Try

    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim strDisplayResponse As String
        Try
            CreateSearchCriteria()
            ' Remote mode fills the list from the ShowData callback, not from this method.
            If FetchNSaveValueToZALRORO = False Then
                Cursor = Cursors.WaitCursor
                RequestData(UserConstants.URL_LIST_Formula, strMyField, strMyValue, False, ShowData, False, "")
            Else
                strDisplayResponse = ""
                Try
                    If objScreenSQL Is Nothing Then
                        ' Created with the user id and screen id. GetDatabaseConnection is wired
                        ' so ScreenSQL obtains its connection through this form.
                        objScreenSQL = New LocalDb.ScreenSQL(LoginDetails.UserId, CType(ScreenConstants.SCREEN_LIST_FORMULA, Integer), gSQLDef, gSQLWhereClause)
                        AddHandler objScreenSQL.GetDatabaseConnection, AddressOf GetDatabaseConnection
                    End If
                    ' The criteria string comes from GetSearchCriteria, and FullData is then
                    ' loaded into the cleared list.
                    objScreenSQL.ProcessHeaderData(GetSearchCriteria(), Nothing)
                    strDisplayResponse = objScreenSQL.FullData
                    ctlInheritedList.Clear()
                    ctlInheritedList.SetMessage(strDisplayResponse)

                Catch ex As Exception
                    WriteLog("cmdFind_Click: " & ex.Message)
                    ' The displayed response is still empty if the failure happened before
                    ' FullData was read.
                    MyMessage.Show("POP error : Display Response is " & strDisplayResponse, AppName, Text, CustomDialogIcons.Information)
                End Try
            End If
        Catch ex As Exception
            ' The cursor is reset here and again after the Try, so it returns to default on both
            ' paths.
            Cursor = Cursors.Default
            MyMessage.Show("Error: An error has occured. " & ex.Message & ". Please try again later.", AppName, Text, CustomDialogIcons.Information)
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Handles a remote list response. Record 0 carries a status: field 0 greater than 0 means an
    ''' error whose text is in field 1. Example: a status of 3 shows field 1's message and leaves
    ''' the list untouched, while 0 fills the list and the cache.
    ''' </summary>
    Private Sub ShowResponse(ByVal strfromHTTP As String)
        Dim objRecord As RecordHelper

        ' Off the UI thread, the same delegate is posted with BeginInvoke and polled every 5 ms
        ' until the UI thread has run it.
        If Me.InvokeRequired Then
            Dim x As IAsyncResult = Me.BeginInvoke(ShowData, New Object() {strfromHTTP})
            While (Not x.IsCompleted)
                Threading.Thread.Sleep(5)
            End While
            Me.EndInvoke(x)
        Else
            ' Serializes overlapping responses so two fills of the list and dictionary do not
            ' interleave.
            SyncLock Me
                Try
                    objRecord = New RecordSplitter.RecordHelper(strfromHTTP)
                    ' A non-numeric status makes CInt throw, and the response is then only logged.
                    If CInt(objRecord.getField(0, 0)) > 0 Then
                        MyMessage.Show(objRecord.getField(0, 1), AppName, Text, CustomDialogIcons.Information)
                    Else
                        ctlInheritedList.SetMessage(objRecord)
                        FillDictionaryData(objRecord)
                    End If
                Catch ex As Exception
                    WriteLog("Get Formulas Error: " & ex.Message)
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Treats records from index 5 onward as formula rows. The cache only grows: existing keys are
    ''' updated and nothing is removed here.
    ''' </summary>
    Public Sub FillDictionaryData(ByRef pobjRecordHelper As RecordHelper)
        If dctFormula Is Nothing Then
            dctFormula = New Dictionary(Of String, MultiLegMW.struFormula)
        End If
        For i As Integer = 5 To pobjRecordHelper.records.Length() - 1
            ' Each row has its own Try, so a bad row (for example a non-numeric Id) skips only
            ' that row.
            Try
                Dim struFormula As New MultiLegMW.struFormula
                Dim strFormula As String = pobjRecordHelper.getFieldByName(i, "FormulaName", 1)
                ' Rows with a blank or whitespace FormulaName are ignored.
                If Not String.IsNullOrWhiteSpace(strFormula) Then
                    If Not dctFormula.ContainsKey(strFormula) Then
                        struFormula.intFormulaId = CInt(pobjRecordHelper.getFieldByName(i, "Id", 1))
                        struFormula.strFormulaName = pobjRecordHelper.getFieldByName(i, "FormulaName", 1)
                        struFormula.strFormula = pobjRecordHelper.getFieldByName(i, "CommandString", 1)
                        struFormula.strUser = pobjRecordHelper.getFieldByName(i, "UsBackOfficeId", 1)
                        struFormula.strFormulaDesc = pobjRecordHelper.getFieldByName(i, "FormulaDescription", 1)
                        dctFormula.Add(struFormula.strFormulaName, struFormula)
                    Else
                        ' For a name already cached, command, user and description are refreshed,
                        ' while Id and name stay as first seen.
                        dctFormula.Item(strFormula).strFormula = pobjRecordHelper.getFieldByName(i, "CommandString", 1)
                        dctFormula.Item(strFormula).strUser = pobjRecordHelper.getFieldByName(i, "UsBackOfficeId", 1)
                        dctFormula.Item(strFormula).strFormulaDesc = pobjRecordHelper.getFieldByName(i, "FormulaDescription", 1)
                    End If
                End If
            Catch ex As Exception
                WriteLog("Error with fill dictionary.")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Slot 0 holds the trimmed, upper-cased name; slot 1 holds the sub-user back-office id from
    ''' the control.
    ''' </summary>
    Private Sub CreateSearchCriteria()
        strMyField(0) = Formula.f_Name
        strMyField(1) = Formula.f_UsBackOfficeid

        strMyValue(0) = txtFormulaName.Text.Trim.ToUpper
        strMyValue(1) = ctlBackOfficeId.SubUserBackOfficeId

    End Sub

    ''' <summary>
    ''' Builds the local filter. A clause is added only when its value is non-blank and not the
    ''' literal "Screen_List_Formula", and the value is quoted through GetSQLStringValue. Example:
    ''' name "abc" with a blank id gives one clause, "&lt;name field&gt; = &lt;quoted ABC&gt;". With
    ''' both values set, the two clauses are joined by " AND ".
    ''' </summary>
    Private Function GetSearchCriteria() As String
        Dim strSearchCriteria As String

        Dim sbSearchCriteria As New Text.StringBuilder
        Try
            sbSearchCriteria.Append("")
            If strMyValue(0).Trim <> "" And strMyValue(0).Trim <> "Screen_List_Formula" Then
                If sbSearchCriteria.Length > 0 Then sbSearchCriteria.Append(" AND")
                sbSearchCriteria.Append(strMyField(0))
                sbSearchCriteria.Append(" = ")
                sbSearchCriteria.Append(LocalDbUtility.GetSQLStringValue(strMyValue(0).Trim.ToUpper))
            End If
            If strMyValue(1).Trim <> "" And strMyValue(1).Trim <> "Screen_List_Formula" Then
                If sbSearchCriteria.Length > 0 Then sbSearchCriteria.Append(" AND ")
                sbSearchCriteria.Append(strMyField(1))
                sbSearchCriteria.Append(" = ")
                sbSearchCriteria.Append(LocalDbUtility.GetSQLStringValue(strMyValue(1).Trim.ToUpper))
            End If
            strSearchCriteria = sbSearchCriteria.ToString
        Catch ex As Exception
            WriteLog("Error: Create search criteria. " & ex.Message)
            ' Any failure yields an empty criteria string.
            strSearchCriteria = ""
        End Try
        Return strSearchCriteria
    End Function

    ''' <summary>
    ''' Event handler for ScreenSQL that hands back the shared gConU through the ByRef argument.
    ''' </summary>
    Private Sub GetDatabaseConnection(ByRef pobjConU As SqlConnection, ByVal pintUserId As Integer)
        Dim objFormula As New ZALRORO.FormulaLocal(gConF, LoginDetails.UserId)
        pobjConU = gConU
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' FormulaID -1 marks a new formula; SaveData checks Id = -1 to choose ADDFormula over
    ''' EditFormula.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            frmMultiLeg = New MultiLegMW.frmFormulaBuilder
            frmMultiLeg.LoadFromLocal = FetchNSaveValueToZALRORO
            frmMultiLeg.FormulaID = -1
            ' In local mode the builder also receives the stored formulas for this back-office id.
            If FetchNSaveValueToZALRORO Then
                Dim colFormulas As ArrayList
                Dim objFormula As New ZALRORO.FormulaLocal(objConF, LoginDetails.UserId)
                colFormulas = ZALRORO.FormulaLocal.GetFormulas(objConF, LoginDetails.UserBackOfficeId)
                frmMultiLeg.FormulaCollection = colFormulas
            End If
            frmMultiLeg.dctFormulaColl = dctFormula
            ' Handlers are added on each open; SaveData and ClearDataFromPanel remove them so
            ' repeated opens do not stack them.
            AddHandler frmMultiLeg.SaveLocal, AddressOf SaveData
            AddHandler frmMultiLeg.Cancel, AddressOf ClearDataFromPanel
            frmMultiLeg.ShowDialog()
        Catch ex As Exception
            MyMessage.Show(ex.Message, AppName, Text, CustomDialogIcons.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the builder from the selected row's named columns. A non-numeric Id or NoOfLegs makes
    ''' CInt throw, which is shown as a message.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Try
            frmMultiLeg = New MultiLegMW.frmFormulaBuilder
            If ctlInheritedList.SelectedIndices.Count > 0 Then
                WriteLog(ctlInheritedList.Items(ctlInheritedList.SelectedIndices().Item(0)).SubItems(1).Text)
                frmMultiLeg.LoadFromLocal = FetchNSaveValueToZALRORO
                frmMultiLeg.FormulaID = CInt(ctlInheritedList.GetSelectedValue("Id"))
                frmMultiLeg.FormulaName = ctlInheritedList.GetSelectedValue("FormulaName")
                frmMultiLeg.Formula = ctlInheritedList.GetSelectedValue("FormulaDescription")
                frmMultiLeg.NoOfLegs = CInt(ctlInheritedList.GetSelectedValue("NoOfLegs"))
                frmMultiLeg.BackOfficeId = ctlInheritedList.GetSelectedValue("UsBackOfficeId")
                If FetchNSaveValueToZALRORO Then
                    Dim colFormulas As ArrayList
                    Dim objFormula As New ZALRORO.FormulaLocal(objConF, LoginDetails.UserId)
                    colFormulas = ZALRORO.FormulaLocal.GetFormulas(objConF, LoginDetails.UserBackOfficeId)
                    frmMultiLeg.FormulaCollection = colFormulas
                End If
                frmMultiLeg.dctFormulaColl = dctFormula
                AddHandler frmMultiLeg.SaveLocal, AddressOf SaveData
                AddHandler frmMultiLeg.Cancel, AddressOf ClearDataFromPanel
                frmMultiLeg.ShowDialog()
            Else
                MyMessage.Show("Please select a row.", AppName, Text, CustomDialogIcons.Information)
            End If
        Catch ex As Exception
            MyMessage.Show(ex.Message, AppName, Text, CustomDialogIcons.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the form visible and re-runs Find through the button, so the normal click handler path
    ''' is used.
    ''' </summary>
    Public Sub RefreshList()
        Me.Visible = True
        cmdFind.PerformClick()
    End Sub

    ''' <summary>
    ''' Id -1 adds the formula and stamps CreatedBy with the current user; any other Id edits it.
    ''' The builder closes only on success, while the list is refreshed on both outcomes.
    ''' </summary>
    Private Sub SaveData(ByVal rstFormula As MultiLegMW.FormulaData)
        Dim objFormula As New ZALRORO.FormulaLocal(objConF, LoginDetails.UserId)
        Try
            If rstFormula.Id = -1 Then
                rstFormula.CreatedBy = CInt(LoginDetails.UserId)
                If ZALRORO.FormulaLocal.ADDFormula(objConF, rstFormula) Then
                    MyMessage.Show("Record added.", AppName, Text, CustomDialogIcons.Information)
                    frmMultiLeg.Close()
                Else
                    MyMessage.Show("Error: Unable to save record.", AppName, Text, CustomDialogIcons.Stop)
                End If
            Else
                If ZALRORO.FormulaLocal.EditFormula(objConF, rstFormula) Then
                    MyMessage.Show("Record edited.", AppName, Text, CustomDialogIcons.Information)
                    frmMultiLeg.Close()
                Else
                    MyMessage.Show("Error: Unable to save record.", AppName, Text, CustomDialogIcons.Stop)
                End If
            End If
            RefreshList()
        Catch ex As Exception
            WriteLog("Error: Save data. " & ex.Message)
            MyMessage.Show("Error: Unable to save record. " & ex.Message, AppName, Text, CustomDialogIcons.Stop)
        End Try
        ' Runs after success, failure or exception, detaching this form from the builder's events.
        RemoveHandler frmMultiLeg.SaveLocal, AddressOf SaveData
        RemoveHandler frmMultiLeg.Cancel, AddressOf ClearDataFromPanel
    End Sub

    ''' <summary>
    ''' An Id of 0 does nothing; a False result from DeleteFormula is reported as no records found.
    ''' </summary>
    Private Sub DeleteData(ByVal rintFormulaId As Integer)
        Try
            Dim objFormula As New ZALRORO.FormulaLocal(objConF, LoginDetails.UserId)
            If rintFormulaId <> 0 Then
                If ZALRORO.FormulaLocal.DeleteFormula(objConF, rintFormulaId) Then
                Else
                    MyMessage.Show("No Records Found", AppName, Text, CustomDialogIcons.Stop)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Cancel path of the builder: refreshes the list and detaches both handlers, as SaveData does.
    ''' </summary>
    Private Sub ClearDataFromPanel()
        RefreshList()
        RemoveHandler frmMultiLeg.SaveLocal, AddressOf SaveData
        RemoveHandler frmMultiLeg.Cancel, AddressOf ClearDataFromPanel
    End Sub

    Public ReadOnly Property ScreenId() As String
        Get
            Return ScreenConstants.SCREEN_LIST_FORMULA
        End Get
    End Property

    Private Sub frmListFormula_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    End Sub

    ''' <summary>
    ''' Re-runs Find after a column resize so the list is rebuilt with the new column properties.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        cmdFind_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Remote delete makes a synchronous RequestData call with no callback and reads the same
    ''' record-0 status as ShowResponse. Local delete passes the selected "Id" to DeleteData.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If FetchNSaveValueToZALRORO = False Then
                Cursor = Cursors.WaitCursor
                If ctlInheritedList.SelectedItems.Count > 0 Then
                    strMyField(0) = Formula.f_Id
                    ' Takes the Id from column 0 of the first selected row. A non-numeric value
                    ' throws into the outer Catch.
                    strMyValue(0) = CInt(Convert.ToInt32(ctlInheritedList.Items(ctlInheritedList.SelectedIndices.Item(0)).SubItems(0).Text))
                    Dim strResponse As String = RequestData(UserConstants.URL_DELETE_Formula, strMyField, strMyValue, False, Nothing, False, "")
                    Dim objRecord As New RecordSplitter.RecordHelper(strResponse)
                    If Convert.ToInt16(objRecord.getField(0, 0)) > 0 Then
                        Cursor = Cursors.Default
                        MyMessage.Show(objRecord.getField(0, 1), AppName, Text, CustomDialogIcons.Stop)
                    Else
                        ctlInheritedList.SetMessage(objRecord)
                    End If
                Else
                    Cursor = Cursors.Default
                    MyMessage.Show("No row is selected", AppName, Text, CustomDialogIcons.Stop)
                End If
            Else
                DeleteData(ctlInheritedList.GetSelectedValue("Id"))
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MyMessage.Show("Error: An error has occured. " & ex.Message & ". Please try again later.", AppName, Text, CustomDialogIcons.Stop)
        End Try
        Cursor = Cursors.Default
        ' Find always runs afterwards, which refreshes the list and restores the search slots the
        ' remote path overwrote.
        cmdFind_Click(New Object(), New EventArgs)
    End Sub

    ''' <summary>
    ''' Keeps only letters, digits and whitespace. Example: "AB-1 x" becomes "AB1 x". Setting Text
    ''' raises this handler again, but that pass finds nothing more to remove.
    ''' </summary>
    Private Sub txtFormulaName_TextChanged(sender As Object, e As EventArgs) Handles txtFormulaName.TextChanged
        Dim TB As System.Windows.Forms.TextBox = sender
        Dim oldText As String = TB.Text
        Dim newText As String = String.Empty
        For Each k As Char In oldText
            If Char.IsLetterOrDigit(k) Or Char.IsWhiteSpace(k) Then
                newText += k
            End If
        Next
        TB.Text = newText
        ' Replacing Text moves the caret, so it is put back at the end.
        TB.SelectionStart = TB.TextLength
    End Sub
End Class
