' Shows a server-fetched list of top gainers and losers, filtered by exchange, market, segment,
' group or series, count and a high/low range, either live or for a weekly, monthly, quarterly or
' yearly history. FillListView builds parallel name/value arrays from the filters and sends a
' request with OnDataRecieve as the callback. OnDataRecieve moves to the UI thread, loads the rows
' and then applies a per-user column layout that SaveMaxHistoricalColumns reads from a file. The
' combo handlers keep exchange, market, segment and group/series in step, and the high/low boxes
' step by 0.05 with the arrow keys. GetScript turns the selected rows into a script collection,
' which ExecuteQuery passes to a new NewTemporaryMW.
Imports CommonDialog
Imports Infrastructure
Imports KeyMaps

Public Class frmListTopGainers
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Holds the last NewTemporaryMW built by ExecuteQuery; each run replaces it.
    ''' </summary>
    Dim searchCriteria As NewTemporaryMW
    Dim objSearchEventArgs As Search.SearchEventArgs
    ''' <summary>
    ''' GetScript fills this and ExecuteQuery reads it right after; each GetScript call starts it as
    ''' a new empty collection.
    ''' </summary>
    Dim scripts As Utilities.ScriptCollection
    ''' <summary>
    ''' These are Win32 list-view values: LVM_SETCOLUMN is &amp;H1000 + 96 = &amp;H1060. LVCF_ORDER
    ''' in the mask tells the control to read only iOrder, so a column's display position changes
    ''' while its text and width stay as they are.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96

    ''' <summary>
    ''' These values are used in two ways: as slot indices 0 to 6 in FillListView's live-mode
    ''' arrays, and in SaveMaxHistoricalColumns as field positions within one saved column entry (0
    ''' header text, 1 display order, 2 width).
    ''' </summary>
    Enum Parameters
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
    ''' Holds the header texts of columns that the layout pass hides with width 0; OnDataRecieve
    ''' clears it before each pass.
    ''' </summary>
    Dim arrHistoricalColumns As ArrayList = New ArrayList()
    ''' <summary>Nothing sets these: the saved column layout is always re-applied after a resize.</summary>
    Private Shared mblnReachedMarketClosingTime, mblnIsAfterHour As Boolean
    ''' <summary>
    ''' Holds the header texts matched in the last layout pass, or the list's own headers when
    ''' OnDataRecieve still finds it Nothing.
    ''' </summary>
    Dim _arrFields As String()

    ''' <summary>
    ''' LV_COLUMN is passed by reference so the native list view reads it as its column structure,
    ''' which means the field order in LV_COLUMN must match that layout.
    ''' </summary>
    Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Int32, ByVal wParam As Int32, ByRef objLVCOLUMN As LV_COLUMN) As Int32

    Public Structure LV_COLUMN
        Public mask As Int32
        Public fmt As Int32
        Public cx As Int32
        Public pszText As String
        Public cchTextMax As Int32
        Public iSubItem As Int32
        Public iImage As Int32
        Public iOrder As Int32
    End Structure

    ''' <summary>
    ''' The combos are filled before Load, so the first fetch in the Load handler already has
    ''' exchange, market and segment values to send.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        FillDropDowns()

    End Sub

    Private Sub FillDropDowns()

        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)

        'Set the exchange from that stored in user config
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub
    ''' <summary>
    ''' Group/series stays hidden until an equity market is picked. The default Top count is
    ''' selected and the first list is fetched at once; the high and low boxes are cleared only
    ''' after that request.
    ''' </summary>
    Private Sub frmListTopGainers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TOPGAINERS
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString(a.fn.큖퀷())
        FillListView()

        큕.퀭.큕(Me, pnlSearch, "Top Gainers and Loosers", 3, ctlInheritedList, dockmanger)
        cboGroupSeries.SelectedValue = 0
        tbhigh.Text = Constants.General.EMPTY
        tbLow.Text = Constants.General.EMPTY
    End Sub
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete

        If Not mblnReachedMarketClosingTime AndAlso Not mblnIsAfterHour Then
            SaveMaxHistoricalColumns()
        End If

    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)
        ' Unbinding first means a group or series list from an earlier exchange never stays bound
        ' while the combo is hidden or rebuilt.
        cboGroupSeries.DataSource = Nothing
        ' Group/series filtering is offered only for the equity market. One exchange (the default
        ' preselected in FillDropDowns) lists groups, another lists series, and any other exchange
        ' leaves the combo visible but unbound.
        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then
                lblGroupSeries.Text = a.fn.퀵퀪()

                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(Constants.General.EX_ZALVITRO_VALUE), CInt(Constants.General.MKT_EQUITY_VALUE), True, True)
            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                lblGroupSeries.Text = a.fn.퀈큩()
                If mblnReachedMarketClosingTime OrElse mblnIsAfterHour Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    ' A leading empty entry lets the user leave series unfiltered, so series "A"
                    ' and "B" become the list "", "A", "B".
                    Dim listSeries As ArrayList = New ArrayList()
                    listSeries.Add(Constants.General.EMPTY)

                    For Each series As String In gobjUtilityScript.GetDistinctSeries(False)
                        listSeries.Add(series.ToString)
                    Next

                    cboGroupSeries.DataSource = listSeries.ToArray
                End If

            End If
        End If
    End Sub
    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        ExecuteQuery()
    End Sub

    ''' <summary>
    ''' This acts only when the list has rows, and a NewTemporaryMW is built only if GetScript
    ''' resolved at least one script.
    ''' </summary>
    Private Sub ExecuteQuery()
        If ctlInheritedList.Items.Count > 0 Then
            GetScript()
            If Not scripts Is Nothing AndAlso scripts.Count > 0 Then
                objSearchEventArgs = New Search.SearchEventArgs(scripts, Nothing, Constants.General.EMPTY)
                searchCriteria = New NewTemporaryMW(a.fn.큟큳() & cboExchange.Text, objSearchEventArgs, a.fn.큨퀜(), False, False, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns, as a string, the index of the first entry in the utility's SEGMENTS whose
    ''' upper-cased text contains the trimmed, upper-cased input.
    ''' </summary>
    Public Function GetSegmentId(ByVal pstrSegment As String) As String
        Dim intCount As Integer
        ' Assigning 0 gives the string "0", which is the result for empty input or when no segment
        ' matches.
        Dim strSegmentHdr As String = 0

        If pstrSegment Is Nothing OrElse pstrSegment.Trim = Constants.General.EMPTY Then
            Return strSegmentHdr
        End If

        Try
            For intCount = 0 To gobjUtilityEMS.SEGMENTS.Length - 1
                ' This is a substring match and the first hit wins. With segments "CASH" and
                ' "FUTURES", the input " fut " returns "1", while "A" matches "CASH" first and
                ' returns "0".
                If gobjUtilityEMS.SEGMENTS(intCount).ToUpper.Contains(pstrSegment.Trim.ToUpper) Then
                    strSegmentHdr = intCount
                    Exit For
                End If
            Next

            Return strSegmentHdr
        Catch ex As Exception
            Logger.WriteLog(ex.StackTrace)
            Logger.WriteLog(ex.Message)
        End Try
        ' Reached only after an exception, so callers then get Nothing instead of "0".
        Return Nothing
    End Function
    ''' <summary>
    ''' Reads the exchange, market and token columns of the selected rows as arrays indexed by row,
    ''' resolves each row to a script and keeps only unique ones.
    ''' </summary>
    Private Sub GetScript()
        Dim script As Utilities.IScript
        ' The exchange and token column names come from the form's key-map entries, cast to
        ' FormColumnMap.
        Dim exchanges As String() = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMapConstants.EXCHANGE, Constants.General.EMPTY), FormColumnMap).ActualColumnName)
        Dim markets As String() = ctlInheritedList.GetAllTheSelectedValues(a.fn.큵큑())
        Dim tokens As String() = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMapConstants.TOKEN, Constants.General.EMPTY), FormColumnMap).ActualColumnName)
        Dim strExchangeId As String
        Dim marketId As String
        Dim token As String

        Dim scriptSelected As ArrayList = New ArrayList()
        scripts = New Utilities.ScriptCollection()

        ' Only the first element of each array is checked. If any of the three is Nothing, the
        ' user gets a message and scripts stays empty, so ExecuteQuery builds nothing.
        If Not ((Not exchanges(0) Is Nothing AndAlso Not markets(0) Is Nothing) AndAlso Not tokens(0) Is Nothing) Then
            MyMessage.Show(a.fn.퀠큆(), Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.Text, CustomDialogIcons.INFORMATION)
            Exit Sub
        End If

        For i As Integer = 0 To exchanges.Length - 1
            ' Rows missing any of the three values are skipped; markets and tokens are read with
            ' the same index as exchanges.
            If exchanges(i).Trim.Length > 0 AndAlso markets(i).Trim.Length > 0 AndAlso tokens(i).Trim.Length > 0 Then

                strExchangeId = gobjUtilityEMS.GetExchangeId(exchanges(i).Trim)
                marketId = gobjUtilityEMS.GetMarketId(markets(i))
                token = tokens(i).Trim

                ' Builds a key such as "12345_1_2" (token_exchange_market), so a script selected
                ' in several rows is looked up and added only once.
                Dim dummy As String = token + "_" + strExchangeId + "_" + marketId
                If Not scriptSelected.Contains(dummy) Then
                    scriptSelected.Add(dummy)
                    script = gobjUtilityScript.GetScript(CInt(strExchangeId), CLng(token), CInt(marketId))
                    ' Scripts that the utility cannot resolve are left out without notice.
                    If Not script Is Nothing Then
                        scripts.Add(script)
                    End If
                End If

            End If
        Next

    End Sub
    ''' <summary>
    ''' Meets the IBaseForm contract by returning the requested name unchanged.
    ''' </summary>
    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function


    ''' <summary>
    ''' Despite its name, this reads the per-user layout file and applies it. The first line holds
    ''' '|'-separated entries of the form "header,order,width,...". For "Symbol,0,120,x|LTP,1,80,x",
    ''' Symbol moves to position 0 at width 120 and LTP to position 1 at width 80. Headers match
    ''' without regard to case, unnamed columns keep their layout, and columns listed in
    ''' arrHistoricalColumns get width 0.
    ''' </summary>
    Private Sub SaveMaxHistoricalColumns()
        Try


            Dim mstrSettingStr As String, strColumn As String

            ' The path joins the startup folder with the current user id, so each user keeps a
            ' separate layout file.
            mstrSettingStr = Application.StartupPath & a.fn.큁() & Constants.General.UserId & a.fn.큟큪()

            If System.IO.File.Exists(mstrSettingStr) Then

                Using objSR As New System.IO.StreamReader(mstrSettingStr)
                strColumn = objSR.ReadLine()

                If strColumn IsNot Nothing AndAlso strColumn.Trim() <> Constants.General.EMPTY Then
                    Dim arrValues As String()
                    arrValues = strColumn.Split("|")
                    Dim arrModifiedColumns As ArrayList

                    If arrValues.Length > 0 Then

                        arrModifiedColumns = New ArrayList()
                        ' BeginUpdate stops repainting while many columns change, and the Finally
                        ' makes sure EndUpdate runs even if a field fails to parse.
                        ctlInheritedList.BeginUpdate()
                        Dim isError As Boolean
                        Try
                        For Each column As String In arrValues
                            Dim arrcolumn As String()
                            arrcolumn = column.Split(",")

                            ' Entries with fewer than four fields are ignored, including the empty
                            ' piece after a trailing '|'.
                            If arrcolumn.Length >= 4 Then

                                For Each thisColumnHeader As ColumnHeader In ctlInheritedList.Columns
                                    If arrcolumn(Parameters.ExchangeId).Trim.ToUpper = thisColumnHeader.Text.Trim.ToUpper Then

                                        Dim objLVCOLUMN As New LV_COLUMN()

                                        objLVCOLUMN.mask = LVCF_ORDER
                                        ' A non-numeric order or width throws here. The outer
                                        ' Catch logs it, entries already applied stay applied, and
                                        ' _arrFields is not updated.
                                        objLVCOLUMN.iOrder = CInt(arrcolumn(Parameters.SegmentId))

                                        isError = SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, thisColumnHeader.Index, objLVCOLUMN)

                                        If arrHistoricalColumns.Contains(thisColumnHeader.Text) = False Then
                                            thisColumnHeader.Width = CInt(arrcolumn(Parameters.Market))
                                        Else
                                            thisColumnHeader.Width = 0
                                        End If

                                        ' Only the first header with matching text is changed; the
                                        ' loop then moves on to the next saved entry.
                                        arrModifiedColumns.Add(thisColumnHeader.Text)

                                        Exit For
                                    End If
                                Next

                            End If
                        Next
                        Finally
                            ctlInheritedList.EndUpdate()
                        End Try
                        _arrFields = arrModifiedColumns.ToArray(GetType(String))
                    End If
                End If

                End Using
            Else
                ' The first time a user opens the screen, the default layout from the startup
                ' folder is copied into the per-user file. The recursive call then applies it. If
                ' the copy fails, the Catch logs it and leaves the layout unchanged.
                System.IO.File.Copy(Application.StartupPath & a.fn.큟큪(), mstrSettingStr)
                SaveMaxHistoricalColumns()
            End If

        Catch ex As Exception
            Logger.WriteLog(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Width 0 hides the named columns without removing them, so column indices stay the same.
    ''' </summary>
    Private Sub SetColumnsAfterLoaded()
        If arrHistoricalColumns IsNot Nothing AndAlso arrHistoricalColumns.Count > 0 Then
            For Each thiscolumnheader As ColumnHeader In ctlInheritedList.Columns
                If arrHistoricalColumns.Contains(thiscolumnheader.Text) = True Then
                    thiscolumnheader.Width = 0
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' While the text is numeric, Up and Down step the value by 0.05: from 1.00, Down gives 0.95
    ''' and Up gives 1.05. From 0.03, Down first writes -0.02 and then blanks the box. Delete is
    ''' marked handled. Non-numeric text, including an empty box, ignores these keys.
    ''' </summary>
    Private Sub tbhigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(tbhigh.Text) Then
            Dim dblValue As Double
            Dim dblCValue As Double = 0.05
            Try

                If (tbhigh.Text.Trim.Length = 0) OrElse (tbhigh.Text.Trim = "   ") Then
                    dblValue = 0.0
                Else
                    dblValue = CDbl(tbhigh.Text)
                End If

                If (dblCValue > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Down) Then

                    If (dblValue <> dblCValue) Then
                        tbhigh.Text = dblValue - dblCValue
                    End If
                    If dblValue - dblCValue < 0.0 Then
                        tbhigh.Text = Constants.General.EMPTY
                    End If
                ElseIf (dblCValue > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Up) Then

                    tbhigh.Text = dblValue + dblCValue
                ElseIf (e.KeyCode = System.Windows.Forms.Keys.Delete) Then
                    e.Handled = True
                End If

            Catch ex As Exception

                Logger.WriteLog(a.fn.큢큣() & ex.Message)
                Logger.WriteLog(a.fn.퀌큔() & dblCValue)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Follows the same stepping rules as tbhigh_KeyDown, here for the low bound.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        If IsNumeric(tbLow.Text) Then
            Dim dblValue As Double
            Dim dblCValue As Double = 0.05
            Try

                If (tbLow.Text.Trim.Length = 0) OrElse (tbLow.Text.Trim = Constants.General.EMPTY) Then
                    dblValue = 0.0
                Else
                    dblValue = CDbl(tbLow.Text)
                End If

                If (dblCValue > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Down) Then

                    If (dblValue <> dblCValue) Then
                        tbLow.Text = dblValue - dblCValue
                    End If
                    If dblValue - dblCValue < 0.0 Then
                        tbLow.Text = Constants.General.EMPTY
                    End If
                ElseIf (dblCValue > 0) AndAlso (e.KeyCode = System.Windows.Forms.Keys.Up) Then

                    tbLow.Text = dblValue + dblCValue
                ElseIf (e.KeyCode = System.Windows.Forms.Keys.Delete) Then
                    e.Handled = True
                End If

            Catch ex As Exception

                Logger.WriteLog(a.fn.큢큣() & ex.Message)
                Logger.WriteLog(a.fn.퀌큔() & dblCValue)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fills ten-slot name/value arrays, leaving unused slots as Nothing, and sends a request to
    ''' one of two server endpoints; the reply arrives later in OnDataRecieve.
    ''' </summary>
    Public Sub FillListView()
        Dim paramList(9) As String
        Dim valueList(9) As String


        ' History mode uses fixed positions 0 to 7, takes the period from the radio buttons and
        ' sends no group or series.
        If chkhistory.Checked Then
            paramList(0) = a.fn.큵큲()
            valueList(0) = "GAIN"

            paramList(1) = a.fn.퀁큝()
            If radioWeekly.Checked Then
                valueList(1) = a.fn.퀁큭()
            ElseIf RadioMonthly.Checked Then
                valueList(1) = a.fn.큢큕()
            ElseIf RadioQuaterly.Checked Then
                valueList(1) = a.fn.큢퀫()
            ElseIf RadioYearly.Checked Then
                valueList(1) = a.fn.큢퀘()
            End If

            paramList(2) = "exchangeId"
            valueList(2) = gobjUtilityEMS.GetExchangeId(cboExchange)

            paramList(3) = "market"
            valueList(3) = gobjUtilityEMS.GetMarketId(cboMarket)

            paramList(4) = "segmentId"
            valueList(4) = gobjUtilityEMS.GetSegmentId(cboSegment)

            paramList(5) = a.fn.큖퀯()
            valueList(5) = CboTop.Text

            paramList(6) = a.fn.큢퀈()
            valueList(6) = tbhigh.Text
            paramList(7) = a.fn.큢퀀()
            valueList(7) = tbLow.Text
        Else

            ' Live mode indexes the arrays by the Parameters values and fills slots 0 to 6 with
            ' exchange, segment, market, group/series, top count, high and low.
            paramList(Parameters.ExchangeId) = Constants.TopGainerBean.f_ExId
            valueList(Parameters.ExchangeId) = gobjUtilityEMS.GetExchangeId(cboExchange)

            paramList(Parameters.SegmentId) = Constants.TopGainerBean.f_SegmentId
            valueList(Parameters.SegmentId) = gobjUtilityEMS.GetSegmentId(cboSegment)

            paramList(Parameters.Market) = Constants.TopGainerBean.f_Market
            valueList(Parameters.Market) = gobjUtilityEMS.GetMarketId(cboMarket)

            paramList(Parameters.GROUP) = a.fn.퀵퀪()
            valueList(Parameters.GROUP) = cboGroupSeries.Text

            paramList(Parameters.Top) = a.fn.큖퀯()
            valueList(Parameters.Top) = CboTop.Text


            paramList(Parameters.High) = a.fn.퀁퀅()
            valueList(Parameters.High) = tbhigh.Text

            paramList(Parameters.Low) = a.fn.퀁큁()
            valueList(Parameters.Low) = tbLow.Text

        End If

        Dim callBack As Object
        ' The callback must match the ResponseReturned delegate signature and is passed on as a
        ' plain Delegate.
        callBack = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OnDataRecieve)
        Try
            If chkhistory.Checked Then
                GetDataFromServer(a.fn.큢큓(), paramList, valueList, False, CType(callBack, System.Delegate), False, Constants.General.EMPTY)
            Else

                GetDataFromServer(Constants.TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS, paramList, valueList, False, CType(callBack, System.Delegate), False, Constants.General.EMPTY)
            End If

        Catch ex As Exception
            ' Only errors raised while sending are shown here; errors carried in the reply are
            ' shown by OnDataRecieve.
            MyMessage.Show(ex.Message, Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.Text, CustomDialogIcons.CANCEL)
        End Try
    End Sub
    ''' <summary>
    ''' History mode enables the period group with Weekly preselected and disables group/series,
    ''' which history requests do not send. The list is told its columns changed, and its context
    ''' menu is offered only in live mode.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged
        If chkhistory.Checked Then
            grphistory.Enabled = True
            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub
    ''' <summary>
    ''' The HTTP helper may call back on a worker thread. In that case the call is re-posted with
    ''' BeginInvoke and the rest runs on the UI thread.
    ''' </summary>
    Private Sub OnDataRecieve(ByVal Response As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OnDataRecieve), Response)
            Return
        End If

        'Adding following row as the controls is being changed from some other thread
        Control.CheckForIllegalCrossThreadCalls = False

        ' Old rows are cleared before the reply is parsed, so an error reply leaves the list
        ' empty.
        ctlInheritedList.ClearObjects()
        Dim objRecordHelper As RecordSplitter.RecordHelper = New RecordSplitter.RecordHelper(Response)
        ' Field (0,0) is a return code, where 0 means success; for any other code, field (0,1)
        ' holds the message shown to the user. A non-numeric code makes Convert.ToInt16 throw.
        Dim intReturnCode As Int16 = Convert.ToInt16(objRecordHelper.getField(0, 0))
        If intReturnCode = 0 Then

            ctlInheritedList.SetMessage(Response)
            ' Emptying the hidden-column list first means every saved column gets its stored width
            ' rather than 0.
            arrHistoricalColumns.Clear()
            SaveMaxHistoricalColumns()

            If _arrFields Is Nothing Then _arrFields = ctlInheritedList.GetColumnHeaders()
        Else
            Dim errormessage As String = objRecordHelper.getField(0, 1)
            MyMessage.Show(errormessage, Constants.General.DEFAULT_BO_PARENT_SCREEN, Me.Text, CustomDialogIcons.INFORMATION)
        End If

    End Sub

End Class
