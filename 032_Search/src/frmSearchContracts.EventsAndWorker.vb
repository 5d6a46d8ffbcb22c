' Handles the contract search form's control events, its window messages and the background
' loading of scrip results. Focus and key events are chained: series focus fills the symbol from
' script definitions, and losing focus on series or expiry reloads the expiry dates. The exchange,
' market, instrument and series values pick which cached table feeds the symbol box. A
' BackgroundWorker receives a DoWorkCopyArgs snapshot of the filters, fetches scrips from the
' cache branch chosen by the miStackMarketSegment field and reports them; on completion the
' mStrResponse buffer is parsed into the result list on the UI thread. The reserve/active button
' asks the server for contract details and runs a search, and the market type and close-price
' combos rebuild the symbol choices with a shared category filter.
Imports CommonDialog
Imports DataForStocks
Imports GUI
Imports RecordSplitter
Imports Utilities
Imports Utilities.UtilitiesHelper
Imports Constants
Imports Infrastructure

Partial Public Class frmSearchContracts
    Inherits GUI.cmpForm

#Region "Delegates..."

    ''' <summary>
    ''' Both delegates share the same signature, taking the sender and an ISearchEventArgs that
    ''' carries the selection.
    ''' </summary>
    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)
    Public Delegate Sub SelectionFinishedOnInterfaceEventHandler(ByVal sender As Object, ByVal e As ISearchEventArgs)

#End Region

#Region "Enums..."

    ''' <summary>
    ''' SIZE follows the last parameter position, BMTransactioncode at 0.
    ''' </summary>
    Public Enum Parameters As Integer
        BMTransactioncode = 0
        SIZE = 1
    End Enum

    ''' <summary>
    ''' Positional indexes into the result list, named only by their ordinal (0 to 12).
    ''' </summary>
    Private Enum ResultColumn As Integer
        Column0 = 0
        Column1 = 1
        Column2 = 2
        Column3 = 3
        Column4 = 4
        Column5 = 5
        Column6 = 6
        Column7 = 7
        Column8 = 8
        Column9 = 9
        Column10 = 10
        Column11 = 11
        Column12 = 12
    End Enum

    ''' <summary>
    ''' Positional indexes into a scrip record, named only by their ordinal (0 to 18).
    ''' </summary>
    Private Enum ScripField As Integer
        Field0 = 0
        Field1 = 1
        Field2 = 2
        Field3 = 3
        Field4 = 4
        Field5 = 5
        Field6 = 6
        Field7 = 7
        Field8 = 8
        Field9 = 9
        Field10 = 10
        Field11 = 11
        Field12 = 12
        Field13 = 13
        Field14 = 14
        Field15 = 15
        Field16 = 16
        Field17 = 17
        Field18 = 18
    End Enum

#End Region

#Region "Worker Thread arguments..."

    ''' <summary>
    ''' Snapshot of the filter values taken on the UI thread and passed as the worker's argument, so
    ''' DoWork does not need to read most controls from the background thread. Only the fields that
    ''' a market branch uses are read there.
    ''' </summary>
    Private Class DoWorkCopyArgs
        Friend iExchange As Integer
        Friend iMarketSegment As Integer
        Friend strGroup As String
        Friend strSeries As String
        Friend strSymbol As String
        Friend strTokenNo As String
        Friend strInstrumentName As String
        Friend strCouponType As String
        Friend str5Series As String
        Friend str6Series As String
        Friend strStrikePrice As String
        Friend strOptionType As String
        Friend strRegularLotSize As String
        Friend strPercentage As String
        Friend strCumulativeQtyLimit As String
        Friend strReservedFlg As String
        Friend strExpiryDate As String
    End Class

#End Region

