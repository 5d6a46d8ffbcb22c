' Requests from a server the instruments most active by traded value, either live or over a chosen
' historical period, and shows the rows in an inherited list control. The exchange, market,
' segment and group/series combos, along with the top count and the high and low boxes, feed
' FillListView. FillListView packs these into parallel name and value arrays and sends the
' request. The reply returns through SetGridData, which moves to the UI thread, loads the list and
' then reapplies the saved column order and widths from a per-user text file. Selected rows can be
' turned into a script collection and opened in a temporary market watch.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Utilities.UtilitiesHelper
Imports HTTPRequestHelper.HTTPHelper
Imports HTTPRequestHelper
Imports Constants.General
Imports Constants.ScriptConstants
Imports RecordSplitter
Imports CommonDialog
Imports Infrastructure

Public Class frmListMostActiveByValue
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' Holds the market watch window built by OnFindClick; each new build replaces the reference.
    ''' </summary>
    Dim MWValuation As NewTemporaryMW
    ''' <summary>
    ''' Matches the Win32 LVCOLUMN layout so SendMessage can pass it by reference. Only mask and
    ''' iOrder are filled here, and the mask of LVCF_ORDER tells the list view to apply only the
    ''' display order.
    ''' </summary>
    Public Structure LV_COLUMN
        Dim mask As Integer
        Dim fmt As Integer
        Dim cx As Integer
        Dim pszText As String
        Dim cchTextMax As Integer
        Dim iSubItem As Integer
        Dim iImage As Integer
        Dim iOrder As Integer
    End Structure

    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
    ''' <summary>
    ''' LVM_SETCOLUMN works out to &amp;H1000 + 96 = &amp;H1060, the list view message used to
    ''' reorder a column by its index.
    ''' </summary>
    Private Const LVM_FIRST As Int32 = &H1000
    Private Const LVCF_ORDER As Int32 = &H20
    Private Const LVM_GETCOLUMN As Int32 = LVM_FIRST + 95
    Private Const LVM_SETCOLUMN As Int32 = LVM_FIRST + 96

    ''' <summary>
    ''' Rebuilt on each OnFindClick from the scripts CreateScripts collected.
    ''' </summary>
    Dim _NewSearchEventArgs As Search.SearchEventArgs
    Dim _UserSelectedScripts As Utilities.ScriptCollection
    ''' <summary>
    ''' Column texts whose width ShowHideColumns and hidecolumn force to 0. SetGridData clears this
    ''' list before each layout pass.
    ''' </summary>
    Dim hiddencolumns As New ArrayList
    ''' <summary>
    ''' Texts of the headers matched by the saved settings, in file order. If no pass has ever set
    ''' it, SetGridData fills it from the list's own headers.
    ''' </summary>
    Dim hiddencolumnsWidth As String()
    ''' <summary>
    ''' FillListView builds its request names as literal strings and constants rather than from
    ''' these members.
    ''' </summary>
    Enum Parameters
        ExchangeId
        SegmentId
        Market
        GROUP
        Top
        High
        Low
        Size
    End Enum

    ''' <summary>
    ''' The designer setup must run first so the combo boxes exist before InitializeComponentMine
    ''' fills them and selects the default exchange.
    ''' </summary>
    Public Sub New()
        'This call is required by the Windows Form Designer.
        MyBase.New()
        InitializeComponent()
        InitializeComponentMine()
    End Sub

    Private Sub InitializeComponentMine()
        gobjUtilityEMS.FillExchangeCombo(CType(cboExchange, ComboBox), True)
        gobjUtilityEMS.FillMarketCombo(CType(cboMarket, ComboBox), True)
        gobjUtilityEMS.FillSegmentCombo(CType(cboSegment, ComboBox), True, False)
        gobjUtilityEMS.SetExchangeId(CType(cboExchange, ComboBox), gobjUtilityEMS.GetExchangeId(Constants.General.EX_ZALVITRO_VALUE))
    End Sub

    ''' <summary>
    ''' The group/series picker stays hidden until an equity market is chosen. Top is set to the
    ''' first item starting with "25"; if none matches, FindString returns -1 and nothing is
    ''' selected. Data is requested before the docking setup, and the group value and the high and
    ''' low boxes are reset afterward.
    ''' </summary>
    Private Sub frmListMostActiveByValue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE
        lblGroupSeries.Visible = False
        cboGroupSeries.Visible = False
        CboTop.SelectedIndex = CboTop.FindString("25")
        Call FillListView()

        큕.퀭.큕(Me, pnlSearch, "Most Active By Value", 3, ctlInheritedList, dockmanger)
        Me.cboGroupSeries.SelectedValue = 0
        Me.tbhigh.Text = ""
        Me.tbLow.Text = ""
    End Sub

    ''' <summary>
    ''' Despite the name, only the Find button triggers this, so changing a combo does not by itself
    ''' refresh the list.
    ''' </summary>
    Private Sub Combobox_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FillListView()
    End Sub


    Private Sub btnclose_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#Region "Dock Functionality "
    ''' <summary>
    ''' After the user moves or resizes columns, the saved layout is applied again. This happens
    ''' only while neither "any" flag is True.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If Not mblnAnyExchangeSelected AndAlso Not mblnAnySeriesSelected Then
            ShowHideColumns()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The shared utility repopulates the market and segment combos to match the chosen exchange.
    ''' </summary>
    Private Sub OnExchangeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilityEMS.OnExchangesChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Clearing DataSource first ensures a non-equity market leaves the picker empty as well as
    ''' hidden. For equity, the label and list depend on the exchange text: one exchange gets
    ''' distinct groups, and EX_NSE gets distinct series.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilityEMS.OnMarketChanged(CType(cboExchange, ComboBox), CType(cboMarket, ComboBox), CType(cboSegment, ComboBox), False, Nothing, False)
        cboGroupSeries.DataSource = Nothing
        If Not cboMarket.Text.Equals(Constants.General.MKT_EQUITY) Then
            lblGroupSeries.Visible = False
            cboGroupSeries.Visible = False
        Else
            lblGroupSeries.Visible = True
            cboGroupSeries.Visible = True
            If cboExchange.Text.Equals(EXCHANGE_NSE) Then
                lblGroupSeries.Text = "Group"
                cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctGroup(CInt(EX_ZALVITRO_VALUE), CInt(MKT_EQUITY_VALUE), True, True)
            ElseIf cboExchange.Text.Equals(Constants.General.EX_NSE) Then
                lblGroupSeries.Text = "Series"
                If mblnAnyExchangeSelected OrElse mblnAnySeriesSelected Then
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                Else
                    cboGroupSeries.DataSource = gobjUtilityScript.GetDistinctSeries(False)
                End If
            End If
        End If
    End Sub

    Private Sub btnCreateMW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateMW.Click
        OnFindClick()
    End Sub

    ''' <summary>
    ''' Acts only when the list has rows and CreateScripts found at least one script. The exchange
    ''' text goes into the new window's title.
    ''' </summary>
    Private Sub OnFindClick()
        If ctlInheritedList.Items.Count > 0 Then
            CreateScripts()
            If Not _UserSelectedScripts Is Nothing Then
                If _UserSelectedScripts.Count > 0 Then
                    _NewSearchEventArgs = New Search.SearchEventArgs(_UserSelectedScripts, Nothing, "")
                    MWValuation = New NewTemporaryMW("Most Active By Value - " + cboExchange.Text, _NewSearchEventArgs, a.fn.큨퀜(), False, False, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the exchange, market and token columns of the selected rows as three parallel arrays,
    ''' where index i describes one row. The exchange and token column names come from the form's
    ''' key map. Rows with any blank field are skipped. A key such as "2885|1|2" (token, exchange
    ''' id, market id) drops duplicate rows before the script lookup, and scripts the lookup cannot
    ''' find are left out.
    ''' </summary>
    Private Sub CreateScripts()
        Dim script As Utilities.IScript

        Dim exchangeArray As String()
        Dim marketArray As String()
        Dim tokenArray As String()

        Dim ScriptIdentification As New ArrayList

        exchangeArray = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        marketArray = ctlInheritedList.GetAllTheSelectedValues("Market")
        tokenArray = ctlInheritedList.GetAllTheSelectedValues(DirectCast(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)
        _UserSelectedScripts = New Utilities.ScriptCollection()

        ' Only the first element of each array is checked here. If any of them is Nothing, the
        ' user is told there is nothing to select and the collection stays empty.
        If (exchangeArray(0) IsNot Nothing AndAlso marketArray(0) IsNot Nothing) AndAlso tokenArray(0) IsNot Nothing Then
            For i As Integer = 0 To exchangeArray.Length - 1
                If exchangeArray(i).Trim().Length > 0 AndAlso marketArray(i).Trim().Length > 0 AndAlso tokenArray(i).Trim().Length > 0 Then
                    Dim exchangeid As String = gobjUtilityEMS.GetExchangeId(exchangeArray(i).Trim)
                    Dim marketid As String = gobjUtilityEMS.GetMarketId(marketArray(i).Trim)
                    Dim token As String = tokenArray(i).Trim

                    Dim ScriptId As String = token + "|" + exchangeid + "|" + marketid

                    If Not ScriptIdentification.Contains(ScriptId) Then
                        ScriptIdentification.Add(ScriptId)

                        script = gobjUtilityScript.GetScript(CInt(exchangeid), CLng(token), CInt(marketid))
                        If script IsNot Nothing Then
                            _UserSelectedScripts.Add(script)
                        End If
                    End If
                End If
            Next i
        Else
            MyMessage.Show("No data to select.", gstrMyTitle, Me.Text, CustomDialogIcons.None)
        End If
    End Sub

    ''' <summary>
    ''' Returns the requested name unchanged. CreateScripts calls MyBase.GetValue with two
    ''' arguments, so it reaches the base form's map rather than this overload.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function
#Region "FillListView"
    ''' <summary>
    ''' Applies the first line of a per-user settings file in the startup folder. The line is a set
    ''' of "|"-separated entries, each with at least four comma parts: text, order, width and more.
    ''' A header whose trimmed text matches an entry's text, ignoring case, gets its display order
    ''' set through LVM_SETCOLUMN and its width from the third part, or 0 if it is listed as hidden.
    ''' For example, "Symbol,2,80,x" moves Symbol to position 2 at 80 pixels wide.
    ''' </summary>
    Private Sub ShowHideColumns()
        Try
            Dim filepath As String = Application.StartupPath + a.fn.큁() + CStr(Constants.General.UserId) + ".txt"
            If IO.File.Exists(filepath) Then
                Using sr As New StreamReader(filepath)
                Dim cols As String = sr.ReadLine
                If cols IsNot Nothing Then
                    If cols.Trim <> "" Then
                        Dim columnsettings As String() = cols.Split("|"c)
                        If columnsettings.Length > 0 Then
                            Dim blnSuccess As Boolean
                            Dim columnProperty As LV_COLUMN
                            Dim savedcolumns As New ArrayList
                            ctlInheritedList.BeginUpdate()
                            Try
                            For Each columnsetting As String In columnsettings
                                Dim items As String() = columnsetting.Split(","c)
                                ' Entries with fewer than four parts are skipped, and so are
                                ' entries whose text matches no header.
                                If items.Length < 4 Then
                                    Continue For
                                End If
                                For Each l As ColumnHeader In ctlInheritedList.Columns
                                    If items(0).Trim.ToUpper = l.Text.Trim.ToUpper Then
                                        columnProperty = New LV_COLUMN
                                        columnProperty.mask = LVCF_ORDER
                                        ' A non-numeric order or width throws here. The Finally
                                        ' still ends the update, and the outer empty Catch stops
                                        ' the pass, leaving the earlier entries applied.
                                        columnProperty.iOrder = CType(items(1), Integer)
                                        blnSuccess = (SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, l.Index, columnProperty) <> 0)
                                        If Not hiddencolumns.Contains(l.Text) Then
                                            l.Width = CInt(items(2))
                                        Else
                                            l.Width = 0
                                        End If
                                        savedcolumns.Add(l.Text)
                                        Exit For
                                    End If
                                Next
                            Next
                            Finally
                                ctlInheritedList.EndUpdate()
                            End Try
                            ' Only matched entries are recorded, in the order they appear in the
                            ' file.
                            hiddencolumnsWidth = CType(savedcolumns.ToArray(GetType(String)), String())
                        End If
                    End If
                End If
                End Using
            Else
                ' When the per-user file is missing, a default file from the startup path is
                ' copied to its place and the method calls itself again to apply it. Any exception
                ' from the copy is swallowed by the empty Catch.
                System.IO.File.Copy(Application.StartupPath + ".txt", filepath)
                ShowHideColumns()
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Hiding by zero width keeps each column in place, so column indexes and the values read from
    ''' them stay the same.
    ''' </summary>
    Private Sub hidecolumn()
        If hiddencolumns IsNot Nothing AndAlso hiddencolumns.Count > 0 Then
            For Each l As ColumnHeader In ctlInheritedList.Columns
                If hiddencolumns.Contains(l.Text) Then l.Width = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the box holds a number, so arrow keys do nothing on an empty box. Up adds
    ''' 0.05 and Down subtracts it, and the result is written back as text. Delete is marked
    ''' handled, and parse errors are logged rather than shown.
    ''' </summary>
    Private Sub TbHigh_KeyPressDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbhigh.KeyDown
        Dim incrementvalue As Double
        If IsNumeric(Me.tbhigh.Text) Then
            incrementvalue = 0.05
            Dim currentValue As Double
            Try 'This try catch has been added to avoid exceptions that are being thrown at the client side
                If Me.tbhigh.Text.Trim.Length = 0 OrElse Me.tbhigh.Text.Trim = "0" Then
                    currentValue = 0
                Else
                    currentValue = CType(Me.tbhigh.Text, Double)
                End If
                If incrementvalue > 0 AndAlso e.KeyCode = Keys.Down Then
                    ' Down subtracts 0.05 except when the value is exactly 0.05, so stepping stops
                    ' there, and a step below 0 clears the box. Up from "1" gives "1.05".
                    If currentValue <> incrementvalue Then
                        Me.tbhigh.Text = CType(currentValue - incrementvalue, String)
                    End If
                    If currentValue - incrementvalue < 0 Then
                        Me.tbhigh.Text = ""
                    End If
                ElseIf incrementvalue > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbhigh.Text = CType(currentValue + incrementvalue, String)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Exception: " + ex.Message)
                Logger.WriteLog("incrementvalue :=" + CStr(incrementvalue))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Steps the low box exactly as TbHigh_KeyPressDown steps the high box: 0.05 per arrow press,
    ''' stopping at 0.05 and clearing when the value would go below zero.
    ''' </summary>
    Private Sub tbLow_KeyPressDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbLow.KeyDown
        Dim incrementvalue As Double
        If IsNumeric(Me.tbLow.Text) Then
            incrementvalue = 0.05
            Dim currentValue As Double
            Try 'This try catch has been added to avoid exceptions that are being thrown at the client side
                If Me.tbLow.Text.Trim.Length = 0 OrElse Me.tbLow.Text.Trim = "0" Then
                    currentValue = 0
                Else
                    currentValue = CType(Me.tbLow.Text, Double)
                End If
                If incrementvalue > 0 AndAlso e.KeyCode = Keys.Down Then
                    If currentValue <> incrementvalue Then
                        Me.tbLow.Text = CType(currentValue - incrementvalue, String)
                    End If
                    If currentValue - incrementvalue < 0 Then
                        Me.tbLow.Text = ""
                    End If
                ElseIf incrementvalue > 0 AndAlso e.KeyCode = Keys.Up Then
                    Me.tbLow.Text = CType(currentValue + incrementvalue, String)
                ElseIf e.KeyCode = Keys.Delete Then
                    e.Handled = True
                End If
            Catch ex As Exception
                Logger.WriteLog("Exception: " + ex.Message)
                Logger.WriteLog("incrementvalue :=" + CStr(incrementvalue))
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds one of two requests. The history request sends Type=Value and a period from the
    ''' checked radio button; if none is checked, that value stays Nothing. It also sends the
    ''' exchange, market and segment ids, the top count and HighValue/LowValue, and goes to a
    ''' separate history URL. The live request sends the exchange, segment and market ids, the group
    ''' text, the top count and High/Low. The reply is delivered to SetGridData through the
    ''' ResponseReturned delegate.
    ''' </summary>
    Public Sub FillListView()

        ' Both arrays have ten slots (0 to 9). Slots a request does not fill stay Nothing but are
        ' still passed along.
        Dim Parameters(9) As String
        Dim Values(9) As String
        If Me.chkhistory.Checked = True Then
            Parameters(0) = "Type"
            Values(0) = "Value"

            Parameters(1) = "Period"
            If radioWeekly.Checked Then
                Values(1) = a.fn.퀁큭()
            ElseIf RadioMonthly.Checked Then
                Values(1) = a.fn.큢큕()
            ElseIf RadioQuaterly.Checked Then
                Values(1) = a.fn.큢퀫()
            ElseIf RadioYearly.Checked Then
                Values(1) = a.fn.큢퀘()
            End If

            Parameters(2) = "exchangeId"
            Values(2) = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))

            Parameters(3) = "market"
            Values(3) = gobjUtilityEMS.GetMarketId(CType(cboMarket, ComboBox))

            Parameters(4) = "segmentId"
            Values(4) = gobjUtilityEMS.GetSegmentId(CType(cboSegment, ComboBox))

            Parameters(5) = a.fn.큖퀯()
            Values(5) = CboTop.Text

            Parameters(6) = "HighValue"
            Values(6) = tbhigh.Text

            Parameters(7) = "LowValue"
            Values(7) = tbLow.Text
        Else
            Parameters(0) = Constants.MarketConstants.PARAMMOSTACTIVEBYVALUEEXID
            Values(0) = gobjUtilityEMS.GetExchangeId(CType(cboExchange, ComboBox))

            Parameters(1) = Constants.TopGainerBean.f_SegmentId
            Values(1) = gobjUtilityEMS.GetSegmentId(CType(cboSegment, ComboBox))

            Parameters(2) = Constants.TopGainerBean.f_Market
            Values(2) = gobjUtilityEMS.GetMarketId(CType(cboMarket, ComboBox))

            Parameters(3) = "Group"
            Values(3) = cboGroupSeries.Text

            Parameters(4) = a.fn.큖퀯()
            Values(4) = CboTop.Text

            Parameters(5) = "High"
            Values(5) = tbhigh.Text

            Parameters(6) = "Low"
            Values(6) = tbLow.Text

        End If

        Dim FillResponse As Object

        FillResponse = New ResponseReturned(AddressOf SetGridData)
        Try
            If Me.chkhistory.Checked = True Then
                GetDataFromServer(a.fn.큢큓(), Parameters, Values, False, FillResponse, False, "")
            Else
                GetDataFromServer(Constants.MarketConstants.URL_LIST_MOST_ACTIVE_BY_VALUE, Parameters, Values, False, FillResponse, False, "")
            End If

        Catch ex As Exception
            ' Only errors thrown while the request is being sent reach this handler; the outcome
            ' of the reply is judged in SetGridData.
            MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' History mode turns on the period group with Weekly as the default. It disables the
    ''' group/series picker because the history request does not send it. The list is flagged as
    ''' having changed columns, and its context menu is shown only in live mode.
    ''' </summary>
    Private Sub chkhistory_CheckedChanged(sender As Object, e As EventArgs) Handles chkhistory.CheckedChanged
        If Me.chkhistory.Checked = True Then
            grphistory.Enabled = True
            Me.radioWeekly.Checked = True
            cboGroupSeries.Enabled = False
        Else
            Me.grphistory.Enabled = False
            cboGroupSeries.Enabled = True
        End If
        ctlInheritedList.ColumnsChanged = True
        ctlInheritedList.ShowContextMenu = Not Me.chkhistory.Checked
    End Sub

    ''' <summary>
    ''' Can be called off the UI thread, so it reposts itself through Invoke and returns. The first
    ''' field of the first record is a status: 0 means success and the whole reply is loaded into
    ''' the list, while any other value shows field 1 as a message. A non-numeric status makes
    ''' Convert.ToInt16 throw.
    ''' </summary>
    Private Sub SetGridData(ByVal strData As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String)(AddressOf SetGridData), strData)
            Return
        End If
        ' CheckForIllegalCrossThreadCalls is a shared property, so this turns off the cross-thread
        ' check for every control in the process, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ctlInheritedList.ClearObjects()
        Dim recordhelper As New RecordHelper(strData)

        If Convert.ToInt16(recordhelper.getField(0, 0)) = 0 Then
            ctlInheritedList.SetMessage(strData)
            ' Clearing the hidden list before ShowHideColumns means the saved widths are applied
            ' in full after each successful load.
            hiddencolumns.Clear()
            ShowHideColumns()
            If hiddencolumnsWidth Is Nothing Then hiddencolumnsWidth = ctlInheritedList.GetColumnHeaders()
        Else
            MyMessage.Show(recordhelper.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.None)
        End If

    End Sub

    ''' <summary>Nothing sets these: the group and series lists come from the script store.</summary>
    Private Shared mblnAnyExchangeSelected, mblnAnySeriesSelected As Boolean
End Class
