' A form for requesting a most-active-by-volume list from the server and showing the reply in
' ctlInheritedList. The filters are exchange, segment and market, plus group or series, a top
' count and high and low bounds; the history check box switches to a history request with a
' weekly, monthly, quarterly or yearly period. The load handler and the Find button call
' FillListView, which sends the request with OnListFill as the callback. OnListFill loads the
' reply and then calls ResetColumns, which applies a per-user column layout file through native
' list-view messages. Selected rows can be gathered into a ScriptCollection and passed to a new
' NewTemporaryMW.
Imports Utilities
Imports System.IO

Public Class frmListMostActiveByVolume
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Mirrors the native list-view column descriptor and is passed by reference to SendMessage, so
    ''' the field order and types must not change or the native side reads the wrong offsets.
    ''' </summary>
    Public Structure LV_COLUMN

        '0

        Public mask As Integer

        '4

        Public fmt As Integer

        '8

        Public cx As Integer

        '12

        Public pszText As String

        '16

        Public cchTextMax As Integer

        '20

        Public iSubItem As Integer

        '24

        Public iImage As Integer

        '28

        Public iOrder As Integer

    End Structure

    ''' <summary>
    ''' Members take the implicit values 0 to 7 in declaration order, so inserting or reordering
    ''' members renumbers the ones after them.
    ''' </summary>
    Enum Parameters As Integer
        ExchangeId
        SegmentId
        MarketId
        GROUP
        Top
        High
        Low
        SIZE

    End Enum

    Private Const LVM_FIRST As Integer = 4096
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Integer = (LVM_FIRST + 95)
    ''' <summary>
    ''' 4096 + 96 = 4192, the wide-character set-column message, which matches the Auto declaration
    ''' of SendMessage marshalling strings as Unicode.
    ''' </summary>
    Private Const LVM_SETCOLUMN As Integer = (LVM_FIRST + 96)

    Private objMwTemporaryNew As NewTemporaryMW
    Private objSearchEventArgs As Search.SearchEventArgs
    Private m_objScriptCollection As ScriptCollection

    ''' <summary>
    ''' Only the LVM_SETCOLUMN call in ResetColumns uses this; with the mask set to LVCF_ORDER, only
    ''' iOrder is read from the structure.
    ''' </summary>
    Public Declare Auto Function SendMessage Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer

    ''' <summary>
    ''' Header texts whose width ResetColumns and ShowHiddenColumns force to 0; OnListFill clears it
    ''' before each layout is applied.
    ''' </summary>
    Private arrColumnsHidden As New ArrayList
    ''' <summary>
    ''' Header texts in layout-file order, set by ResetColumns, or taken from the list in OnListFill
    ''' if still Nothing after the layout pass.
    ''' </summary>
    Private colheaders() As String

    Sub New()
        InitializeComponent()
        ' Combos are filled before any handler runs, so later selection handlers and FillListView
        ' always have lists to read from.
        BuildScreen()

    End Sub

    Private Sub BuildScreen()

        ''BUILD EXCHANGE COMBO
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)

        'BUILD SEGMENT COMBO
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)

        'BUILD MARKET COMBO
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)

        ' Runs after all three combos are filled, so the default exchange id can be found among
        ' the exchange entries.
        gobjUtilityEMS.SetExchangeId(cboExchange, gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))

    End Sub

    ''' <summary>
    ''' Builds parallel name and value arrays, with strparam(i) paired with strvalue(i), and hands
    ''' them to GetDataFromServer; the list is filled later by OnListFill, not by this method.
    ''' </summary>
    Public Sub FillListView()

        ' Bounds of 9 give ten slots; the history branch fills 0 to 7 and the other branch 0 to 6,
        ' so the remaining slots stay Nothing.
        Dim strparam(9) As String
        Dim strvalue(9) As String
        If chkhistory.Checked Then
            strparam(0) = a.fn.큵큲()
            strvalue(0) = ScannerRequests.VALUE_VOLUME


            ''History
            strparam(1) = a.fn.퀁큝()

            ' If no radio button were checked, strvalue(1) would stay Nothing;
            ' chkhistory_CheckedChanged checks radioWeekly whenever history is turned on to avoid
            ' that.
            If radioWeekly.Checked = True Then
                strvalue(1) = a.fn.퀁큭()
            ElseIf RadioMonthly.Checked = True Then
                strvalue(1) = a.fn.큢큕()
            ElseIf RadioQuaterly.Checked = True Then
                strvalue(1) = a.fn.큢퀫()
            ElseIf RadioYearly.Checked = True Then
                strvalue(1) = a.fn.큢퀘()
            End If


            strparam(2) = "exchangeId"
            strvalue(2) = gobjUtilityEMS.GetExchangeId(cboExchange)

            strparam(3) = "market"

            strvalue(3) = gobjUtilityEMS.GetMarketId(cboMarket)


            strparam(4) = "segmentId"

            strvalue(4) = gobjUtilityEMS.GetSegmentId(cboSegment)


            strparam(5) = a.fn.큖퀯()
            strvalue(5) = CboTop.Text

            strparam(6) = a.fn.퀁퀅()
            strvalue(6) = Me.tbhigh.Text

            strparam(7) = a.fn.퀁큁()
            strvalue(7) = Me.tbLow.Text

        Else

            'FILLING EXCHANGE VALUE
            strparam(0) = Constants.MarketConstants.PARAMMOSTACTIVEBYVOLUMEEXID
            strvalue(0) = gobjUtilityEMS.GetExchangeId(cboExchange)

            'FILLING SEGEMENT VALUE
            strparam(1) = Constants.MarketConstants.PARAMMOSTACTIVEBYVOLUMESEGMENTID
            strvalue(1) = gobjUtilityEMS.GetSegmentId(cboSegment)

            'FILLING MARKET VALUE
            strparam(2) = Constants.TopGainerBean.f_Market
            strvalue(2) = gobjUtilityEMS.GetMarketId(cboMarket)

            'FILLING GROUP VALUE
            strparam(3) = a.fn.퀵퀪()
            strvalue(3) = cboGroupSeries.Text

            'FILLING top VALUE
            strparam(4) = a.fn.큖퀯()
            strvalue(4) = CboTop.Text

            'FILLING high VALUE
            strparam(5) = a.fn.퀁퀅()
            strvalue(5) = Me.tbhigh.Text

            'FILLING low VALUE
            strparam(6) = a.fn.퀁큁()
            strvalue(6) = Me.tbLow.Text
        End If
        ' The same callback serves both request kinds, so OnListFill must accept either response
        ' format.
        Dim dlgResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OnListFill)
        Try
            If (chkhistory.Checked) Then
                ' The history request has no group parameter, which matches cboGroupSeries being
                ' disabled while history is checked.
                GetDataFromServer(a.fn.큢큓(), strparam, strvalue, False, dlgResponseReturned, False, "")

            Else


                GetDataFromServer(Constants.MarketConstants.URL_LIST_MOST_ACTIVE_BY_VOLUME, strparam, strvalue, False, dlgResponseReturned, False, "")
            End If

        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Enables the period group and disables the group combo in history mode, and the reverse
    ''' otherwise, so the controls match the fields FillListView sends.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkhistory.CheckedChanged

        If chkhistory.Checked Then
            grphistory.Enabled = True

            radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            grphistory.Enabled = False
            cboGroupSeries.Enabled = True

        End If
        ' Set on every toggle, because the two request kinds are sent to different URLs with
        ' different parameters.
        Me.ctlInheritedList.ColumnsChanged = True

        Me.ctlInheritedList.ShowContextMenu = Not chkhistory.Checked
    End Sub

    ''' <summary>
    ''' Callback for both request kinds; the first field of the first record is the status, and
    ''' field 1 holds the error text when it is non-zero.
    ''' </summary>
    Private Sub OnListFill(ByVal strResponseLine As String)
        ' When called off the UI thread, it re-queues itself on the form's thread with the same
        ' line and returns, so the list is only touched on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OnListFill), strResponseLine)
            Return
        End If

        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        Me.ctlInheritedList.ClearObjects()

        Dim oRecord As New RecordSplitter.RecordHelper(strResponseLine)
        '*******************************
        '0 = Success 1 = Error
        '*******************************
        If Convert.ToInt16(oRecord.getField(0, 0)) = 0 Then
            ' The whole response line is handed to the list, which does its own parsing; a status
            ' that Convert.ToInt16 cannot parse throws and is not caught here.
            Me.ctlInheritedList.SetMessage(strResponseLine)
            ' The hidden set is cleared before ResetColumns, so every saved width in the layout
            ' file is applied on this pass.
            Me.arrColumnsHidden.Clear()
            ResetColumns()
            ' ResetColumns sets colheaders only when it reads a non-empty layout line; this
            ' fallback covers a missing file, an empty line or a failed read.
            If Me.colheaders Is Nothing Then
                Me.colheaders = Me.ctlInheritedList.GetColumnHeaders

            End If
        Else
            CommonDialog.MyMessage.Show(oRecord.getField(0, 1), gstrMyTitle, Text, CommonDialog.CustomDialogIcons.Warning)
        End If

    End Sub

    ' Purpose           : form load event 
    ' Accepts           : object, eventrgs
    ' Returns           : none 
    Private Sub OnLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The screen id is set before the first FillListView, so the list is tied to this screen
        ' before any data arrives.
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME
        ' Group or series stays hidden until OnMarketSelectionChanged sees the equity market.
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString(a.fn.큖퀷())
        ' The first request is sent before the high and low boxes are cleared below, so it carries
        ' whatever text they held at that point.
        FillListView()
        큕.퀭.큕(Me, Me.pnlSearch, a.fn.퀰큣(), 3, Me.ctlInheritedList, Me.dockmanger)
        cboGroupSeries.SelectedValue = 0
        Me.tbhigh.Text = Constants.General.EMPTY
        Me.tbLow.Text = Constants.General.EMPTY

    End Sub

    ' Purpose           : Get Data button click to fill the list for the selected combos
    ' Accepts           : object, EventArgs
    ' Returns           : none
    Private Sub OnFindMostActiveByVolumeClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    Private Sub OnCloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub OnColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ' While both flags are False, every resize or move re-reads the layout file, so the saved
        ' order and widths replace the user's change.
        If Not mblnAnyExchangeSelected AndAlso Not mblnAnySeriesSelected Then
            ResetColumns()
        End If
    End Sub

    ''' <summary>
    ''' A change of exchange hands all three combos to OnExchangesChanged, so the market and segment
    ''' lists follow the new exchange.
    ''' </summary>
    Private Sub SetComboSource(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged

        gobjUtilityEMS.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    ' Purpose           : Market selection changed, fills the segments and the group/series combo
    ' Accepts           : object, EventArgs
    ' Returns           : nothing
    Private Sub OnMarketSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged


        gobjUtilityEMS.OnMarketChanged(cboExchange, cboMarket, cboSegment, False, Nothing, False)

        ' The old source is dropped first, so an exchange other than the two handled below leaves
        ' the combo visible but empty.
        cboGroupSeries.DataSource = Nothing
        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            ' Equity on the first exchange lists groups, and equity on NSE lists series; the label
            ' text changes to match.
            If cboExchange.Text.Equals(Constants.General.EX_ZALVITRO) Then

                lblGroupSeries.Text = a.fn.퀵퀪()
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(Constants.General.EX_ZALVITRO_VALUE, Constants.General.MKT_EQUITY_VALUE, True, True)
            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                lblGroupSeries.Text = a.fn.퀈큩()
                If (mblnAnyExchangeSelected OrElse mblnAnySeriesSelected) Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If

            End If

        End If

    End Sub


    Private Sub createMW(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        CreateTempMW()


    End Sub

    ''' <summary>
    ''' Does nothing when the list is empty or no selected row gives a script, so no NewTemporaryMW
    ''' is created from an empty collection.
    ''' </summary>
    Private Sub CreateTempMW()

        If Me.ctlInheritedList.Items.Count > 0 Then
            FillScriptCollection()

            If Not m_objScriptCollection Is Nothing AndAlso m_objScriptCollection.Count > 0 Then
                objSearchEventArgs = New Search.SearchEventArgs(m_objScriptCollection, Nothing, Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME)
                ' The new instance is kept in objMwTemporaryNew, replacing any earlier one.
                objMwTemporaryNew = New NewTemporaryMW(a.fn.큟큳() + Me.cboExchange.Text, objSearchEventArgs, a.fn.큨퀜(), False, False, True)

            End If
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds m_objScriptCollection from the selected rows; exchange, market and token are read
    ''' as three parallel arrays whose index i is assumed to be the same row.
    ''' </summary>
    Private Sub FillScriptCollection()

        Dim objScriptInfo As Utilities.IScript
        Dim strExchangeCode As String
        Dim strScriptCode As String
        Dim strMarketCode As String
        Dim strScriptMarketCode As String


        Dim ArrScriptCollect As New ArrayList
        Dim strExch() As String
        Dim strMark() As String
        Dim strSymbol() As String
        ' The exchange and token column names are resolved through the screen's key map, while the
        ' market column is looked up by the literal name "market".
        strExch = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME), KeyMaps.FormColumnMap).ActualColumnName)
        strMark = Me.ctlInheritedList.GetAllTheSelectedValues("market")
        strSymbol = Me.ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME), KeyMaps.FormColumnMap).ActualColumnName)
        m_objScriptCollection = New Utilities.ScriptCollection
        ' Only the first entry of each array is checked; on Nothing, the warning is shown and the
        ' new collection stays empty, so CreateTempMW stops.
        If strExch(0) Is Nothing OrElse strMark(0) Is Nothing OrElse strSymbol(0) Is Nothing Then
            CommonDialog.MyMessage.Show(a.fn.퀠큆(), gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Warning)
            Exit Sub
        End If

        ' The loop runs over strExch's length, so strMark and strSymbol must be at least as long;
        ' rows with any blank value are skipped.
        For i As Integer = 0 To strExch.Length - 1
            If Not strExch(i).Trim.Length = 0 AndAlso Not strMark(i).Trim.Length = 0 AndAlso Not strSymbol(i).Trim.Length = 0 Then
                strExchangeCode = gobjUtilityEMS.GetExchangeId(strExch(i).Trim)
                strMarketCode = gobjUtilityEMS.GetMarketId(strMark(i))
                strScriptCode = strSymbol(i).Trim
                ' A key such as symbol "100", exchange id "1" and market id "2" gives "100_1_2",
                ' so a script repeated across selected rows is added once.
                strScriptMarketCode = strScriptCode + "_" + strExchangeCode + "_" + strMarketCode
                If Not ArrScriptCollect.Contains(strScriptMarketCode) Then
                    ArrScriptCollect.Add(strScriptMarketCode)
                    ' CInt and CLng throw on non-numeric ids, and nothing in this method catches
                    ' them; a script not found is skipped silently.
                    objScriptInfo = gobjUtilityScript.GetScript(CInt(strExchangeCode), CLng(strScriptCode), CInt(strMarketCode))
                    If Not objScriptInfo Is Nothing Then
                        m_objScriptCollection.Add(objScriptInfo)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Answers IBaseForm by returning the requested name unchanged as the value.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue


        Return pstrName

    End Function

    ''' <summary>
    ''' Reads the first line of the per-user layout file, where columns are separated by "|" and
    ''' each entry is "name,order,width,..." with at least four fields; for "Volume,2,80,x", the
    ''' header whose text matches "VOLUME" without regard to case is moved to display position 2 and
    ''' sized to 80.
    ''' </summary>
    Private Sub ResetColumns()
        Dim FilePath As String = Application.StartupPath & a.fn.큁() & CType(Constants.General.UserId, String) & a.fn.큟큪()
        Try
            ' When the file exists but its first line is empty or blank, nothing is changed and
            ' colheaders is left as it was.
            If File.Exists(FilePath) Then
                Using SR As New StreamReader(FilePath)

                Dim Str As String = SR.ReadLine()
                If Not Str Is Nothing AndAlso Str.Trim <> Constants.General.EMPTY Then
                    Dim arr As String() = Str.Split("|"c)
                    If arr.Length > 0 Then

                        Dim arcolumns As New ArrayList
                        'Enable list view updation
                        Me.ctlInheritedList.BeginUpdate()
                        Try
                        For Each COLUMN As String In arr
                            Dim ActColumn As String() = COLUMN.Split(New Char() {","c})
                            ' Entries with fewer than four comma-separated fields are skipped,
                            ' though only the first three are read.
                            If ActColumn.Length < 4 Then
                                Continue For
                            End If
                            For Each header As ColumnHeader In Me.ctlInheritedList.Columns
                                If ActColumn(0).Trim.ToUpper = header.Text.Trim.ToUpper Then

                                    Dim lvcol As LV_COLUMN
                                    lvcol = New LV_COLUMN
                                    ' Only the order flag is set, so the native call changes
                                    ' position and leaves the text, width and format alone.
                                    lvcol.mask = LVCF_ORDER
                                    lvcol.iOrder = CType(ActColumn(1), Integer)
                                    Dim SR1 As Boolean = SendMessage(Me.ctlInheritedList.Handle, LVM_SETCOLUMN, header.Index, lvcol)
                                    ' Hidden columns still get their saved position but are forced
                                    ' to width 0.
                                    If Not arrColumnsHidden.Contains(header.Text) Then

                                        header.Width = CType(ActColumn(2), Integer)
                                    Else
                                        header.Width = 0
                                    End If
                                    arcolumns.Add(header.Text)
                                    Exit For

                                End If
                            Next
                        Next
                        Finally
                            'reflowing screen as all the columns are inserted now end updatation/invalidate the content. 
                            Me.ctlInheritedList.EndUpdate()
                        End Try
                        ' Holds only the headers matched in the file, in file order; list columns
                        ' that are not named in the file are left out.
                        Me.colheaders = arcolumns.ToArray(GetType(String))
                    End If
                End If
                End Using
            Else
                ' If the user has no layout file yet, the shared default is copied to the per-user
                ' path and the method runs again to read it. Any exception, such as a failed copy
                ' or a non-numeric order or width, ends the method and is logged.
                File.Copy(Application.StartupPath & a.fn.큟큪(), FilePath)

                ' The second pass finds the copied file; if the shared default is absent,
                ' File.Copy throws and the catch ends it, so there is no further recursion.
                ResetColumns()
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog(ex.Message)
        End Try

    End Sub
    Private Sub ShowHiddenColumns()

        If Not Me.arrColumnsHidden Is Nothing AndAlso Me.arrColumnsHidden.Count > 0 Then
            For Each header As ColumnHeader In Me.ctlInheritedList.Columns
                If Me.arrColumnsHidden.Contains(header.Text) Then
                    header.Width = 0
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Up and Down step the high bound by 0.05 and are only handled when the text is numeric;
    ''' "1.00" with Down gives "0.95", and with Up gives "1.05".
    ''' </summary>
    Private Sub OnTextBoxKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        If IsNumeric(tbhigh.Text) Then
            Dim iIncrValue As Double = 0.05

            ''change the text by accordingly, if ok incr. value is valid else set to default value
            Try
                Dim dblTBValue As Double
                If tbhigh.Text.Trim.Length = 0 OrElse tbhigh.Text.Trim = a.fn.큓쿼() Then
                    dblTBValue = 0
                Else
                    dblTBValue = CType(tbhigh.Text, Double)
                End If

                If iIncrValue > 0 AndAlso e.KeyCode = Keys.Down Then
                    '' -   then change the textbox value to the lesser value only,and chages should
                    '' decrement the textbox value, checking done to reduce extra conversion
                    If Not dblTBValue = iIncrValue Then
                        tbhigh.Text = CType(dblTBValue - iIncrValue, String)
                    End If
                    ' A step below zero, such as "0.02" with Down giving -0.03, replaces the text
                    ' with the fixed value on the next line instead.
                    If dblTBValue - iIncrValue < 0 Then
                        tbhigh.Text = a.fn.퀒()
                    End If

                ElseIf iIncrValue > 0 AndAlso e.KeyCode = Keys.Up Then
                    '' - then change the textbox value to the lesser value only
                    '' increment the tb value
                    tbhigh.Text = CType(dblTBValue + iIncrValue, String)


                ElseIf e.KeyCode = Keys.Delete Then
                    ' Delete is marked handled only while the text is numeric.
                    e.Handled = True
                End If

            Catch objExcep As Exception
                Infrastructure.Logger.WriteLog(a.fn.큢큣() & objExcep.Message)
                Infrastructure.Logger.WriteLog(a.fn.퀌큔() & CType(iIncrValue, String))
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same stepping rules as OnTextBoxKeyDown, applied to the low bound.
    ''' </summary>
    Private Sub tbLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown


        If IsNumeric(tbLow.Text) Then
            Dim iIncrValue As Double = 0.05

            ''change the text by accordingly, if ok incr. value is valid else set to default value
            Try
                Dim dblTBValue As Double
                If tbLow.Text.Trim.Length = 0 OrElse tbLow.Text.Trim = a.fn.큓쿼() Then
                    dblTBValue = 0
                Else
                    dblTBValue = CType(tbLow.Text, Double)
                End If

                If iIncrValue > 0 AndAlso e.KeyCode = Keys.Down Then
                    '' -   then change the textbox value to the lesser value only,and changes should
                    '' decrement the textbox value, checking done to reduce extra conversion
                    If Not dblTBValue = iIncrValue Then
                        tbLow.Text = CType(dblTBValue - iIncrValue, String)
                    End If
                    If dblTBValue - iIncrValue < 0 Then
                        tbLow.Text = a.fn.퀒()
                    End If

                ElseIf iIncrValue > 0 AndAlso e.KeyCode = Keys.Up Then
                    '' - then change the textbox value to the lesser value only
                    '' increment the tb value
                    tbLow.Text = CType(dblTBValue + iIncrValue, String)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If

            Catch objExcep As Exception
                Infrastructure.Logger.WriteLog(a.fn.큢큣() & objExcep.Message)
                Infrastructure.Logger.WriteLog(a.fn.퀌큔() & CType(iIncrValue, String))
            End Try
        End If
    End Sub

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean

End Class
