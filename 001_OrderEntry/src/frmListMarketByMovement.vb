' Windows Forms screen that requests a market-by-movement listing for one instrument, shows the
' reply in an inherited list control and draws the rows as a chart. The user picks exchange,
' market and segment. Equity and EGR segments use a symbol/series text panel, and every other
' segment uses a contract selector; btnFind_Click picks FillListView or
' FillListViewfromcontractselecttor by which of the two is visible. Both send the same request as
' parallel column/value arrays and route the reply to ProcessResponseHandler. That handler moves
' onto the UI thread, fills the list, reapplies the per-user saved column order through a
' list-view SendMessage call, then builds the chart. FillControlsUsingCurrentlySelectedScript
' preloads the fields from global script data, and SearchWindowClosed applies the script picked in
' the search dialog.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Utilities
Imports Constants
Imports Constants.General
Imports Search
Imports RecordSplitter
Imports Infrastructure

Public Class frmListMarketByMovement
    Inherits GUI.cmpForm
    Implements IBaseForm

#Region "Constructor"
    ''' <summary>
    ''' Builds the form. InitializeComponent must run before Initialize, because Initialize fills
    ''' the combo boxes and the contract selector that the designer code creates.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Initialize()
    End Sub
#End Region
    ''' <summary>
    ''' Set to True when the security search is opened and reset to False once the search window
    ''' reports back.
    ''' </summary>
    Private mblnloadComplete As Boolean
    ''' <summary>
    ''' True only while FillControlsUsingCurrentlySelectedScript sets the combos in code.
    ''' cboSegment_SelectedIndexChanged checks it so it does not re-point the contract selector and
    ''' wipe the contract values being loaded.
    ''' </summary>
    Private mblnFromAppLoading As Boolean = False
    Private marrDates() As Date
    Private marrPercentageChangeInPrice() As Decimal
    Private marrPrices() As Decimal
    Private mintPercentageChangeInPriceArr() As Integer
    Private mdblRoundInterval() As Decimal

#Region "Column Change"
    ''' <summary>
    ''' Win32 list-view constants used to reorder columns directly on the native control. LVCF_ORDER
    ''' is the mask bit that tells the control only iOrder is valid, so a set-column call with this
    ''' mask changes display order and leaves width and text alone.
    ''' </summary>
    Private Const LVM_FIRST As Integer = &H1000
    Private Const LVCF_ORDER As Integer = &H20
    Private Const LVM_GETCOLUMN As Integer = &H1000 + 95
    Private Const LVM_SETCOLUMN As Integer = &H1000 + 96

    ''' <summary>
    ''' Managed mirror of the native list-view column record. The field order and types must match
    ''' the native layout, because SendMessage passes it ByRef as a pointer. This form fills only
    ''' mask and iOrder.
    ''' </summary>
    Public Structure LV_COLUMN
        Public mask As Integer
        Public fmt As Integer
        Public cx As Integer
        Public pszText As String
        Public cchTextMax As Integer
        Public iSubItem As Integer
        Public iImage As Integer
        Public iOrder As Integer
    End Structure

    ''' <summary>
    ''' Overload of SendMessage that takes the column record ByRef. It returns nonzero when the list
    ''' view accepts the message.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Message As Integer, ByVal wParam As Integer, ByRef objLVCOLUMN As LV_COLUMN) As Integer
    End Function
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Header texts of columns to keep hidden. Matching columns get width 0 in
    ''' PrepareIgnoredColumnCollection and SetAllColumnsOrder. ProcessResponseHandler clears the
    ''' list before each reload.
    ''' </summary>
    Private mstrColumns As ArrayList = New ArrayList
    ''' <summary>
    ''' Header texts in the order they were matched from the saved layout file. If no saved entry
    ''' matched, ProcessResponseHandler fills it with the list's current headers.
    ''' </summary>
    Private mstrColumnPosition() As String

    ''' <summary>
    ''' Slot indices into the parallel column-name and value arrays sent with the request, so each
    ''' column name and its value share one index.
    ''' </summary>
    Public Enum Parameters
        ExchangeId
        SegmentId
        Token
        Market
        Symbol
        RoundInterval
        SIZE
    End Enum

    ''' <summary>
    ''' Signature used to marshal a response string back onto the UI thread in
    ''' ProcessResponseHandler.
    ''' </summary>
    Private Delegate Sub ResponseReturned(ByVal pstrResponse As String)
#End Region

#Region "Events"

    ' Search form object
    Private mfrmSearch As frmSearchContracts

    ''' <summary>
    ''' The form subscribes to its own event in the Load handler, so raising it from the symbol or
    ''' series LostFocus handlers runs ReceiveEquitySymbolChangedEvent.
    ''' </summary>
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
#End Region

