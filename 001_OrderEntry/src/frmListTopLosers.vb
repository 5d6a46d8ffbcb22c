' Sends the chosen filters to a server and shows the rows it returns in the inherited list, in
' either a live mode or a history mode. The filter combos and the two numeric boxes feed
' FillListView, which pairs parameter names with values and passes them to GetDataFromServer. The
' reply arrives through a delegate in OnTopLosersReceived, which moves to the UI thread, fills the
' list, and then reapplies the per-user column order and widths read by ReadUserConfiguration.
' SelectScript turns the selected rows into a script collection, and CheckAllFilters hands that
' collection to a new NewTemporaryMW. alColumnsNotToAdd is shared by the config reader,
' HideColumns and the resize handler.
Option Strict Off
Option Explicit On

Imports Constants
Imports Utilities
Imports KeyMaps
Imports RecordSplitter
Imports CommonDialog.MyMessage
Imports Infrastructure
Imports HTTPRequestHelper
Imports MultiLegMW
Imports System.Runtime.InteropServices
Imports System.IO

Public Class frmListTopLosers
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' CheckAllFilters creates this, and each successful click replaces the reference with a new
    ''' instance.
    ''' </summary>
    Private objTempMW As NewTemporaryMW

    Private objSearchEventArgs As [Search].SearchEventArgs

    ''' <summary>
    ''' SelectScript creates a new empty collection on every run, even when no row yields a script,
    ''' and CheckAllFilters reads it.
    ''' </summary>
    Private strOptionContracts As Utilities.ScriptCollection

    ''' <summary>
    ''' These are Win32 list-view message values: LVM_SETCOLUMN works out to &amp;H1060 and
    ''' LVM_GETCOLUMN to &amp;H105F. LVCF_ORDER in the mask tells the control to apply only iOrder.
    ''' </summary>
    Const LVM_FIRST As Integer = &H1000
    Const LVCF_ORDER As Integer = &H20
    Const LVM_GETCOLUMN As Integer = LVM_FIRST + 95
    Const LVM_SETCOLUMN As Integer = LVM_FIRST + 96

    Public Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        SIZE
    End Enum

    ''' <summary>
    ''' Holds header texts of columns to keep at width 0. ReadUserConfiguration and HideColumns both
    ''' read it, and OnTopLosersReceived clears it before each re-read of the config.
    ''' </summary>
    Private alColumnsNotToAdd As ArrayList = New ArrayList
    ''' <summary>Nothing sets these: the column layout is always re-applied and the series list starts blank.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean
    ''' <summary>
    ''' Holds the header names matched in the user config line, in file order. When it is still
    ''' Nothing after a reply, the list's own headers are used instead.
    ''' </summary>
    Private varStrColumns() As String
    ''' <summary>
    ''' The structure is passed ByRef, so the control receives a pointer to it, and Auto picks the
    ''' platform character set for the declaration.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" ( _
           ByVal hWnd As IntPtr, ByVal Message As Integer, _
           ByVal wParam As Integer, _
           ByRef objLVCOLUMN As LV_COLUMN) As Integer


    ''' <summary>
    ''' Sequential layout makes the fields marshal in the order of the Win32 column structure; this
    ''' form only sets mask and iOrder.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure LV_COLUMN
        Public mask As Integer    ' 00
        Public fmt As Integer    ' 04
        Public cx As Integer    ' 08
        Public pszText As String    ' 0c
        Public cchTextMax As Integer    ' 10
        Public iSubItem As Integer    ' 14
        Public iImage As Integer    ' 18
        Public iOrder As Integer    ' 1c
    End Structure

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The combos are filled here in the constructor, before Load, so the default exchange is
        ' already selected when Load sends the first request.
        Me.FillComboOfForm()
    End Sub

    Private Sub FillComboOfForm()
        gobjUtilityEMS.FillExchangeCombo(Me.cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(Me.cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(Me.cboSegment, True, False)
        gobjUtilityEMS.SetExchangeId(Me.cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub

    Private Sub FrmListTop20s_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPLOSERS

        Me.lblGroupSeries.Visible = False
        Me.cboGroupSeries.Visible = False
        ' FindString returns -1 when no item starts with the text, and that index clears the
        ' selection.
        Me.CboTop.SelectedIndex = CboTop.FindString(a.fn.큖퀷())
        ' The first request is sent here, before the high and low boxes are assigned below, so it
        ' uses whatever text those boxes hold at this point.
        Me.FillListView()

        큕.퀭.큕(Me, Me.pnlSearch, a.fn.퀰큣(), 3, Me.ctlInheritedList, DockManger)

        Me.cboGroupSeries.SelectedValue = 0
        Me.tbhigh.Text = a.fn.퀈()
        Me.tbLow.Text = a.fn.퀈()
    End Sub


    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Me.FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs after every column resize or move. With both flags False it zeroes the hidden columns
    ''' again, so a column the user drags open collapses back.
    ''' </summary>
    Private Sub FrmListTopLosers_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If Not mblnAnyExchangeSelected AndAlso Not mblnAnySeriesSelected Then
            Call HideColumns()
        End If
    End Sub


    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
    End Sub

    Private Sub btnExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged

        gobjUtilityEMS.OnMarketChanged(Me.cboExchange, Me.cboMarket, Me.cboSegment, False, Nothing, False)
        ' The data source is cleared before the early exit so a group or series list from an
        ' earlier market never stays bound.
        Me.cboGroupSeries.DataSource = Nothing

        ' The group/series picker is shown for only one market text. For any other market it is
        ' hidden, though FillListView still sends its text in live mode.
        If Not Me.cboMarket.Text.Equals(a.fn.클큋()) Then
            lblGroupSeries.Visible = False
            Me.cboGroupSeries.Visible = False
            Exit Sub
        End If
        lblGroupSeries.Visible = True
        Me.cboGroupSeries.Visible = True
        ' The exchange text decides both the label and the list. An exchange matching neither
        ' branch leaves the picker visible with no data source.
        If Me.cboExchange.Text.Equals(a.fn.퀈퀑()) Then
            Me.lblGroupSeries.Text = a.fn.퀵퀪()
            Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True, True)
        ElseIf Me.cboExchange.Text.Equals(a.fn.퀏큠()) Then
            Me.lblGroupSeries.Text = a.fn.퀈큩()
            ' With both shared flags False, the else branch runs: an extra first entry from
            ' a.fn.퀈() is placed ahead of the distinct series.
            If mblnAnyExchangeSelected OrElse mblnAnySeriesSelected Then
                Me.cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
            Else
                Dim list As ArrayList = New ArrayList
                list.Add(a.fn.퀈())
                For Each SeriesStr As String In gobjUtilityScript.GetDistinctSeries(False)
                    list.Add(SeriesStr.ToString())
                Next
                Me.cboGroupSeries.DataSource = list.ToArray()
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CheckAllFilters()
    End Sub

    Private Sub CheckAllFilters()
        ' Nothing happens when the list is empty. A market watch is opened only when SelectScript
        ' produced at least one script.
        If Me.ctlInheritedList.Items.Count > 0 Then
            SelectScript()
            If strOptionContracts IsNot Nothing AndAlso strOptionContracts.Count > 0 Then
                objSearchEventArgs = New [Search].SearchEventArgs(strOptionContracts, Nothing, a.fn.퀈())
                objTempMW = New NewTemporaryMW(a.fn.큟큳() & Me.cboExchange.Text, objSearchEventArgs, a.fn.큨퀜(), False, False, True)

            End If
        End If
    End Sub'CheckAllFilters

    Private Sub SelectScript()

        Dim arrStrMultiLegKey As New ArrayList

        Dim strExchangeId() As String
        Dim strMarket() As String
        Dim strSegmentId() As String
        Dim ScriptStrCode As String

        Dim lstrExchangeId As String
        Dim lstrToken As String
        Dim lstrSegment As String

        ' Each array holds one value per selected row. They come from the column mapped to the
        ' exchange key, a literally named column, and the column mapped to the token key. The same
        ' index in all three refers to the same row.
        strExchangeId = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.EXCHANGE, a.fn.퀈()), FormColumnMap).ActualColumnName)
        strMarket = Me.ctlInheritedList.GetAllTheSelectedValues(a.fn.큵큑())
        strSegmentId = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMapConstants.TOKEN, a.fn.퀈()), FormColumnMap).ActualColumnName)

        strOptionContracts = New Utilities.ScriptCollection

        ' Only element 0 of each array is tested for Nothing. If any is Nothing, an information
        ' message is shown and the collection stays empty.
        If strExchangeId(0) IsNot Nothing AndAlso strMarket(0) IsNot Nothing AndAlso strSegmentId(0) IsNot Nothing Then
            For intCount As Integer = 0 To strExchangeId.Length - 1
                ' Rows with a blank value in any of the three columns are skipped.
                If strExchangeId(intCount).Trim.Length > 0 AndAlso strMarket(intCount).Trim.Length > 0 AndAlso strSegmentId(intCount).Trim.Length > 0 Then
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(strExchangeId(intCount).Trim())
                    lstrSegment = gobjUtilityEMS.GetMarketId(strMarket(intCount))
                    lstrToken = strSegmentId(intCount).Trim()
                    ' Example: token 1234, exchange id 1 and market id 2 give "1234", the
                    ' separator, "1", the separator, "2". A repeated key is skipped, so duplicate
                    ' rows add only one script.
                    ScriptStrCode = lstrToken & a.fn.퀈퀾() & lstrExchangeId & a.fn.퀈퀾() & lstrSegment
                    If Not arrStrMultiLegKey.Contains(ScriptStrCode) Then
                        arrStrMultiLegKey.Add(ScriptStrCode)
                        ' The ids are converted to numbers for the lookup, and a lookup that
                        ' returns Nothing is dropped without a message.
                        Dim allScript As Utilities.IScript = gobjUtilityScript.GetScript(CInt(lstrExchangeId), CLng(lstrToken), CInt(lstrSegment))

                        If allScript IsNot Nothing Then
                            strOptionContracts.Add(allScript)
                        End If
                    End If
                End If
            Next
        Else
            CommonDialog.MyMessage.Show(a.fn.퀠큆(), Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.MyText, CommonDialog.CustomDialogIcons.Information)
        End If

    End Sub

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSegment.SelectedIndexChanged
    End Sub


    ''' <summary>
    ''' Reads the user configuration file, sets the order of each column
    ''' and builds an arraylist of the column names found in the file;
    ''' columns that should not be displayed get a width of 0
    ''' </summary>
    Private Sub ReadUserConfiguration()
        Try
            ' The per-user file path is the startup folder, a path piece, the user id and a fixed
            ' suffix. The same suffix on the startup folder alone names the file copied in when
            ' the user file is absent.
            Dim strColumnSorterFilePath As String = Application.StartupPath & a.fn.큁() & Constants.General.UserId & a.fn.큟큪()
            If File.Exists(strColumnSorterFilePath) Then
                Using sConfigReader As New StreamReader(strColumnSorterFilePath)
                'get the user config from the file
                Dim sConfigString As String = sConfigReader.ReadLine()
                ' Only the first line is read. An empty or whitespace line leaves column order,
                ' widths and varStrColumns as they were.
                If Not sConfigString Is Nothing AndAlso (Not sConfigString.Trim = a.fn.퀈()) Then
                    Dim arrConfig() As String = sConfigString.Split(New Char() {"|"c})
                    If (arrConfig.Length > 0) Then
                        Dim alColumns As New ArrayList
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                        For Each columnOrderAndWidth As String In arrConfig
                            Dim confignameOrderAndWidth() = columnOrderAndWidth.Split(New Char() {","c})
                            ' Each entry needs at least four comma fields, but only the first
                            ' three are read: name, order and width.
                            If confignameOrderAndWidth.Length < 4 Then
                                Continue For
                            End If
                            'get the column name and order for that column
                            For Each objColumn As ColumnHeader In Me.ctlInheritedList.Columns
                                ' Example: for the entry "Symbol,2,120,x", the header that trims
                                ' and uppercases to "SYMBOL" gets display position 2 and width
                                ' 120, or width 0 if listed in alColumnsNotToAdd. Entries that
                                ' match no header are ignored.
                                If confignameOrderAndWidth(0).Trim.ToUpper() = objColumn.Text.Trim.ToUpper() Then
                                    'set the column order
                                    Dim lvCol As New LV_COLUMN()
                                    lvCol.mask = LVCF_ORDER
                                    ' Option Strict Off converts the text implicitly. A
                                    ' non-numeric field throws, Finally still ends the update, and
                                    ' the outer Catch logs the message, leaving varStrColumns
                                    ' unchanged.
                                    lvCol.iOrder = confignameOrderAndWidth(1)
                                    ' The column is addressed by its index in the Columns
                                    ' collection, and only its display order changes.
                                    Dim ret As Boolean = SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, objColumn.Index, lvCol)
                                    'if the column is not among the columns that should not be displayed
                                    'then set the width to the one in the file
                                    If Not alColumnsNotToAdd.Contains(objColumn.Text) Then
                                        objColumn.Width = confignameOrderAndWidth(2)
                                    Else
                                        'hide a column which exists in the file but should not be displayed in the grid
                                        objColumn.Width = 0
                                    End If
                                    'add the column name in the arraylist
                                    alColumns.Add(objColumn.Text)
                                    Exit For
                                End If
                            Next
                        Next
                        Finally
                            ' Redrawing resumes even when an entry fails to parse.
                            Me.ctlInheritedList.EndUpdate()
                        End Try
                        Me.varStrColumns = alColumns.ToArray(GetType(String))
                    End If
                End If
                sConfigReader.Close()
                End Using
            Else
                ' After the copy, the method re-reads once and now finds the file. If the copy
                ' throws, the exception is logged and no retry happens, so recursion never goes
                ' deeper than one level.
                File.Copy(Application.StartupPath & a.fn.큟큪(), strColumnSorterFilePath)
                ReadUserConfiguration()
            End If
        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try
    End Sub'ReadUserConfiguration

    ''' <summary>
    ''' If the ArrayList of columns not to be displayed contains any column
    ''' then set the width of that column to 0 to hide it.
    ''' </summary>
    Private Sub HideColumns()
        ' Does nothing when the list is empty.
        If alColumnsNotToAdd IsNot Nothing AndAlso (alColumnsNotToAdd.Count > 0) Then
            For Each objColumn As ColumnHeader In Me.ctlInheritedList.Columns
                If alColumnsNotToAdd.Contains(objColumn.Text) Then
                    objColumn.Width = 0
                End If
            Next
        End If
    End Sub'HideColumns


    ''' <summary>
    ''' Handles the low box. Up and Down step the value by 0.05, for example 0.20 goes to 0.25 or
    ''' 0.15, and Delete is marked handled. Nothing happens unless the text is numeric.
    ''' </summary>
    Private Sub KeyDown_Top(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbLow.KeyDown


        If IsNumeric(Me.tbLow.Text) Then

            Dim varstep As Double = 0.05
            Try
                Dim currentText As Double
                If Me.tbLow.Text.Trim.Length = 0 OrElse Me.tbLow.Text.Trim = a.fn.큓쿼() Then
                    currentText = 0.0
                Else
                    currentText = CDbl(Me.tbLow.Text)
                End If

                If varstep > 0 AndAlso e.KeyCode = Keys.Down Then

                    ' A value of exactly 0.05 is not decreased. A value below it, such as 0.03,
                    ' first becomes -0.02, and the next check replaces that with a.fn.퀒().
                    If currentText <> varstep Then

                        Me.tbLow.Text = currentText - varstep
                    End If
                    If currentText - varstep < 0.0 Then
                        Me.tbLow.Text = a.fn.퀒()
                    End If
                ElseIf varstep > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbLow.Text = currentText + varstep
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.큢큣() & ex.Message)
                Logger.WriteLog(a.fn.퀌큔() & varstep)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies the same stepping rules as the low box to the high box, with its own log prefix.
    ''' </summary>
    Private Sub KeyDown_TopLosers(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(Me.tbhigh.Text) Then
            Dim varstep As Double = 0.05
            Try
                Dim currentText As Double
                If Me.tbhigh.Text.Trim.Length = 0 OrElse Me.tbhigh.Text.Trim = a.fn.큓쿼() Then
                    currentText = 0.0
                Else
                    currentText = CDbl(Me.tbhigh.Text)
                End If

                If varstep > 0 AndAlso e.KeyCode = Keys.Down Then

                    If currentText <> varstep Then

                        Me.tbhigh.Text = currentText - varstep
                    End If
                    If currentText - varstep < 0.0 Then
                        Me.tbhigh.Text = a.fn.퀒()
                    End If
                ElseIf varstep > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbhigh.Text = currentText + varstep
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog(a.fn.큢큞() & ex.Message)
                Logger.WriteLog(a.fn.퀌큔() & varstep)
            End Try
        End If

    End Sub

    Public Sub FillListView()
        ' Each array has ten slots, 0 to 9, and the name at an index pairs with the value at the
        ' same index. History mode fills 0-7 and live mode 0-6; the other slots stay Nothing.
        Dim strTopLoserParameters(9) As String
        Dim strTopLoserValues(9) As String
        If Me.chkhistory.Checked Then
            strTopLoserParameters(0) = a.fn.큵큲()
            strTopLoserValues(0) = a.fn.큟퀽()
            strTopLoserParameters(1) = a.fn.퀁큝()
            ' If no period radio is checked, the value stays Nothing. Checking the history box
            ' selects weekly, so a period is normally set.
            If Me.radioWeekly.Checked Then
                strTopLoserValues(1) = a.fn.퀁큭()
            ElseIf Me.RadioMonthly.Checked Then
                strTopLoserValues(1) = a.fn.큢큕()
            ElseIf Me.RadioQuaterly.Checked Then
                strTopLoserValues(1) = a.fn.큢퀫()
            ElseIf Me.RadioYearly.Checked Then
                strTopLoserValues(1) = a.fn.큢퀘()
            End If
            ' History mode sends exchange, market and segment under literal names. Live mode uses
            ' the TopLoserBean field names and also sends the group/series text.
            strTopLoserParameters(2) = "exchangeId"
            strTopLoserValues(2) = gobjUtilityEMS.GetExchangeId(cboExchange)
            strTopLoserParameters(3) = "market"
            strTopLoserValues(3) = gobjUtilityEMS.GetMarketId(cboMarket)
            strTopLoserParameters(4) = "segmentId"
            strTopLoserValues(4) = gobjUtilityEMS.GetSegmentId(cboSegment)
            strTopLoserParameters(5) = a.fn.큖퀯()
            strTopLoserValues(5) = Me.CboTop.Text
            strTopLoserParameters(6) = a.fn.큢퀈()
            strTopLoserValues(6) = Me.tbhigh.Text
            strTopLoserParameters(7) = a.fn.큢퀀()
            strTopLoserValues(7) = Me.tbLow.Text
        Else
            strTopLoserParameters(0) = Constants.TopLoserBean.f_ExId
            strTopLoserValues(0) = gobjUtilityEMS.GetExchangeId(cboExchange)
            strTopLoserParameters(1) = Constants.TopLoserBean.f_SegmentId
            strTopLoserValues(1) = gobjUtilityEMS.GetSegmentId(cboSegment)
            strTopLoserParameters(2) = Constants.TopLoserBean.f_Market
            strTopLoserValues(2) = gobjUtilityEMS.GetMarketId(cboMarket)
            strTopLoserParameters(3) = a.fn.퀵퀪()
            strTopLoserValues(3) = Me.cboGroupSeries.Text
            strTopLoserParameters(4) = a.fn.큖퀯()
            strTopLoserValues(4) = Me.CboTop.Text
            strTopLoserParameters(5) = a.fn.퀁퀅()
            strTopLoserValues(5) = Me.tbhigh.Text
            strTopLoserParameters(6) = a.fn.퀁큁()
            strTopLoserValues(6) = Me.tbLow.Text
        End If

        Dim myResponseReceiver As HTTPRequestHelper.HTTPHelper.ResponseReturned
        ' The reply is delivered through this delegate to OnTopLosersReceived, possibly on another
        ' thread, and this method returns before the list is filled.
        myResponseReceiver = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf Me.OnTopLosersReceived)
        Try
            If Me.chkhistory.Checked Then
                GetDataFromServer(a.fn.큢큓(), strTopLoserParameters, strTopLoserValues, False, myResponseReceiver, False, a.fn.퀈())
            Else
                GetDataFromServer(Constants.TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS, strTopLoserParameters, strTopLoserValues, False, myResponseReceiver, False, a.fn.퀈())
            End If
        Catch ex As System.Exception
            ' Only exceptions raised while sending the request appear here. Errors reported inside
            ' a reply are handled by OnTopLosersReceived.
            CommonDialog.MyMessage.Show(ex.Message, Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.Text, CommonDialog.CustomDialogIcons.Warning)
        End Try
    End Sub'FillListView

    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If Me.chkhistory.Checked Then
            Me.grphistory.Enabled = True
            ' Selecting weekly here keeps the history period from being sent empty.
            Me.radioWeekly.Checked = True
            Me.cboGroupSeries.Enabled = False
        Else
            Me.grphistory.Enabled = False
            Me.cboGroupSeries.Enabled = True
        End If
        ' The list's columns are marked as changed on every toggle, and its context menu is
        ' offered only in live mode.
        Me.ctlInheritedList.ColumnsChanged = True
        Me.ctlInheritedList.ShowContextMenu = Not Me.chkhistory.Checked
    End Sub

    ''' <summary>
    ''' When the response from server is received, the listview is filled
    ''' if the response status is 0 else Error is shown
    ''' </summary>
    Private Sub OnTopLosersReceived(ByVal strResponse As String)
        If Me.InvokeRequired Then
            ' Off the UI thread, the method posts itself with the same response and returns. The
            ' posted call runs on the UI thread and takes the normal path.
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf Me.OnTopLosersReceived), strResponse)
            Return
        End If
        ' This static setting applies to the whole process and turns off cross-thread call checks
        ' for every control, not just this form.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Me.ctlInheritedList.ClearObjects()
        Dim recHelper As RecordHelper = New RecordHelper(strResponse)
        ' Field (0,0) of the reply is a status. 0 means the whole response fills the list; any
        ' other value shows field (0,1) as a message and leaves the list cleared.
        If Convert.ToInt16(recHelper.getField(0, 0)) = 0 Then
            Me.ctlInheritedList.SetMessage(strResponse)
            ' The hide list is cleared before the config is re-read, so column widths come only
            ' from the file.
            Me.alColumnsNotToAdd.Clear()
            ReadUserConfiguration()
            If Me.varStrColumns Is Nothing Then
                varStrColumns = Me.ctlInheritedList.GetColumnHeaders
            End If
        Else
            CommonDialog.MyMessage.Show(recHelper.getField(0, 1), Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If
    End Sub'OnTopLosersReceived

End Class