#Region "Control Procedures & Functions..."

    Private Sub cmbExpiryDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The table lookup runs only when both the exchange and the market resolve to non-empty,
        ' numeric ids greater than zero. The comparisons with 0 rely on VB converting the returned
        ' id strings implicitly.
        If mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text).Trim().Length > 0 _
                AndAlso IsNumeric(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text)) _
                AndAlso mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) > 0 _
                AndAlso mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text).Trim().Length > 0 _
                AndAlso IsNumeric(mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text)) _
                AndAlso mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) > 0 Then

            ' Nothing is rebound when no instrument-wise table set has been loaded, though the
            ' symbol text is still cleared at the end.
            If (Not mobjUtilityScip.DTEXMKTINSTNMwise Is Nothing) Then

                ' ZALVITRO 
                Dim iIndexForSymbolValuesForZalvitro As Integer = 0
                ' For ZALVITRO derivative, commodity or currency and NSE derivative or currency, the
                ' table key starts with the instrument. With instrument X, exchange 1, market 3
                ' and series " ab ", the key is X, 1, 3 and AB joined by SEARCH_RESULTS_SEPARATOR.
                If (mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) = Constants.General.EX_ZALVITRO_VALUE AndAlso (mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) = Constants.General.MKT_DERIVATIVE_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) = Constants.General.MKT_COMMODITIES_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) = Constants.General.MKT_CURRENCY_VALUE)) OrElse (mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) = Constants.General.EX_NSE_VALUE AndAlso (mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) = Constants.General.MKT_DERIVATIVE_VALUE OrElse mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) = Constants.General.MKT_CURRENCY_VALUE)) Then
                    iIndexForSymbolValuesForZalvitro = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(cobInstrument.Text & SEARCH_RESULTS_SEPARATOR & mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & cobSeries.Text.Trim().ToUpper)
                Else
                    iIndexForSymbolValuesForZalvitro = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & cobSeries.Text.Trim().ToUpper)
                End If
                ' ZALVITRO 
                If (iIndexForSymbolValuesForZalvitro < 0) Then
                    ' Fallback: when the instrument-prefixed key is absent, the plain exchange,
                    ' market and series key is tried. For other exchanges this repeats the lookup
                    ' just done.
                    iIndexForSymbolValuesForZalvitro = mobjUtilityScip.DTEXMKTINSTNMwise.Tables.IndexOf(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text) & SEARCH_RESULTS_SEPARATOR & cobSeries.Text.Trim().ToUpper)
                End If
                ' A found table becomes the symbol box's source. Clearing DataSource first drops
                ' the old binding so the new DisplayMember takes effect when the table is
                ' attached.
                If iIndexForSymbolValuesForZalvitro >= 0 Then
                    cobSymbol.DataSource = Nothing
                    cobSymbol.Text = Nothing
                    cobSymbol.DisplayMember = "exp_dt"
                    cobSymbol.DataSource = mobjUtilityScip.DTEXMKTINSTNMwise.Tables(iIndexForSymbolValuesForZalvitro)
                    cobSymbol.Update()
                Else
                    ' No matching table means no symbols, so the expiry list is emptied too and a
                    ' stale date cannot stay selectable.
                    cobSymbol.DataSource = Nothing
                    cobSymbol.Text = Nothing
                    cobExpiryDate.ExpiryDates = Nothing
                End If
            End If

        End If

        ' Runs on every path, so the box never keeps typed text after focus; a bound list keeps
        ' its items but shows no text.
        cobSymbol.Text = Nothing

    End Sub

    Private Sub cmbSeries_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' With no instrument name there is nothing to look up, so the symbol is cleared instead.
        If (CType(cobInstrumentName, ComboBox).Text.Trim().Length = 0) Then

            cobSymbol.Text = NULLSTR

        Else

            Dim strSymbolAllowedSeries() As String
            ' CInt requires both combos to map to numeric ids; a non-numeric id throws here.
            Dim miExchange As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text))
            Dim miMarketSegment As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text))

            'First get the script definition file for the selected exchange and market and series
            If mSymbolnameFromQuickSearchScreen = False Then

                ' The source of script definitions depends on mSymbolnameFromQuickSearchScreen:
                ' the business-logic ScriptDetails normally, or mobjScriptDetailsScip when the
                ' symbol came from the quick-search screen. Both take the same exchange, market
                ' and instrument name.
                strSymbolAllowedSeries = mobjBusinessLogic.ScriptDetails.GetScriptSymbols _
                 ((CInt(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text))), _
                 CInt(mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text)), NULLSTR, _
                 CType(cobInstrumentName, ComboBox).Text, False, _
                       False, NULLSTR, NULLSTR)
            Else
                strSymbolAllowedSeries = mobjScriptDetailsScip.GetScriptSymbols _
                (miExchange,
                miMarketSegment, NULLSTR,
                CType(cobInstrumentName, ComboBox).Text, False,
                      False)

            End If
            ' Only the first returned symbol is used; a null or empty result leaves the symbol
            ' text as it was.
            If Not strSymbolAllowedSeries Is Nothing AndAlso strSymbolAllowedSeries.Length > 0 Then

                cobSymbol.Text = strSymbolAllowedSeries(0)

            End If

        End If

    End Sub

    Private Sub cmbSymbol_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Typing in the symbol box while the instrument name is blank runs the series focus
        ' handler, whose blank-name branch clears the symbol again.
        If CType(cobInstrumentName, ComboBox).Text.Trim = NULLSTR Then

            cmbSeries_GotFocus(sender, Nothing)

        End If

    End Sub

    Private Sub cmbSeries_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Expiry dates are reloaded only once a symbol is present, because the lookup keys on it.
        If CType(cobSymbol, ComboBox).Text.Trim.Length > 0 Then

            cmbExpiryDate_LostFocus(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' This function cjecks on change of expiry date and series combo box values and based on the market segment loads the expiry date combo box with values
    ''' </summary>
    Private Sub cmbExpiryDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        ' A blank symbol also blanks the instrument name, so the two never disagree.
        If (CType(cobSymbol, ComboBox).Text.Trim.Length = 0) Then

            CType(cobInstrumentName, ComboBox).Text = NULLSTR

        End If
        Dim miExchange As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(CType(cobExchange, ComboBox).Text))
        Dim miMarketSegment As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(CType(cobMarket, ComboBox).Text))

        ' Non-equity markets load expiry dates; equity looks up the company name instead.
        If miMarketSegment <> Constants.General.MKT_EQUITY_VALUE Then
            If mSymbolnameFromQuickSearchScreen = False Then
                ' For NSE futures in the derivative or currency market, the lookup passes capId or
                ' capIdCD in place of the market id. For example, NSE derivative with instrument
                ' InstNameFUT uses capId, and NSE currency uses capIdCD.
                If CType(cobInstrument, ComboBox).Text.Trim() = mobjBusinessLogic.InstNameFUT _
                            AndAlso miExchange = Constants.General.EX_NSE_VALUE _
                            AndAlso (miMarketSegment = Constants.General.MKT_DERIVATIVE_VALUE _
                            OrElse miMarketSegment = Constants.General.MKT_CURRENCY_VALUE) Then

                    'Get the expiry dates
                    cobExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(miExchange, IIf(miMarketSegment = Constants.General.MKT_DERIVATIVE_VALUE, mobjBusinessLogic.capId, mobjBusinessLogic.capIdCD), CType(cobSymbol, ComboBox).Text.Trim, CType(cobSeries, ComboBox).Text.Trim, False, False)

                Else

                    'Get the expiry dates
                    cobExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(miExchange, miMarketSegment, CType(cobSymbol, ComboBox).Text.Trim, CType(cobSeries, ComboBox).Text.Trim, False, False)

                End If
            Else
                ' The same choice as above, but against mobjScriptDetailsScip when the symbol came
                ' from the quick-search screen.
                If CType(cobInstrument, ComboBox).Text.Trim() = mobjBusinessLogic.InstNameFUT _
                           AndAlso miExchange = Constants.General.EX_NSE_VALUE _
                           AndAlso (miMarketSegment = Constants.General.MKT_DERIVATIVE_VALUE _
                           OrElse miMarketSegment = Constants.General.MKT_CURRENCY_VALUE) Then
                    'Get the expiry dates
                    cobExpiryDate.ExpiryDates = mobjScriptDetailsScip.GetExpiryDates(miExchange, _
                    IIf(miMarketSegment = Constants.General.MKT_DERIVATIVE_VALUE, mobjBusinessLogic.capId, _
                    mobjBusinessLogic.capIdCD), CType(cobSymbol, ComboBox).Text.Trim, _
                    CType(cobSeries, ComboBox).Text.Trim, False, False)
                Else
                    'Get the expiry dates
                    cobExpiryDate.ExpiryDates = _
                    mobjScriptDetailsScip.GetExpiryDates _
                    (miExchange, miMarketSegment, CType(cobSymbol, ComboBox).Text.Trim, _
                    CType(cobSeries, ComboBox).Text.Trim, False, False)
                End If


            End If
        Else
            Dim strCompanyName() As String = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName _
                             (miExchange, miMarketSegment, CType(cobSymbol, ComboBox).Text)
            Dim st As New StackTrace()
            If st.ToString().Trim.IndexOf(CONST_GET_SEARCH_SCREEN) = -1 Then
            End If
        End If
        ' ISIN is cleared on every path, so it cannot stay paired with a changed symbol or series.
        CType(txtISIN, TextBox).Text = NULLSTR

    End Sub

    ''' <summary>
    ''' This function fixes exchange key word for the exchange combo box
    ''' </summary>
    Public Sub FixExchange()

        ' Disabling the combo locks the exchange chosen by the caller; the same pattern is used
        ' for capacity group and market.
        cobExchange.Enabled = False

    End Sub

    ''' <summary>
    ''' This function fixes capacity group key word for the capacity and group combo box
    ''' </summary>
    Public Sub FixCapacityGroup()

        cobCapacityGroup.Enabled = False

    End Sub

    ''' <summary>
    ''' This function fixes the segment value for the segment combo box
    ''' </summary>
    Public Sub FixMarket()

        cobMarket.Enabled = False

    End Sub

    ''' <summary>
    ''' The base handler runs first, so each case below reacts after default processing has already
    ''' happened.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        MyBase.WndProc(m)

        Select Case m.Msg

            ' After message 15 the last column's width is set again, keeping it sized after every
            ' repaint.
            Case 15

                ' A width of -2 asks WinForms to size the column automatically, which for the last
                ' column fills the remaining width.
                If lvwSearchResult.View = View.Details AndAlso lvwSearchResult.Columns.Count > 0 Then
                    ' Set the width of the last column of ListView.
                    lvwSearchResult.Columns(lvwSearchResult.Columns.Count - 1).Width = -2
                End If

            Case 274

                ' This wParam value sets mClosePressed and switches to a tool-window border; Exit
                ' Sub leaves the flag set for the next message 161.
                If m.WParam.ToInt32 = 61472 Then

                    mClosePressed = True
                    FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

                    Exit Sub

                End If


            Case 161

                ' mClosePressed only decides whether the early return for wParam 10 to 17 applies;
                ' wParam 20 and 2 are still handled through the ElseIf branches when the flag is
                ' set.
                If mClosePressed = False AndAlso m.WParam <> CType(2, IntPtr) AndAlso m.WParam <> CType(20, IntPtr) Then

                    If (m.WParam.ToInt32 >= 10 AndAlso m.WParam.ToInt32 <= 17) Then

                        Return

                    End If

                ElseIf (m.WParam = CType(20, IntPtr)) Then

                    ' wParam 20 closes the form.
                    Me.Close()

                ElseIf (m.WParam = CType(2, IntPtr)) Then

                    'Restore form by clicking on TaskBar
                    If WindowState = FormWindowState.Minimized Then

                        ' mUnhidden records that the form was restored from the minimized state,
                        ' and the sizable border replaces the tool-window border set for wParam
                        ' 61472.
                        mUnhidden = True

                        WindowState = FormWindowState.Normal

                        FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
                        Me.Focus()

                    End If
                End If

                ' Cleared after each message 161, so a wParam 61472 message affects only the
                ' message 161 that follows it.
                mClosePressed = False

            Case 279
                ' Acts only when the high word of lParam is 1 and the mouse is further from the
                ' form's left edge than the width of a menu button; then message 31 is sent to
                ' this window.
                If m.LParam.ToInt32 >> 16 = 1 Then

                    If Control.MousePosition.X - Bounds.X > SystemInformation.MenuButtonSize.Width Then

                        SendMessage(Handle, 31UI, 0, 0)

                    End If

                End If

                ' The result is zeroed for every message 279, whether or not message 31 was sent.
                m.Result = IntPtr.Zero

        End Select

    End Sub

    Private Sub btnCancel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Pressing Enter on Cancel clicks OK instead, but only when a result row is selected; with
        ' nothing selected Enter does nothing here.
        If e.KeyValue = Keys.Enter OrElse e.KeyData = Keys.Enter Then

            If lvwSearchResult.SelectedItems.Count > 0 Then

                btnOK.PerformClick()

            End If

        End If

    End Sub

    Private Sub btnCancel_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

        ' While Cancel has focus it becomes the form's accept button; btnReserveActive_Click
        ' switches the accept button back to OK once results exist.
        AcceptButton = btnCancel

    End Sub

#End Region

#Region "Worker Thread event functions..."
    Private Sub BackgroundWorker_DoWork _
                (ByVal sender As Object, _
                 ByVal e As System.ComponentModel.DoWorkEventArgs)

        ' TryCast yields Nothing for any other argument type, and every branch except the last
        ' dereferences args, so the caller must pass a DoWorkCopyArgs.
        Dim args As DoWorkCopyArgs = TryCast(e.Argument, DoWorkCopyArgs)

        'Fetch the data from cache
        Dim objScripsInfo As ScriptCollection = Nothing

        ' The branch is chosen by the miStackMarketSegment field, which must be set before the
        ' worker starts, for example by btnReserveActive_Click. The queries themselves use the
        ' exchange and market copied into args.
        Select Case miStackMarketSegment

            ' Equity and EGR use the securities query, which takes the symbol and series; debt and
            ' repo use GetScrips with their own filter fields.
            Case Constants.General.MKT_EQUITY_VALUE, Constants.General.MKT_EGR_VALUE

                ' Call Equity methods
                objScripsInfo = UtilitiesHelper.UtilityScript.GetInstance.GetSecurities(args.iExchange, _
                                 args.iMarketSegment, args.strGroup, _
                                 args.strInstrumentName, args.strSymbol, args.strTokenNo, _
                                 args.strSeries)

                ' Each branch hands its collection to its own ReportProgress helper, together with
                ' the stored exchange and market where the helper takes them.
                ReportProgressSecurities(miStackExchange, objScripsInfo, miStackMarketSegment)

            Case Constants.General.MKT_DEBT_VALUE

                ' Call Debt methods

                objScripsInfo = UtilitiesHelper.UtilityScript.GetInstance.GetScrips(args.iExchange, _
                                                args.iMarketSegment, args.strGroup, _
                                                args.strInstrumentName, args.strCouponType, _
                                                args.str5Series, args.str6Series, _
                                                args.strTokenNo, NULLSTR, NULLSTR, NULLSTR, _
                                                NULLSTR, NULLSTR, NULLSTR)

                ReportProgressDebt(objScripsInfo)


            Case Constants.General.MKT_REPO_VALUE

                ' Call REPO methods
                objScripsInfo = UtilitiesHelper.UtilityScript.GetInstance.GetScrips(args.iExchange, _
                                args.iMarketSegment, args.strGroup, _
                                args.strInstrumentName, args.strSymbol, args.str5Series, _
                                NULLSTR, NULLSTR, args.strRegularLotSize, args.strPercentage, _
                                args.strCumulativeQtyLimit, args.strReservedFlg, NULLSTR, NULLSTR)

                ReportProgressRepo(miStackExchange, objScripsInfo, miStackMarketSegment)

            Case Else

                ' Controls belong to the UI thread, so the instrument text is read through Invoke
                ' instead of directly from the worker.
                Dim strInstrument As String = CStr(cobInstrument.Invoke(New Func(Of String)(Function() cobInstrument.Text)))

                'Special Case for the NSE equity derivative segment
                If strInstrument.Trim = mobjBusinessLogic.InstNameFUT _
                AndAlso args.iExchange = Constants.General.EX_NSE_VALUE _
                AndAlso (args.iMarketSegment = Constants.General.MKT_DERIVATIVE_VALUE _
                OrElse args.iMarketSegment = Constants.General.MKT_CURRENCY_VALUE) Then

                    ' NSE futures in derivative or currency swap the market id for capId or
                    ' capIdCD, as in cmbExpiryDate_LostFocus. This path passes no expiry date,
                    ' while the general path below filters on args.strExpiryDate.
                    objScripsInfo = UtilitiesHelper.UtilityScript.GetInstance.GetScripsForSearcScrip(args.iExchange, _
                                    IIf(args.iMarketSegment = _
                                    Constants.General.MKT_DERIVATIVE_VALUE, mobjBusinessLogic.capId, _
                                    mobjBusinessLogic.capIdCD), args.strGroup, args.strInstrumentName, _
                                    args.strCouponType, args.str5Series, args.str6Series, args.strTokenNo, _
                                    strInstrument, NULLSTR, NULLSTR, NULLSTR, NULLSTR, args.strStrikePrice, _
                                    args.strOptionType, NULLSTR)

                Else

                    objScripsInfo = UtilitiesHelper.UtilityScript.GetInstance.GetScripsForSearcScrip(args.iExchange, _
                                    args.iMarketSegment, args.strGroup, _
                                    args.strInstrumentName, args.strCouponType, args.str5Series, args.str6Series, _
                                    args.strTokenNo, strInstrument, NULLSTR, NULLSTR, NULLSTR, NULLSTR, _
                                    args.strStrikePrice, args.strOptionType, args.strExpiryDate)
                End If

                ReportProgress(miStackExchange, objScripsInfo, miStackMarketSegment)


        End Select

    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted _
                (ByVal sender As Object, _
                 ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' RunWorkerCompleted runs on the UI thread, so the list can be updated directly;
        ' BeginUpdate and EndUpdate batch the redraw.
        lvwSearchResult.BeginUpdate()

        lvwSearchResult.ColumnsChanged = True

        ' Drops the last character of the accumulated response before parsing, so the buffer must
        ' hold at least one character when the worker finishes.
        mStrResponse.Remove(mStrResponse.Length - 1, 1)

        'Finally show the data
        Dim Rh As New RecordHelper(mStrResponse.ToString)

        ' The parsed records replace the list's contents through SetMessage.
        lvwSearchResult.SetMessage(Rh)

        lvwSearchResult.EndUpdate()
        Me.Cursor = Cursors.Default
        lvwSearchResult.Select()
        ' The worker is disposed after each run, and mBusyWithCache is cleared last, once the
        ' list, cursor and focus are settled.
        mBgwCopyScripsFromCache.Dispose()
        mBusyWithCache = False

    End Sub

    Private Sub cmbSeries_Cache_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' A keypress in series clears symbol and instrument name, so values from the previous
        ' series are not combined with the new one.
        cobSymbol.Text = NULLSTR
        cobInstrumentName.Text = NULLSTR

    End Sub

#End Region

#Region "Search Scrips By Exch Segment...."
    Private Sub FillGroupForSearchingScripResultFromExchangeComboBox()

        ' These fill methods resolve ids through the UtilityEMS singleton rather than
        ' mobjBusinessLogic.EMS.
        Dim liStackExchange As Integer = CInt(UtilityEMS.GetInstance.GetExchangeId(cobExchange.Text))
        Dim liStackMarketSegment As Integer = CInt(UtilityEMS.GetInstance.GetMarketId(cobMarket.Text))
        ' Clearing before AddRange keeps repeated calls from duplicating entries.
        cobCapacityGroup.Items.Clear()
        cobCapacityGroup.Items.AddRange(UtilityScript.GetInstance.GetDistinctGroup(liStackExchange, liStackMarketSegment, False, True))
    End Sub
    Private Sub FillSLB_MCF_MNF_For_SearchingScripResultFromExchangeComboBox()
        Dim liStackExchange As Integer = CInt(UtilityEMS.GetInstance.GetExchangeId(cobExchange.Text))
        Dim liStackMarketSegment As Integer = CInt(UtilityEMS.GetInstance.GetMarketId(cobMarket.Text))
        cobMarketType.Items.Clear()
        cobMarketType.Items.AddRange(UtilityScript.GetInstance.GetDistinctSLB_MCF_MNF(liStackExchange, liStackMarketSegment, False))
    End Sub
    Private Sub FillCATCorSWPforSearchingScripResultFromExchangeComboBox()
        Dim objLoadedValueStack As New List(Of String)
        ' The close-price combo always offers the same two fixed categories.
        objLoadedValueStack.Add(MSG_ALL_CATEGORY)
        objLoadedValueStack.Add(MSG_REGULAR_TRADING)
        cobClosePrices.Items.Clear()
        cobClosePrices.Items.AddRange(objLoadedValueStack.ToArray)
    End Sub

    Private Sub cobMarketType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        ' The close-price choice maps to a filter value: the all-category entry gives
        ' CONST_ALL_VALUE, any other selection gives CLOSING_PRICE, and no selection leaves
        ' NULLSTR.
        Dim objResultBN As String = NULLSTR
        If cobClosePrices.Text <> NULLSTR Then
            If cobClosePrices.SelectedItem.ToString() = MSG_ALL_CATEGORY Then
                objResultBN = CONST_ALL_VALUE
            Else
                objResultBN = CLOSING_PRICE
            End If
        End If
        ' Symbols are rebuilt only when a market type is chosen. This also sets
        ' objUtilityScripWhereData, which loadReservedActiveScripsToCollection reads.
        If cobMarketType.Text <> NULLSTR Then
            objUtilityScripWhereData = UtilityScript.GetInstance

            cobSymbol.ChoiceswithBlank = objUtilityScripWhereData.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cobExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cobMarket.Text)), NULLSTR, NULLSTR, False, False, cobMarketType.Text, objResultBN)
            cobSymbol.Text = NULLSTR
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the market-type handler, but rebuilds only when a close price is chosen; the market
    ''' type text is passed even if it is blank.
    ''' </summary>
    Private Sub cobClosePrices_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        Dim objResultBN As String = NULLSTR
        If cobClosePrices.Text <> NULLSTR Then
            If cobClosePrices.SelectedItem.ToString() = MSG_ALL_CATEGORY Then
                objResultBN = CONST_ALL_VALUE
            Else
                objResultBN = CLOSING_PRICE
            End If
            objUtilityScripWhereData = UtilityScript.GetInstance

            cobSymbol.ChoiceswithBlank = objUtilityScripWhereData.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cobExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cobMarket.Text)), NULLSTR, NULLSTR, False, False, cobMarketType.Text, objResultBN)
            cobSymbol.Text = NULLSTR
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Please do not use this for  any other purpose,
    ''' This only checks foor security settlement and 
    ''' ignores all other segments
    ''' </summary>
    ''' <param name="p_ScripDetails"></param>
    Private Sub loadReservedActiveScripsToCollection(ByVal p_ScripDetails As String)
        Try

            ' Splits on "~" and adds tokens from index 2 onward, skipping the first two. For
            ' example, "A~B~X~Y~X" adds X and Y once each; duplicates and empty tokens are
            ' skipped.
            If p_ScripDetails.Trim.Length > 0 Then
                Dim lstrScripCode() As String = Nothing
                lstrScripCode = p_ScripDetails.Split(New Char() {"~"c})

                If Not lstrScripCode Is Nothing Then
                    For liLooper As Integer = 2 To lstrScripCode.Length - 1
                        If Not objUtilityScripWhereData.gObjActReserveHashMap.Contains(lstrScripCode(liLooper)) Then
                            If (Not String.IsNullOrEmpty(lstrScripCode(liLooper))) Then
                                objUtilityScripWhereData.gObjActReserveHashMap.Add(lstrScripCode(liLooper), lstrScripCode(liLooper))
                            End If
                        End If
                    Next
                End If

            End If
        Catch ex As Exception
            ' Any failure, including objUtilityScripWhereData not yet being set, is logged and not
            ' rethrown, so whatever was added before the failure is kept.
            Logger.WriteLog("Error loading Active-Reserved Scrips..." & ex.Message)
        End Try
    End Sub

    Private Sub btnReserveActive_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Both exchange and market must be selected before the server is queried.
        If cobExchange.SelectedIndex < 0 Then

            MyMessage.Show("", NULLSTR, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)

        ElseIf cobMarket.SelectedIndex < 0 Then

            MyMessage.Show("", NULLSTR, GUI.Constants.MY_TITLE, CustomDialogIcons.Information)

        Else

            ' These fields are the ones BackgroundWorker_DoWork reads to choose its branch.
            miStackExchange = CInt(mobjBusinessLogic.EMS.GetExchangeId(cobExchange.Text))
            miStackMarketSegment = CInt(mobjBusinessLogic.EMS.GetMarketId(cobMarket.Text))
            Dim lstrResponse As String = NULLSTR
            Try
                ' Dim (3) creates four slots each; only the first name and value are filled.
                Dim lstrParamNames(3) As String
                Dim lstrParamValues(3) As String
                lstrParamNames(0) = ""
                lstrParamValues(0) = ""
                mobjGetDataForStocks = GetDataForStocks.GetInstance
                lstrResponse = mobjGetDataForStocks.GetDataFromServer(Constants.ZALVITROContractBean.SERVLET_NAME_GET_ZALVITRO_RESERVE_ACTIVE_CONTRACT_DETAILS, lstrParamNames, lstrParamValues, False, Nothing)
                ' An empty response ends the click with no message.
                If lstrResponse.Length > 0 Then
                    SyncLock Me
                        Try
                            Dim Rh As New RecordHelper(lstrResponse)
                            ' A first-field value above 0 marks a server-side condition whose text
                            ' is in field 1 and is shown instead of searching. A non-numeric value
                            ' throws and is logged by the Catch below.
                            If CInt(Rh.getField(0, 0)) > 0 Then
                                MyMessage.Show(Rh.getField(0, 1), NULLSTR, Text, CustomDialogIcons.Information)
                            Else
                                Try
                                    Dim lstrData As String = NULLSTR
                                    lstrData = lstrResponse.Replace("", CLOSING_PRICE)
                                    If Not String.IsNullOrWhiteSpace(lstrData) Then
                                        Dim lstrTag As String = ""
                                        Dim liTagIndex As Integer = lstrData.IndexOf(lstrTag)
                                        Dim liDataStart As Integer = liTagIndex + lstrTag.Length
                                        ' Starts one character past the tag and then removes the
                                        ' final character, so the payload loses one wrapping
                                        ' character at each end before it is passed to
                                        ' SearchScrips.
                                        Dim lstrRest As String = lstrData.Substring(liDataStart + 1)
                                        lstrData = lstrRest.Remove(lstrRest.Length - 1, 1)
                                        ' The search uses the current series, option type, expiry,
                                        ' symbol, ISIN, group and market type together with the
                                        ' extracted data.
                                        SearchScrips(miStackExchange, miStackMarketSegment, cobSeries.Text, cobOptionType.Text, cobExpiryDate.ExpiryDate, cobSymbol.Text, txtISIN.Text, cobCapacityGroup.Text, cobMarketType.Text, NULLSTR, lstrData)
                                    End If
                                    ' Selecting the first row and making OK the accept button lets
                                    ' Enter confirm the top result straight away.
                                    If lvwSearchResult.Items.Count > 0 Then
                                        lvwSearchResult.Items(0).Selected = True
                                        AcceptButton = btnOK
                                    End If
                                Catch ex As Exception
                                    MyMessage.Show(ex.Message, NULLSTR, GUI.Constants.MY_TITLE, CustomDialogIcons.[Error])
                                End Try
                            End If
                        Catch ex As Exception
                            Logger.WriteLog("" & ex.Message)
                        End Try
                    End SyncLock
                Else
                    Exit Sub
                End If
            Catch ex As Exception
                ' Failures while calling the server are shown to the user, while parse failures
                ' inside the lock are only logged.
                MyMessage.Show(ex.Message, NULLSTR, Text, CustomDialogIcons.[Error])
            End Try

        End If

    End Sub


End Class