#Region "Methods"
    ''' <summary>
    ''' Fills the exchange, market and segment combos, selects the default exchange and loads the
    ''' contract selector's expiry dates for that exchange. Any exception is swallowed, which can
    ''' leave some controls unfilled without any message.
    ''' </summary>
    Private Sub Initialize()
        Try
            gobjUtilities.FillExchangeCombo(cboExchange, False)
            gobjUtilities.FillMarketCombo(cboMarket, False)
            gobjUtilities.FillSegmentCombo(cboSegment, False, False)
            gobjUtilities.SetExchangeId(cboExchange, gobjUtilities.GetExchangeId(gstrDefaultExchange))
            ' Series codes are limited to two characters.
            txtSeries.MaxLength = 2
            ctlContractSelector.ExpiryDates = gFTConnect.FetchScriptExpiryDates(gobjUtilities.GetExchangeId(gstrDefaultExchange), ALL_TEXT)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends the list request using the plain exchange, segment and market combos and the symbol
    ''' text box. btnFind_Click uses this path when the contract selector is hidden.
    ''' </summary>
    Public Sub FillListView()
        ' The interval must be numeric or match one of the combo's own entries. For example "15"
        ' passes as numeric and a listed non-numeric entry passes by matching; free text that is
        ' neither stops here with a message and sends no request.
        If Not IsNumeric(cmbinterval.Text) AndAlso Not cmbinterval.Items.Contains(cmbinterval.Text) Then
            CommonDialog.MyMessage.Show(str_INTERVAL_POSITIVE_INTEGER_ERROR, gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        ' Both arrays have nine slots, but only the six Parameters indices are set below, so name
        ' and value for a parameter always sit at the same index.
        Dim strColumns(8) As String
        Dim strValues(8) As String

        Me.Cursor = Cursors.WaitCursor
        strColumns(Parameters.ExchangeId) = SecurityByQuarterBean.f_ExId
        strValues(Parameters.ExchangeId) = gobjUtilities.GetExchangeId(cboExchange)

        strColumns(Parameters.SegmentId) = SecurityByQuarterBean.f_SegmentId
        strValues(Parameters.SegmentId) = gobjUtilities.GetSegmentId(cboSegment)

        strColumns(Parameters.Token) = SecurityByQuarterBean.f_Token
        strValues(Parameters.Token) = txtToken.Text

        strColumns(Parameters.Symbol) = SecurityByQuarterBean.f_Symbol
        strValues(Parameters.Symbol) = txtSymbol.Text

        strColumns(Parameters.RoundInterval) = str_INTERVAL_TABLE_ZALRORO_COLUMN
        strValues(Parameters.RoundInterval) = cmbinterval.Text

        strColumns(Parameters.Market) = SecurityByQuarterBean.f_Market
        strValues(Parameters.Market) = gobjUtilities.GetMarketId(cboMarket)

        ' A token of ALL_TEXT or DISPLAY_ALL means no single instrument is chosen. The list is
        ' cleared and no request is sent; the cursor is restored first because the method exits
        ' before the end.
        If strValues(Parameters.Token) = ALL_TEXT OrElse strValues(Parameters.Token) = DISPLAY_ALL Then
            Me.Cursor = Cursors.Default
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If

        Invalidate()

        Try
            Dim objStackTrace As New StackTrace()
            Logger.WriteLog(objStackTrace.ToString())
            ' The reply goes to ProcessResponseHandler through this delegate. That handler copes
            ' with being called off the UI thread, so this method does not fill the list itself.
            Dim objResponseHandler As Object = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ProcessResponseHandler)
            SendRequest(str_LIST_MARKET_BY_MOVEMENT_REQUEST, strColumns, strValues, False, objResponseHandler, False, ALL_TEXT)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try

        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Same request as FillListView, except that exchange, segment, symbol and market come from the
    ''' contract selector. The token still comes from txtToken, which btnFind_Click fills from the
    ''' selector just before calling this.
    ''' </summary>
    Public Sub FillListViewfromcontractselecttor()
        Dim objStackTrace As New StackTrace()
        Logger.WriteLog(objStackTrace.ToString())
        If Not IsNumeric(cmbinterval.Text) AndAlso Not cmbinterval.Items.Contains(cmbinterval.Text) Then
            CommonDialog.MyMessage.Show(str_INTERVAL_POSITIVE_INTEGER_ERROR, gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Exit Sub
        End If
        Dim strColumns(8) As String
        Dim strValues(8) As String

        Me.Cursor = Cursors.WaitCursor
        strColumns(Parameters.ExchangeId) = SecurityByQuarterBean.f_ExId
        strValues(Parameters.ExchangeId) = ctlContractSelector.ExchangeId

        strColumns(Parameters.SegmentId) = SecurityByQuarterBean.f_SegmentId
        ' Derivative segment ids are not read from a combo; they are derived from the selected
        ' instrument name through the shared utility.
        strValues(Parameters.SegmentId) = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(ctlContractSelector.InstrumentName, MKT_DERIVATIVE_VALUE, ALL_TEXT)

        strColumns(Parameters.Token) = SecurityByQuarterBean.f_Token
        strValues(Parameters.Token) = txtToken.Text

        strColumns(Parameters.Symbol) = SecurityByQuarterBean.f_Symbol
        strValues(Parameters.Symbol) = ctlContractSelector.Symbol

        strColumns(Parameters.RoundInterval) = str_INTERVAL_TABLE_ZALRORO_COLUMN
        strValues(Parameters.RoundInterval) = cmbinterval.Text

        strColumns(Parameters.Market) = SecurityByQuarterBean.f_Market
        strValues(Parameters.Market) = ctlContractSelector.MarketId

        If strValues(Parameters.Token) = ALL_TEXT OrElse strValues(Parameters.Token) = DISPLAY_ALL Then
            Me.Cursor = Cursors.Default
            ctlInheritedList.Items.Clear()
            Exit Sub
        End If

        Invalidate()

        Try
            Dim objResponseHandler As Object = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf ProcessResponseHandler)
            SendRequest(str_LIST_MARKET_BY_MOVEMENT_REQUEST, strColumns, strValues, False, objResponseHandler, False, ALL_TEXT)
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the globally selected script into the form and then runs a search. Equity scripts fill
    ''' the symbol panel. Markets above equity fill the contract selector from the derivative
    ''' globals. If the market id is below equity, neither branch runs, so symbol stays ALL_TEXT and
    ''' token and ids stay 0.
    ''' </summary>
    Public Sub FillControlsUsingCurrentlySelectedScript()
        Dim intExchangeId As Long, intMarketId As Long, intSegmentId As Long, lngToken As Long
        Dim strSymbol As String = ALL_TEXT
        ' Raised before any combo changes so the segment handler skips resetting the contract
        ' selector while these values are loaded.
        mblnFromAppLoading = True
        Try
            ' Selects the interval entry at index 2, the same entry the Load handler picks.
            Me.cmbinterval.SelectedIndex = 2
            intMarketId = gstrSecurityDataExchangeValue
            If intMarketId = MKT_EQUITY_VALUE Then
                strSymbol = gstrSecurityDataSymbol
                lngToken = gstrSecurityDataToken
                intSegmentId = CType(SGT_EQUITY_VALUE, Long)
                intExchangeId = CType(gobjUtilities.GetExchangeId(gstrSecurityDataExchange), Long)

            ElseIf intMarketId > MKT_EQUITY_VALUE Then
                ' For derivatives, symbol, token and exchange come from the derivative globals,
                ' while instrument, expiry, strike, option type and series still come from the
                ' security globals.
                strSymbol = gstrDerivativeDataSymbol
                lngToken = gstrDerivativeDataToken
                intExchangeId = CType(gobjUtilities.GetExchangeId(gstrDerivativeDataExchange), Long)

                ' The selector is pointed at exchange and market before its instrument, symbol and
                ' expiry are assigned.
                ctlContractSelector.SetExchangeMarket(CType(intExchangeId, String), CType(intMarketId, String), ALL_TEXT)
                ctlContractSelector.InstrumentName = gstrSecurityDataInstrumentName
                ctlContractSelector.Symbol = gstrDerivativeDataSymbol
                ctlContractSelector.strSymNAME = gstrDerivativeDataSymbol
                ' Events are suppressed only around setting the expiry date and are turned back on
                ' straight away.
                ctlContractSelector.DoNotFireAnyEvents = True
                ctlContractSelector.ExpiryDate = gstrSecurityDataExpiryDate
                ctlContractSelector.DoNotFireAnyEvents = False
                ' An empty strike price is replaced by DISPLAY_ALL before it is converted for
                ' display.
                ctlContractSelector.DisplayStrikePrice = ContractBase.GetDisplayStrikePrice(CType(intMarketId, String), IIf(String.IsNullOrEmpty(gstrSecurityDataStrikePrice), DISPLAY_ALL, gstrSecurityDataStrikePrice))
                ctlContractSelector.OptionType = gstrSecurityDataOptionType
                intSegmentId = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(gstrSecurityDataInstrumentName, MKT_DERIVATIVE_VALUE, ALL_TEXT)
            End If
            ' Setting these combos raises their SelectedIndexChanged handlers. The segment handler
            ' then shows either the symbol panel or the contract selector, which in turn decides
            ' the path btnFind_Click takes.
            gobjUtilities.SetExchangeId(cboExchange, intExchangeId)
            gobjUtilities.SetMarketId(cboMarket, intMarketId)
            gobjUtilities.SetSegmentId(cboSegment, intSegmentId)
            txtSymbol.Text = strSymbol
            txtSeries.Text = gstrSecurityDataSeries
            txtToken.Text = lngToken

            ' The flag is cleared again in Finally, so an exception while loading cannot leave the
            ' segment handler suppressed.
            mblnFromAppLoading = False
        Catch ex As Exception
            Logger.WriteLog(MSG_FILL_CONTROL_ERR & ex.Message)
        Finally
            mblnFromAppLoading = False
        End Try
        ' Fill the list if on the server side populating..
        btnFind_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Walks a control tree: text boxes get ALL_TEXT, combos lose their selection and panels are
    ''' entered recursively. Controls are matched by comparing their runtime type name with the
    ''' configured names. The list is cleared once per call, including each recursive call.
    ''' </summary>
    Private Sub ClearControls(ByRef objControls As Control.ControlCollection)
        For Each cntlCurrentControl As Control In objControls
            If cntlCurrentControl.GetType.ToString = Constants.General.TYPE_TEXT_BOX Then
                cntlCurrentControl.Text = ALL_TEXT
            End If
            If cntlCurrentControl.GetType.ToString = Constants.General.TYPE_COMBO_BOX Then
                CType(cntlCurrentControl, ComboBox).SelectedIndex = -1
            End If
            If cntlCurrentControl.GetType.ToString = Constants.General.TYPE_PANEL Then
                ClearControls(cntlCurrentControl.Controls)
            End If
        Next

        ctlInheritedList.Items.Clear()
    End Sub
    Public Sub ResetControls()
        cboExchange.SelectedValue = ctlContractSelector
    End Sub
    ''' <summary>
    ''' Blanks the symbol panel and every contract-selector field without touching the list or the
    ''' combos.
    ''' </summary>
    Private Sub ClearControlValues()
        txtSymbol.Text = ALL_TEXT
        txtSeries.Text = ALL_TEXT
        ctlContractSelector.InstrumentName = ALL_TEXT
        ctlContractSelector.Symbol = ALL_TEXT
        ctlContractSelector.ExpiryDate = ALL_TEXT
        ctlContractSelector.DisplayStrikePrice = ALL_TEXT
        ctlContractSelector.OptionType = ALL_TEXT

    End Sub
    ''' <summary>
    ''' Opens the shared script search form for equity and derivative scripts in the given exchange
    ''' and market. The script the user picks is applied by SearchWindowClosed. On error the cursor
    ''' is reset and the message shown.
    ''' </summary>
    Public Sub ScriptSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        Try
            ShowScripSearchForm(pintExchangeId, pintMarketId, mfrmSearch, Me, Me.ParentForm, SEARCH_EQUITY_DERIVATIVE, ALL_TEXT, ALL_TEXT, ALL_TEXT, ALL_TEXT, ALL_TEXT, True, True)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            CommonDialog.MyMessage.Show(ex.Message, gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End Try
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Form Events"

#Region "LOAD EVENT PROCEDURE"
    ''' <summary>
    ''' Wires the symbol-changed event to this form's own handler, prepares the chart, selects
    ''' interval index 2 and sets the list's screen id before column widths are computed. A failure
    ''' in the width step is ignored.
    ''' </summary>
    Private Sub frmListMarketByMovement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AddHandler EquitySymbolChanged, AddressOf ReceiveEquitySymbolChangedEvent
        ' The chart is handed to the helper through a local variable and the result is written
        ' back to the field. The same pattern repeats for every chart helper call in this form.
        Dim crtInstance As System.Windows.Forms.DataVisualization.Charting.Chart
        crtInstance = crtMarketByMovement
        InitializeGraph(crtInstance)
        crtMarketByMovement = crtInstance

        ctlContractSelector.BackColor = Me.BackColor

        cmbinterval.SelectedIndex = 2
        ctlInheritedList.ScreenId = 911
        Try
            GetColumnsWidth(pnlSearch, 8.25D)
        Catch ex As Exception
        End Try

    End Sub
#End Region

#Region "PrivateMethods"
    ''' <summary>
    ''' Hides every list column whose header text is in mstrColumns by setting its width to 0.
    ''' </summary>
    Private Sub PrepareIgnoredColumnCollection()
        If Not mstrColumns Is Nothing AndAlso mstrColumns.Count > 0 Then
            Dim objColumnHeader As ColumnHeader
            For Each objColumnHeader In ctlInheritedList.Columns
                If mstrColumns.Contains(objColumnHeader.Text) Then
                    objColumnHeader.Width = 0
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the per-user saved column layout to the list. The file's first line holds entries
    ''' separated by "|", and each entry is "header,order,width,..." with at least four comma
    ''' fields. For example "Symbol,2,120,x" matches the Symbol header ignoring case and spaces,
    ''' moves it to display position 2 and sets it 120 wide. Entries with fewer fields, or with no
    ''' matching header, are skipped.
    ''' </summary>
    Private Sub SetAllColumnsOrder()
        Dim strFileName As String
        Dim objFile As StreamReader = Nothing
        Dim strLine As String, strRows() As String
        Dim lngX As Boolean
        Dim arrColumns() As String
        Try
            ' One layout file per logged-in user id, kept under the application's startup folder.
            strFileName = Application.StartupPath & USR_SYSTEM_CONFIG_DIR & gobjLoginUser.UserId & "_" & "LIST_MARKET_BY_MOVEMENT.txt"
            If File.Exists(strFileName) Then
                objFile = New StreamReader(strFileName)
                strLine = objFile.ReadLine
                ' An empty or blank first line leaves the columns and mstrColumnPosition as they
                ' are.
                If strLine IsNot Nothing AndAlso strLine.Trim <> ALL_TEXT Then
                    strRows = strLine.Split("|"c)
                    If strRows.Length > 0 Then
                        Dim arrListColumns As New ArrayList

                        ctlInheritedList.BeginUpdate()
                        Try
                        For Each strData As String In strRows
                            arrColumns = strData.Split(","c)
                            ' Entries with fewer than four fields are skipped rather than causing
                            ' an index error.
                            If arrColumns.Length < 4 Then Continue For
                            For Each objColumnHeader As ColumnHeader In ctlInheritedList.Columns
                                If arrColumns(0).Trim.ToUpper = objColumnHeader.Text.Trim.ToUpper Then
                                    Dim objLVCol As New LV_COLUMN
                                    ' Only the order field is marked valid, so the native call
                                    ' moves the column without changing its text or width.
                                    objLVCol.mask = LVCF_ORDER
                                    ' The order text converts implicitly to Integer. A non-numeric
                                    ' value throws, the outer Catch swallows it and the remaining
                                    ' entries are not applied; the inner Finally still ends the
                                    ' list update.
                                    objLVCol.iOrder = arrColumns(1)
                                    lngX = (SendMessage(ctlInheritedList.Handle, LVM_SETCOLUMN, objColumnHeader.Index, objLVCol) <> 0)
                                    ' Columns listed in mstrColumns stay at width 0 even if the
                                    ' file stores a width for them.
                                    If Not mstrColumns.Contains(objColumnHeader.Text) Then
                                        objColumnHeader.Width = arrColumns(2)
                                    Else
                                        objColumnHeader.Width = 0
                                    End If
                                    arrListColumns.Add(objColumnHeader.Text)
                                    Exit For
                                End If
                            Next
                        Next
                        Finally
                            ctlInheritedList.EndUpdate()
                        End Try
                        ' Records the headers in file order. Only entries that matched a column
                        ' are included.
                        mstrColumnPosition = CType(arrListColumns.ToArray(GetType(String)), String())
                    End If
                End If
                objFile.Close()
                objFile = Nothing
            Else
                ' With no user file yet, the shared default layout is copied to the user's name
                ' and the method calls itself once to apply the copy. If the copy fails, the Catch
                ' below ends the method quietly and the list keeps its current layout.
                File.Copy(Application.StartupPath & USR_SYSTEM_CONFIG_DIR & "_" & "LIST_MARKET_BY_MOVEMENT.txt", strFileName)
                SetAllColumnsOrder()
            End If
        Catch ex As Exception
        Finally
            If objFile IsNot Nothing Then
                objFile.Close()
            End If
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Applies the script chosen in the search form, but only when the search was opened by this
    ''' form. This is checked by comparing the caller's window-handle hash with this form's. Only
    ''' the first returned script is used.
    ''' </summary>
    Private Sub SearchWindowClosed(ByVal sender As Object, ByVal objSearchEventArgs As ISearchEventArgs)
        Try
            If objSearchEventArgs IsNot Nothing AndAlso objSearchEventArgs.Caller IsNot Nothing Then
                Dim intHandle As IntPtr = CType(objSearchEventArgs.Caller, System.Windows.Forms.Form).Handle
                Dim x As Int32 = intHandle.GetHashCode
                If x.Equals(Me.Handle.GetHashCode) Then
                    Dim strExchId As String
                    Dim strMarketId As String
                    Dim strSegId As String = SGT_EQUITY_VALUE
                    With objSearchEventArgs.Script
                        ' An empty result leaves every field as it was.
                        If .Count > 0 Then
                            Dim objScript As Utilities.IScript = .Item(0)
                            strExchId = objScript.ExchangeId
                            strMarketId = objScript.MarketId
                            txtSymbol.Text = objScript.Symbol
                            txtToken.Text = objScript.Token

                            ' Markets at or above the derivative value are treated as contracts.
                            ' The script is cast to ContractBase, and a script that is not one
                            ' throws; the Catch then only resets the cursor.
                            If strMarketId >= MKT_DERIVATIVE_VALUE Then
                                Dim objTransContract As Utilities.ContractBase = CType(objScript, Utilities.ContractBase)

                                ctlContractSelector.SetExchangeMarket(strExchId, strMarketId, ALL_TEXT)

                                ctlContractSelector.InstrumentName = objTransContract.InstrumentName
                                ctlContractSelector.Symbol = objTransContract.Symbol
                                ctlContractSelector.strSymNAME = objTransContract.Symbol
                                ' For contracts the token box takes the script's Id, replacing the
                                ' Token set a few lines above.
                                txtToken.Text = objScript.Id
                                ctlContractSelector.ExpiryDate = objTransContract.ExpiryDate
                                ctlContractSelector.DisplayStrikePrice = objTransContract.StrikePrice
                                ctlContractSelector.OptionType = objTransContract.OptionType

                                ' Segment is derived from the instrument. For non-derivatives it
                                ' stays at the equity default set above.
                                strSegId = UtilitiesHelper.UtilityEMS.GetSegmentIDBasedonInstrument(objTransContract.InstrumentName, MKT_DERIVATIVE_VALUE, ALL_TEXT)
                            End If
                            gobjUtilities.SetExchangeId(cboExchange, strExchId)
                            gobjUtilities.SetMarketId(cboMarket, strMarketId)
                            gobjUtilities.SetSegmentId(cboSegment, strSegId)
                        End If
                    End With

                End If
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
        ' The search form that raised the event is reactivated through a late-bound call, and then
        ' this form is shown and focused again.
        If Not (sender Is Nothing) Then
            sender.Activate()
        End If
        Me.Show()
        Me.Activate()
        mblnloadComplete = False
    End Sub
    ''' <summary>
    ''' Opens the security search for the exchange and market currently shown in the combos.
    ''' </summary>
    Private Sub btnFindSecurity_Click(ByVal sender As Object, ByVal e As EventArgs)
        mblnloadComplete = True
        Dim intExchangeId As Integer = gobjUtilities.GetExchangeId(cboExchange.Text.Trim.ToUpper)
        Dim intMarketId As Integer = gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper)
        ScriptSearch(intExchangeId, intMarketId)
    End Sub
    ''' <summary>
    ''' Chooses the request path by the contract selector's visibility, which
    ''' cboSegment_SelectedIndexChanged switches.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        If ctlContractSelector.Visible Then
            ' The selector resolves its current contract to a token first.
            ' FillListViewfromcontractselecttor reads the token from txtToken, not from the
            ' selector.
            ctlContractSelector.PopulateCurrentToken()
            txtToken.Text = ctlContractSelector.NewToken
            FillListViewfromcontractselecttor()
        Else
            FillListView()
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Records this form as the last active screen in the shared global.
    ''' </summary>
    Private Sub frmListMarketByMovement_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        gstrFormHistoryMsg = "frmListMarketByMovement"
    End Sub

    ''' <summary>
    ''' Escape closes the form and the tab. Delete is consumed without any action. Ctrl+Tab closes
    ''' the tab only. Every other key goes to the main MDI form's key handler.
    ''' </summary>
    Private Sub frmListMarketByMovement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                Me.Close()
                TabCloseEvent(True)
            End If
        Else
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                TabCloseEvent(True)
            Else
                gMDIForm.frmMDI_KeyDown(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Equity and EGR segments show the symbol/series panel and fill its autocomplete choices for
    ''' the exchange. Every other segment hides that panel and shows the contract selector and its
    ''' find button. This visibility is what later steers btnFind_Click.
    ''' </summary>
    Private Sub cboSegment_SelectedIndexChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cboSegment.SelectedIndexChanged
        Dim intExchangeId As Integer = gobjUtilities.GetExchangeId(cboExchange.Text.Trim.ToUpper)
        Dim intMarketId As Integer = gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper)
        If gobjUtilities.GetSegmentId(cboSegment.Text) = SGT_EQUITY_VALUE OrElse gobjUtilities.GetSegmentId(cboSegment.Text) = SGT_EGR_VALUE Then
            txtSymbol.Enabled = True
            ' On ZALVITRO the list depends on the segment. Any other exchange uses the NSE symbol list.
            If intExchangeId = EX_ZALVITRO_VALUE Then
                If gobjUtilities.GetSegmentId(cboSegment.Text) = SGT_EGR_VALUE Then
                    txtSymbol.Choices = mcolScriptCollectionSymbolEGRBSE
                Else
                    txtSymbol.Choices = mcolScriptCollectionSymbolZALVITRO
                End If
            Else
                txtSymbol.Choices = mcolScriptCollectionSymbolNSE
            End If
            ctlContractSelector.Enabled = False
            ctlContractSelector.Visible = False
            pnlSymbolSeries.Enabled = True
            pnlSymbolSeries.Visible = True
            btnFindContract.Enabled = False
            btnFindContract.Visible = False
        Else
            ' Skipped during FillControlsUsingCurrentlySelectedScript so the contract values it
            ' just loaded are not reset.
            If Not mblnFromAppLoading Then
                ctlContractSelector.SetExchangeMarket(intExchangeId, intMarketId, ALL_TEXT)
            End If
            txtSymbol.Enabled = False
            pnlSymbolSeries.Enabled = False
            pnlSymbolSeries.Visible = False
            ctlContractSelector.Enabled = True
            ctlContractSelector.Visible = True
            btnFindContract.Enabled = True
            btnFindContract.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Filters typing in the symbol box to digits, letters and Backspace. For example "A" (65) and
    ''' "7" (55) pass, while a space (32) or "&amp;" (38) is discarded.
    ''' </summary>
    Private Sub InstrumentType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSymbol.KeyPress
        Dim intAsciiValnum As Integer = 0
        intAsciiValnum = Asc(e.KeyChar)
        Select Case intAsciiValnum
            Case 48 To 57
                e.Handled = False

            Case 65 To 90
                e.Handled = False

            Case 97 To 122
                e.Handled = False

            Case 8
                e.Handled = False

            ' Setting Handled to True drops the key, so it never reaches the text box.
            Case Else : e.Handled = True

        End Select
    End Sub

    ''' <summary>
    ''' Only equity and EGR markets with a non-empty symbol raise the event. Leaving either the
    ''' symbol box or the series box triggers the same token lookup.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSymbol.LostFocus
        If (gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper) = MKT_EQUITY_VALUE OrElse gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper) = MKT_EGR_VALUE) AndAlso txtSymbol.Text.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(txtSymbol.Text.Trim)
        End If
    End Sub

    Private Sub txtSeries_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtSeries.LostFocus
        If (gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper) = MKT_EQUITY_VALUE OrElse gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper) = MKT_EGR_VALUE) AndAlso txtSymbol.Text.Trim.Length > 0 Then
            RaiseEvent EquitySymbolChanged(txtSymbol.Text.Trim)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the token for an equity or EGR symbol and series and puts the script Id into
    ''' txtToken. A missing series stops with a message and focuses the series box, except for EGR,
    ''' where series is optional. If no script is found, the previous token stays.
    ''' </summary>
    Public Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If txtSeries.Text.Length <= 0 AndAlso gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper) <> MKT_EGR_VALUE Then
            CommonDialog.MyMessage.Show(str_ENTER_TOKEN_TEXT, Me.MyText, Me.Text, CommonDialog.CustomDialogIcons.Information)
            txtSeries.Focus()
            Exit Sub
        End If

        Dim intExchangeId As Integer = gobjUtilities.GetExchangeId(cboExchange.Text.Trim.ToUpper)
        Dim intMarketId As Integer = gobjUtilities.GetMarketId(cboMarket.Text.Trim.ToUpper)

        If intMarketId.ToString = MKT_EQUITY_VALUE OrElse intMarketId.ToString = MKT_EGR_VALUE Then
            If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
                txtSymbol.Text = pstrSymbol.Trim
                ' The lookup uses the trimmed symbol and series together, so the same symbol with
                ' another series can give a different token.
                Dim objScript As Utilities.IScript = gFTConnect.GetScript(intExchangeId, intMarketId, pstrSymbol.Trim, txtSeries.Text.Trim)
                If Not objScript Is Nothing Then
                    txtToken.Text = objScript.Id
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes the contract selector's layout through the shared resize helper.
    ''' </summary>
    Private Sub btnClearContract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearContract.Click

        CtlContractSelectorResize(ctlContractSelector)

    End Sub
    ''' <summary>
    ''' Once a column resize or move finishes, the search is run again, so the list reloads and
    ''' SetAllColumnsOrder reapplies the saved layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind.PerformClick()
    End Sub
    ''' <summary>
    ''' The shared utility handles what a new exchange means for the market and segment combos.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboExchange.SelectedIndexChanged
        gobjUtilities.OnExchangesChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

    ''' <summary>
    ''' Same as for the exchange combo, starting from a market change.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboMarket.SelectedIndexChanged
        gobjUtilities.OnMarketChanged(cboExchange, cboMarket, cboSegment, True, Nothing, False)
    End Sub

#End Region

#Region "Interface"

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Return pstrName
    End Function

#End Region

#Region "Chart Code"

    ''' <summary>
    ''' Builds the chart from the rows now in the list: a range-column series from the two
    ''' percentage-change columns, a semi-transparent spline area of last traded quantity on the
    ''' secondary Y axis, and a spline of last trade price. Nothing is plotted when the list
    ''' includes a total row. A conversion error on any cell is logged by the Catch and leaves the
    ''' chart partly built.
    ''' </summary>
    Private Sub createchartdata()
        Try
            ' Shared candle-chart settings that the chart helpers read when laying out the chart.
            SetIsCandleChart(True)
            SetDecimalValue(15)
            SetShowVolume(True)
            SetShowPrice(True)
            SetCandleChartFontSize(10)
            SetCandleChartLabelInterval(5)
            SetCandleChartStartIndex(0)
            SetCandleChartMaxPoints(200)
            SetCandleChartDefaultPoints(100)
            SetCandleChartZoom(True)
            SetCandleChartMinVisibleCandlenos(15)
            SetCandleChartMinVisibleSpacing(10)
            SetCandleChartMaxVisibleCandlenos(85)
            SetCandleChartMaxnoVisibleCandels(80)
            SetCandleChartMinRangeSpacing(5)
            SetCandleChartUIKeyMargin(20)
            SetCandleChartUIKeysmallerMargin(80)
            SetCandleChartUIKeyLargerMargin(70)
            Dim crtInstance As System.Windows.Forms.DataVisualization.Charting.Chart
            crtInstance = crtMarketByMovement
            InitializeGraph(crtInstance)
            crtMarketByMovement = crtInstance

            crtMarketByMovement.BackColor = Color.FromArgb(211, 223, 240)
            crtMarketByMovement.BackGradientStyle = DataVisualization.Charting.GradientStyle.TopBottom
            crtMarketByMovement.BorderlineColor = Color.FromArgb(26, 59, 105)
            crtMarketByMovement.BorderlineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
            crtMarketByMovement.BorderlineWidth = 2
            crtMarketByMovement.BorderSkin.SkinStyle = DataVisualization.Charting.BorderSkinStyle.Emboss

            crtInstance = crtMarketByMovement
            InitializeChartArea(crtInstance, 0, strCandleChartArea, True)
            crtMarketByMovement = crtInstance


            crtInstance = crtMarketByMovement
            ' The three series share one chart area. The range column gets a date-time X value
            ' type.
            InitializeSeries(crtInstance, strseriesBuySellPerc, DataVisualization.Charting.SeriesChartType.RangeColumn, strCandleChartArea)
            crtMarketByMovement = crtInstance
            crtMarketByMovement.Series(strseriesBuySellPerc).XValueType = DataVisualization.Charting.ChartValueType.DateTime
            crtMarketByMovement.Series(strseriesBuySellPerc).XAxisType = DataVisualization.Charting.AxisType.Primary


            crtInstance = crtMarketByMovement
            InitializeSeries(crtInstance, strseriesTradedQtyBar, DataVisualization.Charting.SeriesChartType.SplineArea, strCandleChartArea)
            crtMarketByMovement = crtInstance


            crtInstance = crtMarketByMovement
            InitializeSeries(crtInstance, strseriesTradedPriceLine, DataVisualization.Charting.SeriesChartType.Spline, strCandleChartArea)
            crtMarketByMovement = crtInstance

            crtInstance = crtMarketByMovement
            AssignValueFields(crtInstance, strseriesBuySellPerc, strseriesBuySellPerc)
            crtMarketByMovement = crtInstance

            crtInstance = crtMarketByMovement
            AssignValueFields(crtInstance, strTradedQtyValueMember, strseriesTradedQtyBar)
            crtMarketByMovement = crtInstance

            crtInstance = crtMarketByMovement
            AssignValueFields(crtInstance, strseriesTradedPriceLine, strseriesTradedPriceLine)
            crtMarketByMovement = crtInstance

            Dim arrNumberofSeries(1, 1) As Decimal
            Dim arrdblDates(1) As Date
            Dim arrintTradedQtyBar(1) As Integer
            Dim arrintPercentageChangeInPriceArr(1) As Integer
            Dim arrintPricesLine(1) As Decimal

            ' One row per list item and two columns per row, holding the percentage change and the
            ' change over previous close.
            ReDim arrNumberofSeries(ctlInheritedList.GetItemCount, 1)

            ' Rows are plotted only when the list has no total row, so a totals line never becomes
            ' a chart point.
            If ctlInheritedList.IsTotalIncluded = False Then
                ReDim Preserve arrdblDates(ctlInheritedList.GetItemCount - 1)
                ReDim Preserve arrintTradedQtyBar(ctlInheritedList.GetItemCount - 1)
                ReDim Preserve arrintPercentageChangeInPriceArr(ctlInheritedList.GetItemCount - 1)
                ReDim Preserve arrintPricesLine(ctlInheritedList.GetItemCount - 1)

                For intRowCount As Integer = 0 To ctlInheritedList.GetItemCount - 1
                    ' Despite the variable names, this reads the change-over-previous-close column
                    ' and the next line reads the percentage-change column.
                    Dim decTotalBidQty As Decimal = CDec(ctlInheritedList.GetItemAt(intRowCount, ctlInheritedList.GetColumnIndex(str_CHANGE_OVER_PREV_CLOSE)))
                    Dim decTotalOffQty As Decimal = CDec(ctlInheritedList.GetItemAt(intRowCount, ctlInheritedList.GetColumnIndex(str_PER_CHANGE_N_PRICE)))
                    arrNumberofSeries(intRowCount, 0) = decTotalOffQty
                    arrNumberofSeries(intRowCount, 1) = decTotalBidQty
                    ' Only the time of day of the last trade is used, both for the stored date and
                    ' for each point's X axis label.
                    Dim dtTimeOnly As Date = CDate(ctlInheritedList.GetItemAt(intRowCount, ctlInheritedList.GetColumnIndex(str_LAST_TRADE_TIME)))
                    arrdblDates(intRowCount) = CDate(dtTimeOnly.TimeOfDay.ToString)
                    ' The two values joined by strPerColsign form the Y-values text of the
                    ' range-column point; the DataPoint string constructor parses its Y values
                    ' from that text.
                    Dim strAxisLabel As String = decTotalOffQty.ToString & strPerColsign & decTotalBidQty.ToString
                    Dim objDp As New DataVisualization.Charting.DataPoint(0, strAxisLabel)
                    objDp.AxisLabel = dtTimeOnly.TimeOfDay.ToString
                    crtMarketByMovement.Series(strseriesBuySellPerc).Points.Add(objDp)
                    ' Despite its name, this variable holds the last traded quantity, which feeds
                    ' the quantity series.
                    Dim intPercentageChangeInPrice As Integer = CInt(ctlInheritedList.GetItemAt(intRowCount, ctlInheritedList.GetColumnIndex(strLast_Traded_Quantity)))
                    arrintPercentageChangeInPriceArr(intRowCount) = intPercentageChangeInPrice
                    Dim dblPricesLine As New DataVisualization.Charting.DataPoint(0, intPercentageChangeInPrice)
                    dblPricesLine.AxisLabel = dtTimeOnly.TimeOfDay.ToString
                    crtMarketByMovement.Series(strseriesTradedQtyBar).Points.Add(dblPricesLine)

                    ' The last trade price is added as a plain Y value, so it is plotted by its
                    ' position in the list.
                    Dim decPricesLine As Decimal = CDec(ctlInheritedList.GetItemAt(intRowCount, ctlInheritedList.GetColumnIndex(str_LAST_TRADE_PRICE)))
                    arrintPricesLine(intRowCount) = decPricesLine
                    arrintTradedQtyBar(intRowCount) = intRowCount
                    crtMarketByMovement.Series(strseriesTradedPriceLine).Points.Add(decPricesLine)
                Next
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY2.IntervalAutoMode = DataVisualization.Charting.IntervalAutoMode.VariableCount
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY2.MajorGrid.Enabled = False
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY2.MinorGrid.Enabled = False
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont
                ' Quantity uses the secondary Y axis so its scale does not flatten the percentage
                ' columns. The colour keeps its hue and drops to alpha 150 so the columns behind
                ' stay visible.
                crtMarketByMovement.Series(strseriesTradedQtyBar).YAxisType = DataVisualization.Charting.AxisType.Secondary
                crtMarketByMovement.Series(strseriesTradedQtyBar).Color = Color.FromArgb(150, crtMarketByMovement.Series(strseriesTradedQtyBar).Color)
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position = New DataVisualization.Charting.ElementPosition(25.0F, 10.0F, 68.0F, 85.0F)
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition = New DataVisualization.Charting.ElementPosition(10.0F, 0.0F, 90.0F, 90.0F)
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisX.Title = strLegend
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY.Title = strBuyay_Vs_Sell_Percentage
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY2.Title = strLast_Traded_Quantity
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisX.TitleFont = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY.TitleFont = New Font(CRT_ERROR_FONT_TYPE, 12, FontStyle.Bold)
                crtMarketByMovement.ChartAreas(strCandleChartArea).AxisY2.TitleFont = New Font(CRT_ERROR_FONT_TYPE, 12, FontStyle.Bold)
                ' Lines the chart up with the list rows; the row height and offset numbers are
                ' passed through as given.
                JustifyChartwiththeTableRows(crtMarketByMovement, crtMarketByMovement.ChartAreas(strCandleChartArea), crtMarketByMovement.Series(strseriesTradedPriceLine), 22, 8, strChartJustifyColumn)
                crtInstance = crtMarketByMovement
                InitializeChartTitle(crtInstance, "Market")
                crtMarketByMovement = crtInstance

                ' The fixed position set a few lines above is overwritten here by the shared
                ' position getters.
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position.X = CType(GetPositionValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position.Y = GetPositionYValue()
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position.Width = CType(GetPositionWidthValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartArea).Position.Height = CType(GetPositionYHeightValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition.X = CType(GetInnerPlotPositionXValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition.Y = GetInnerPlotPositionYValue()
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition.Width = CType(GetPositionWidthInnerPlotValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartArea).InnerPlotPosition.Height = CType(GetPositionINnerPlotYHeightValue(), Single)

                ' These two named areas must already exist on the chart. A missing name throws,
                ' and the Catch below logs it.
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).Position.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).Position.X = CType(GetPositionValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).Position.Y = GetPositionYValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).Position.Width = CType(GetPositionWidthValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).Position.Height = CType(GetPositionYHeightValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).InnerPlotPosition.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).InnerPlotPosition.X = CType(GetInnerPlotPositionXValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).InnerPlotPosition.Y = GetInnerPlotPositionYValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).InnerPlotPosition.Width = CType(GetPositionWidthInnerPlotValue(), Single)
                crtMarketByMovement.ChartAreas(strCandleChartAreaPrice).InnerPlotPosition.Height = CType(GetPositionINnerPlotYHeightValue(), Single)

                ' The volume area mixes fixed percentages with the shared getters.
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).Position.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).Position.X = 5.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).Position.Y = 10.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).Position.Width = 85.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).Position.Height = 85.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).InnerPlotPosition.Auto = GetAutoPositionValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).InnerPlotPosition.X = 1.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).InnerPlotPosition.Y = GetInnerPlotPositionYValue()
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).InnerPlotPosition.Width = 70.0F
                crtMarketByMovement.ChartAreas(strCandleChartAreaVolume).InnerPlotPosition.Height = GetPositionINnerPlotYHeightValue()
            End If

        Catch ex As Exception
            Logger.WriteLog(str_PopulateLatestListingEquity & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Receives the list reply, possibly from a worker thread. Off the UI thread it re-posts itself
    ''' with BeginInvoke and polls every 5 ms until that call finishes, so every list and chart
    ''' change happens on the UI thread.
    ''' </summary>
    Private Sub ProcessResponseHandler(ByVal pstrResponse As String)
        Try

            If Me.InvokeRequired Then
                Dim objAsyncResult As IAsyncResult = Me.BeginInvoke(New ResponseReturned(AddressOf ProcessResponseHandler), New Object() {pstrResponse})
                Do Until objAsyncResult.IsCompleted
                    'This prevent UI from not responding
                    System.Threading.Thread.Sleep(5)
                Loop
                Me.EndInvoke(objAsyncResult)
            Else
                ' Field (0,0) of the reply is the status: 0 means success, and anything else means
                ' field (0,1) holds a message to show.
                Dim objRecord As RecordHelper
                objRecord = New RecordHelper(pstrResponse)
                If CInt(objRecord.getField(0, 0)) = 0 Then
                    ctlInheritedList.Clear()
                    ' The list and the hidden-column set are reset before the new reply is loaded,
                    ' so columns from an earlier reply do not carry over.
                    mstrColumns.Clear()
                    ctlInheritedList.AutoAdjustSize = False
                    ctlInheritedList.SetMessage(pstrResponse)

                    ' The saved layout is applied only after SetMessage has created the columns,
                    ' because SetAllColumnsOrder matches entries by header text.
                    SetAllColumnsOrder()
                    ' mstrColumnPosition is set only when no earlier load filled it.
                    If mstrColumnPosition Is Nothing Then
                        mstrColumnPosition = ctlInheritedList.GetColumnHeaders()
                    End If

                    ' When field (0,2) is zero, the list stays loaded and no chart is built.
                    If objRecord.getField(0, 2) = 0 Then
                        Exit Sub
                    End If
                    createchartdata()
                Else 'Error Message
                    CommonDialog.MyMessage.Show(objRecord.getField(0, 1), gconnConnection, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If

            End If
        Catch ex As Exception
            ' Any failure while handling the reply is logged only; the list keeps whatever was
            ' loaded before the failure.
            Logger.WriteLog(str_Error_Response_Error & ex.Message)
        End Try
    End Sub
#End Region

End Class
