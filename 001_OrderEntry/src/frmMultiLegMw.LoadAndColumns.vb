' Loads a multi-leg or single-leg market watch into this form's WPF grid and keeps the
' application-wide "selected instrument" globals in step with the grid's current cell.
' LoadMultiLegMW gets the watch either from the local database controller or from a back-office
' request. It parses the reply with RecordSplitter and builds either the multi-leg layout or the
' single-leg layout. It then sets up formula columns and the formula evaluator, which share a
' position hashtable with the view model, and finally wires grid events, header styles and the
' shared timer. Scrolling reports added and removed scrips for this watch id through
' AssignAuditDetails.
#Region "Namespace"

Imports GUI
Imports ContractSelector
Imports MagicLibrary
Imports AxSHDocVw
Imports GetDataForStocks
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports Infrastructure

Imports MultiLegMW
Imports System.Windows.Media
#End Region

Partial Public Class frmMultiLegMW : Inherits cmpForm : Implements IBaseForm

#Region "Variables"

    ''' <summary>
    ''' Watch id used in the scroll add/remove requests; LoadMultiLegMW sets it only on the
    ''' back-office branch, not the local-database branch.
    ''' </summary>
    Dim mintMWId As Long
    ''' <summary>
    ''' Parsed reply of the last load; SetMultilegColumns reads column width and display index from
    ''' this field, so it must be assigned before that call.
    ''' </summary>
    Dim mobjRecHelper As RecordSplitter.RecordHelper
    Dim mblnLoadingMW As Boolean
    ''' <summary>
    ''' Multi-leg column definitions scanned after load to pick the global search columns for
    ''' Buy/Sell, Qty, LTP, OI and Volume.
    ''' </summary>
    Dim marrMultiLegColumns As ArrayList
    ''' <summary>
    ''' Formula column values; its Count decides how many formula grid columns SetFormulaColumns
    ''' shows, and it is handed to the view model.
    ''' </summary>
    Dim mhtFormulaColValues As Hashtable
    ''' <summary>
    ''' Formula column definitions, indexed in step with the formula grid columns and with the
    ''' formula array passed to the Evaluator.
    ''' </summary>
    Dim marrFormulaColumns As MWColumn()
    Dim mobjContext As EvaluationContext
    ''' <summary>
    ''' Maps "cell" plus a column name to that column's position; it is created once and shared by
    ''' the evaluation context and the view model.
    ''' </summary>
    Dim mhtRowDataWithPos As Hashtable
    ''' <summary>
    ''' When True, the load reads from the local database even if gblnDBConnected is False.
    ''' </summary>
    Dim mblnLoadingFromPopup As Boolean
    Private mintNoOfRows As Integer
    ''' <summary>
    ''' Number of legs taken from field 16 of record 1; a value above 1 selects the multi-leg layout
    ''' and the "~"-split key handling.
    ''' </summary>
    Private mintColumns As Integer
    ''' <summary>
    ''' Leg descriptors from field 12 of record 1, split on commas; the text before the first "^"
    ''' prefixes each multi-leg column header.
    ''' </summary>
    Dim mdblLegs() As String

    Dim mobjController As ZALRORO.LocalMarketWatch.MarketWatchController
    ''' <summary>
    ''' Shared by every instance of this form; LoadMultiLegMW starts it after the grid handlers are
    ''' wired.
    ''' </summary>
    Private Shared Timer As System.Timers.Timer

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Builds the whole watch for pintMarketWatchId, with each stage in order: fetch records, check
    ''' the status in field (0,0), lay out columns, formulas, evaluator, then events and styles.
    ''' Errors in the load are logged and swallowed, and the event and style setup after the inner
    ''' Try still runs whenever mainWindow exists.
    ''' </summary>
    Public Sub LoadMultiLegMW(ByVal pintMarketWatchId As Integer)
        Try
            mintNoOfRows = 0
            Dim mstrLocalRecs As String = ApplicationConstants.C_EMPTY
            Dim mstrRecords As String = ApplicationConstants.C_EMPTY
            Dim lobjRecHelper As RecordSplitter.RecordHelper
            Try
                ' A connected database or a popup load uses the local controller; otherwise the
                ' records come from a back-office request.
                If gblnDBConnected OrElse Me.mblnLoadingFromPopup Then
                    mobjController = New ZALRORO.LocalMarketWatch.MarketWatchController(gobjWinClientUserData.UserId, gstrLocalDBPath, pintMarketWatchId)
                    mstrRecords = GetDataFromLocalDB(mobjController, Nothing)
                Else
                    Dim arrColumns As ArrayList = New ArrayList

                    ' Parameter names and values are kept in two parallel lists, so each name Add
                    ' must be followed by its value Add to keep positions aligned.
                    Dim marrSearchColumns As ArrayList = New ArrayList
                    Dim lstrUrl As String = Constants.MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH
                    ' Cleared here and set back to True only after the evaluator is initialised,
                    ' so the flag stays False if the load fails part way.
                    mblnLoadingMW = False

                    marrSearchColumns.Add(ApplicationConstants.C_PARAM_USER_ID)
                    arrColumns.Add(gobjWinClientUserData.UserLoginId)
                    marrSearchColumns.Add(ApplicationConstants.C_PARAM_MARKET_WATCH_ID)
                    arrColumns.Add(pintMarketWatchId.ToString)

                    If gblnSendExtraParameter Then
                        marrSearchColumns.Add(ApplicationConstants.C_EXTRA_PARAM_NAME)
                        arrColumns.Add(ApplicationConstants.C_EXTRA_PARAM_VALUE)
                    End If

                    marrSearchColumns.Add(gobjWinClientCSUserParameters.LoginKeyName)
                    arrColumns.Add(gobjWinClientCSUserParameters.LoginKeyValue)
                    marrSearchColumns.Add(gobjWinClientCSUserParameters.ThickClientParameter)
                    arrColumns.Add(gobjWinClientCSUserParameters.ThickClientValue)

                    ' Both lists are turned into String arrays in matching order; the raw reply is
                    ' kept in mstrLocalRecs before it is reformatted.
                    mstrRecords = RequestStoreInBackOffice(lstrUrl, marrSearchColumns.ToArray(GetType(String)), arrColumns.ToArray(GetType(String)), False, Nothing, False, ApplicationConstants.C_EMPTY)

                    mstrLocalRecs = mstrRecords
                    mintMWId = pintMarketWatchId
                    lobjRecHelper = New RecordSplitter.RecordHelper(mstrRecords)

                    ' The reply is reformatted for layout only on success; a leg count above 1 in
                    ' field 16 of record 1 uses the linked formatter.
                    If lobjRecHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                        ' A failure reply holds only the status record and is kept as returned.
                    ElseIf lobjRecHelper.records(1)(16) IsNot Nothing AndAlso CInt(lobjRecHelper.records(1)(16)) > 1 Then

                        mstrRecords = createFormatedRecordWithLinked(lobjRecHelper)

                    Else
                        mstrRecords = createFormatedRecord(lobjRecHelper)

                    End If

                End If

                ' The reply is parsed again because the formatters return a new string; both
                ' branches then continue from this single parse.
                lobjRecHelper = New RecordSplitter.RecordHelper(mstrRecords)
                mobjRecHelper = lobjRecHelper
                If lobjRecHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                    SendOpenBroadcastMsg()
                    ' Example: field 16 of record 1 holding "3" with field 12 "A^x,B^y,C^z" gives
                    ' three legs and mdblLegs of three entries, so the multi-leg path runs.
                    mintColumns = CInt(lobjRecHelper.records(1)(16))
                    If mintColumns > 1 Then
                        mdblLegs = lobjRecHelper.records(1)(12).Split(","c)
                        Me.bindLinkedBcAssinments(mstrRecords, mintColumns, mdblLegs)
                        SetMultilegColumns(lobjRecHelper)
                        CreateMultiLegMainMW()
                    Else
                        createMarketWatchTable(mstrRecords)
                        initMarketWatch()
                        SetColumns()
                    End If
                    ' Formula columns must be set before InitializeEvaluator, which reads
                    ' marrFormulaColumns to build the formula array.
                    LoadUserSelectedColors()
                    SetFormulaColumns()
                    Dim lintColumns As Short = 0
                    createGVSearchTable(lintColumns)

                    InitializeEvaluator()
                    mblnLoadingMW = True
                    gobjCurrentMarketWatch = Me
                    If gobjAddScripMW IsNot Nothing AndAlso gobjAddScripMW.Visible Then
                        ShowAddScrip(True, gobjAddScripMW.Visible)


                    End If
                    ' Row count comes from the global current watch, which was set to this form
                    ' just above.
                    mintNoOfRows = gobjCurrentMarketWatch.mainWindow.objMKtWatchVM.dataGrid.Items.Count

                    CommonFrontEnd.ViewModel.Touchline.MarketWatchVM.SearchColumn = gstrDefaultSelectedSearchColumn
                    gobjCurrentMarketWatch.mainWindow.objMKtWatchVM.showSymbolColored = MultiLegMW.MultiLegMW.ShowSymbolColor

                    ' Column names are upper-cased and trimmed, then matched by substring, so
                    ' "BUY/SELL LEG1" still sets the Buy/Sell search column; Volume needs an exact
                    ' match. Any error in this scan is swallowed so the load status is still
                    ' shown.
                    Try
                        For Each lobjMLegCol As MWColumn In marrMultiLegColumns
                            If UCase(lobjMLegCol.Name.Trim).IndexOf(ApplicationConstants.C_COLUMN_BUY_SELL) > -1 Then
                                gstrBuySellSearchColumn = ApplicationConstants.C_COLUMN_BUY_SELL
                            End If
                            If UCase(lobjMLegCol.Name.Trim).IndexOf(ApplicationConstants.C_COLUMN_QTY) > -1 Then
                                gstrQtySearchColumn = ApplicationConstants.C_COLUMN_QTY
                            End If
                            If UCase(lobjMLegCol.Name.Trim).IndexOf(ApplicationConstants.C_COLUMN_LTP) > -1 Then
                                gstrLtpSearchColumn = ApplicationConstants.C_COLUMN_LTP
                            End If
                            If UCase(lobjMLegCol.Name.Trim).IndexOf(ApplicationConstants.C_COLUMN_OPEN_INTEREST) > -1 Then
                                gstrOISearchColumn = ApplicationConstants.C_COLUMN_OPEN_INTEREST
                            End If
                            If UCase(lobjMLegCol.Name.Trim) = ApplicationConstants.COLUMN_VOLUME Then
                                gstrDefaultSelectedSearchColumn = ApplicationConstants.COLUMN_VOLUME
                            End If

                        Next
                    Catch ex As Exception

                    End Try
                    ShowMWAfterLoadStatus()

                Else
                    ' On a non-success status, field 1 of record 0 holds the message shown to the
                    ' user.
                    Dim lstrmessage = lobjRecHelper.getField(0, 1)
                    CommonDialog.MyMessage.Show(lstrmessage, gdialShowMarketWatch, "Alert", CommonDialog.CustomDialogIcons.Information)
                End If

            Catch ex As Exception
                Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_LOAD_MULTILEG_MW + ex.Message)
            End Try


            ' These handlers are attached after the inner Try, so they are added even when loading
            ' the records failed.
            If mainWindow IsNot Nothing Then
                'add event handlers
                AddHandler mainWindow.objMKtWatchVM.dataGrid.SelectionChanged, AddressOf Me.dataGrid_CurrentCellChanged
                AddHandler mainWindow.objMKtWatchVM.dataGrid.PreviewKeyDown, AddressOf Me.dataGridViewin_KeyDown
                AddHandler mainWindow.objMKtWatchVM.dataGrid.ColumnReordered, AddressOf Me.dataGridViewin_ColumnMoved
                AddHandler mainWindow.objMKtWatchVM.dataGrid.MouseDoubleClick, AddressOf dataGridViewin_CellMouseDoubleClick
                AddHandler mainWindow.objMKtWatchVM.dataGrid.LayoutUpdated, AddressOf dataGridViewin_LayoutUpdated
                mainWindow.objMKtWatchVM.dataGrid.AddHandler(ScrollViewer.ScrollChangedEvent, New ScrollChangedEventHandler(AddressOf DataGrid_ScrollChanged))
                ' With more than one leg, CurrentCellChanged is also routed to the same handler so
                ' moving between leg columns updates the selected instrument.
                If NoOfLegs > 1 Then
                    AddHandler mainWindow.objMKtWatchVM.dataGrid.CurrentCellChanged, AddressOf dataGrid_CurrentCellChanged
                End If

                ' One descriptor for ActualWidth is shared, and a change callback is attached to
                ' each column present at this point.
                Dim dpd As DependencyPropertyDescriptor = DependencyPropertyDescriptor.FromProperty(DataGridColumn.ActualWidthProperty, GetType(DataGridColumn))

                'add an handler which will be executed after Width property change.

                For Each DG As DataGridColumn In mainWindow.objMKtWatchVM.dataGrid.Columns
                    dpd.AddValueChanged(DG, AddressOf dataGridViewin_ColumnWidthChanged)
                Next
                Dim style As Style = New Style
                style.TargetType = GetType(Windows.Controls.Primitives.DataGridColumnHeader)
                ' Each global colour component goes through CByte, so any value outside 0 to 255
                ' throws and is logged by the outer Catch; System.Drawing's three-argument
                ' FromArgb gives an opaque alpha of 255.
                Dim c1 As System.Drawing.Color = System.Drawing.Color.FromArgb(CByte(gAddColumnR), CByte(gAddColumnG), CByte(gAddColumnB))
                Dim mybrush As Media.Color = System.Windows.Media.Color.FromArgb(c1.A, c1.R, c1.G, c1.B)
                style.Setters.Add(New Setter(System.Windows.Controls.Control.BackgroundProperty, New Media.SolidColorBrush(mybrush)))
                Dim c2 As System.Drawing.Color = System.Drawing.Color.FromArgb(CByte(gAddFontColor2R), CByte(gAddFontColor2G), CByte(gAddFontColor2B))
                Dim myForegroundbrush As Media.Color = System.Windows.Media.Color.FromArgb(c2.A, c2.R, c2.G, c2.B)
                style.Setters.Add(New Setter(System.Windows.Controls.Control.ForegroundProperty, New Media.SolidColorBrush(myForegroundbrush)))

                style.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, Windows.HorizontalAlignment.Center))

                style.Setters.Add(New Setter(DataGridColumnHeader.SeparatorBrushProperty, New SolidColorBrush(System.Windows.Media.Colors.Red)))

                style.Setters.Add(New Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible))
                ' style2 becomes the grid-wide header style and carries the header height; style
                ' is assigned to each column's HeaderStyle below.
                Dim style2 As New Style
                style2.TargetType = GetType(Windows.Controls.Primitives.DataGridColumnHeader)
                style2.Setters.Add(New Setter(System.Windows.Controls.Control.BackgroundProperty, New Media.SolidColorBrush(mybrush)))
                style2.Setters.Add(New Setter(FrameworkElement.HeightProperty, Double.Parse(ApplicationConstants.C_HEADER_HEIGHT)))

                style2.Setters.Add(New Setter(System.Windows.Controls.Control.HorizontalContentAlignmentProperty, Windows.HorizontalAlignment.Center))
                style2.Setters.Add(New Setter(DataGridColumnHeader.SeparatorBrushProperty, New SolidColorBrush(System.Windows.Media.Colors.Red)))
                style2.Setters.Add(New Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible))
                ' Setters are still being added to style here, which works because WPF seals a
                ' style only once it is applied in the loop below.
                style.Setters.Add(New Setter(System.Windows.Controls.Control.BorderBrushProperty, New Media.SolidColorBrush(System.Windows.Media.Color.FromRgb(gHeaderColorR, gHeaderColorG, gHeaderColorB))))


                style.Setters.Add(New Setter(DataGridColumnHeader.SeparatorVisibilityProperty, Visibility.Visible))

                style.Setters.Add(New Setter(System.Windows.Controls.Control.BorderThicknessProperty, New Thickness(0, 0, 1, 0)))
                ' This targets this form's own grid.
                mainWindow.objMKtWatchVM.dataGrid.ColumnHeaderStyle = style2


                For i As Integer = 0 To mainWindow.objMKtWatchVM.dataGrid.Columns.Count - 1
                    mainWindow.objMKtWatchVM.dataGrid.Columns(i).HeaderStyle = style
                Next
                ' The search delay global is converted to whole units for the view model's search
                ' interval.
                mainWindow.objMKtWatchVM.intervalForSearching = CInt(gObjSearchDelay)
                Timer.Start()

            End If
        Catch ex As Exception
            Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_LOADMARKETWATCH_ERROR + ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' This also handles the form's Closing and KeyDown events, where the sender is the form, not a
    ''' DataGrid. Closing is ignored, and the current cell is always read from this form's grid.
    ''' </summary>
    Private Sub dataGrid_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closing, Me.KeyDown

        ' Resolves the row key under the current cell, splits it on "^" into token, exchange and
        ' instrument type, and fills either the equity globals or the derivative globals from the
        ' memory cache before loading the back-office symbol.
        Try
            If TypeOf e Is CancelEventArgs Then Return

            gblnEditMW = False
            Dim lstrKey As String
            lstrKey = getCurrentKeys()(0)

            Dim arrSubKey As String()
            If mintColumns > 1 Then
                ' Multi-leg rows hold one key per leg joined by "~"; the last character of the
                ' column's SortMemberPath is the leg index. Example: path "ltp2" picks
                ' arrSubKey(2).
                arrSubKey = lstrKey.Split("~"c)
                Dim str As String = mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString
                lstrKey = arrSubKey(Convert.ToInt32(Convert.ToDecimal(str(str.Length - 1).ToString)))
            End If

            If Not lstrKey Is Nothing AndAlso lstrKey.Trim.Length > 0 Then

                ' Example: key "123^1^2" gives asset token "123", exchange "1" and instrument type
                ' 2.
                Dim lstrExchange As String = lstrKey.Split("^"c)(1)
                Dim instrnt As String = lstrKey.Split("^"c)(2)
                Dim lstrAssetToken As String = lstrKey.Split("^"c)(0)
                gintInstrumentType = CInt(instrnt)
                If gintInstrumentType = Constants.General.MKT_EQUITY_VALUE Then
                    gstrSelectiveStockKey = ConvertKeyFormat(lstrKey)
                    gstrAssetToken = CLng(lstrAssetToken)
                    gstrSelectiveStockExch = gObjWinClientData.GetExchangeString(lstrExchange)

                    Dim sbBase As Utilities.SecurityBase = CType(gObjWinClientMemoryCache.GetScript(Integer.Parse(lstrExchange), gstrAssetToken, gintInstrumentType), Utilities.SecurityBase)
                    If Not sbBase Is Nothing Then
                        gstrSelectiveSymbol = sbBase.Symbol
                        gstrSelectedSeries = sbBase.Series
                    Else
                        gstrSelectiveSymbol = ApplicationConstants.C_EMPTY
                        gstrSelectedSeries = ApplicationConstants.C_EMPTY
                    End If
                Else
                    gdblAssetToken = CLng(lstrAssetToken)
                    gstrSelectiveFandOExch = gObjWinClientData.GetExchangeString(lstrExchange)

                    Dim objForefb As Utilities.ContractBase

                    Dim objForbse As Utilities.BSEEGR

                    ' Derivative lookup type is chosen by token range: above 50,000,000 up to
                    ' 70,000,000 uses the future token type, above 70,000,000 the option token
                    ' type. Otherwise type 5 uses the BSEEGR cache entry, and any other value uses
                    ' the row's own type.
                    If CDbl(lstrAssetToken) > 50000000 AndAlso CDbl(lstrAssetToken) <= 70000000 Then
                        objForefb = CType(gObjWinClientMemoryCache.GetScript(Integer.Parse(lstrExchange), gdblAssetToken, CInt(MasterConstants.MKT_DER_FUT_TOK_INST_TYPE)), Utilities.ContractBase)
                    ElseIf CDbl(lstrAssetToken) > 70000000 Then
                        objForefb = CType(gObjWinClientMemoryCache.GetScript(Integer.Parse(lstrExchange), gdblAssetToken, CInt(MasterConstants.MKT_DER_OPT_TOK_INST_TYPE)), Utilities.ContractBase)

                    ElseIf gintInstrumentType = 5 Then
                        objForbse = CType(gObjWinClientMemoryCache.GetScript(Integer.Parse(lstrExchange), gdblAssetToken, gintInstrumentType), Utilities.BSEEGR)

                    Else
                        objForefb = CType(gObjWinClientMemoryCache.GetScript(Integer.Parse(lstrExchange), gdblAssetToken, gintInstrumentType), Utilities.ContractBase)
                    End If
                    ' On the type 5 branch objForefb is never set, so it is Nothing and the BSEEGR
                    ' result is used instead.
                    If Not objForefb Is Nothing Then
                        gstrInstrumentName = objForefb.InstrumentName
                        gstrSymbol = objForefb.Symbol
                        gstrExpiryDate = objForefb.DisplayExpiryDate
                        gstrStrikePrice = objForefb.StrikePrice
                        ' Stock futures have no strike or option type, so both are cleared rather
                        ' than taken from the contract.
                        If gstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then

                            gstrStrikePrice = ApplicationConstants.C_EMPTY
                            gstrOptionType = ApplicationConstants.C_EMPTY
                        Else
                            gstrOptionType = objForefb.OptionType
                        End If
                    Else
                        ' This branch has no expiry, strike or option type, so they are cleared.
                        If Not objForbse Is Nothing Then
                            gstrInstrumentName = objForbse.Name
                            gstrSymbol = objForbse.Symbol
                            gstrExpiryDate = ApplicationConstants.C_EMPTY
                            gstrStrikePrice = ApplicationConstants.C_EMPTY
                            gstrOptionType = ApplicationConstants.C_EMPTY


                            If gstrInstrumentName = Constants.General.INSTRUMENT_TYPE_FUTURE_STOCK Then
                                gstrStrikePrice = ApplicationConstants.C_EMPTY
                                gstrOptionType = ApplicationConstants.C_EMPTY
                            End If
                        Else
                            gstrInstrumentName = ApplicationConstants.C_EMPTY
                            gstrSymbol = ApplicationConstants.C_EMPTY
                            gstrExpiryDate = ApplicationConstants.C_EMPTY
                            gstrStrikePrice = ApplicationConstants.C_EMPTY
                            gstrStrikePrice = ApplicationConstants.C_EMPTY
                            gstrOptionType = ApplicationConstants.C_EMPTY
                        End If

                    End If
                End If
            Else
                ' An empty key clears the symbol globals but leaves gintInstrumentType as it was,
                ' so the call below still uses the previous type with empty symbols.
                gstrSelectiveSymbol = ApplicationConstants.C_EMPTY
                gstrSelectedSeries = ApplicationConstants.C_EMPTY
                gstrSelectiveStockKey = ApplicationConstants.C_EMPTY
                gstrInstrumentName = ApplicationConstants.C_EMPTY
                gstrSymbol = ApplicationConstants.C_EMPTY
                gstrExpiryDate = ApplicationConstants.C_EMPTY
                gstrStrikePrice = ApplicationConstants.C_EMPTY
                gstrStrikePrice = ApplicationConstants.C_EMPTY
                gstrOptionType = ApplicationConstants.C_EMPTY

            End If

            ' Type 1 passes the equity symbol and exchange; every other type passes the derivative
            ' symbol and exchange.
            If gintInstrumentType = 1 Then


                LoadBackOfficeSymbol(gstrSelectiveSymbol, gstrSelectiveStockExch)

            Else

                LoadBackOfficeSymbol(gstrSymbol, gstrSelectiveFandOExch)
            End If
        Catch ex As Exception
            Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_LOAD_LOAD_INSTRUMENT + ex.StackTrace + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Shows only the columns listed in the reply for a multi-leg watch. It hides every column
    ''' first, then for each column record finds the grid column whose member path is the column
    ''' name followed by the leg index.
    ''' </summary>
    Public Sub SetMultilegColumns(ByVal lobjRecHelper As RecordSplitter.RecordHelper)
        Try

            ' Field 2 of record 2 plus 2 gives the last column record. Example: a value of 4 makes
            ' records 3 to 6 the column records.
            Dim lintLastCol As Integer = Convert.ToInt32(lobjRecHelper.getField(2, 2)) + 2

            For Each c As DataGridColumn In mainWindow.dataGridViewInVM.Columns
                c.Visibility = Visibility.Hidden
            Next
            For i As Integer = 3 To lintLastCol

                Dim lobjHeaderCol As DataGridColumn = mainWindow.objMKtWatchVM.GetColumnObjectOnMemberPath(lobjRecHelper.getField(i, 4) & lobjRecHelper.getField(i, 2).ToString)
                If Not lobjHeaderCol Is Nothing Then
                    ' Header is the leg's first "^" part, then the arrow constant, then the column
                    ' name; the leg index from field 2 selects the entry in mdblLegs.
                    lobjHeaderCol.Header = mdblLegs(Convert.ToInt32(lobjRecHelper.getField(i, 2))).Split("^"c)(0) + ApplicationConstants.C_ARROW + lobjRecHelper.getField(i, 4)
                    lobjHeaderCol.Visibility = Visibility.Visible
                    ' Width and display index come from mobjRecHelper, not the parameter;
                    ' LoadMultiLegMW passes the same parsed object, so the two agree there.
                    lobjHeaderCol.Width = CDbl(mobjRecHelper.getField(i, 6))
                    lobjHeaderCol.DisplayIndex = mobjRecHelper.getField(i, 3)



                End If
            Next


        Catch e As Exception
            Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_MULTILEG_COLHEADERSET + e.Message + e.StackTrace)

        End Try

    End Sub
    ''' <summary>
    ''' Builds the formula evaluator from marrFormulaColumns and hands the evaluator, context and
    ''' position map to the view model. A Nothing column leaves Nothing at its index in the formula
    ''' array, so the indexes stay aligned.
    ''' </summary>
    Public Sub InitializeEvaluator()
        Try


            Dim arrFormula As String() = New String(marrFormulaColumns.Length - 1) {}
            Dim lintFormulaIndex As Short

            For lintFormulaIndex = 0 To marrFormulaColumns.Length - 1
                Dim lobjCurCol As MWColumn = marrFormulaColumns(lintFormulaIndex)

                If Not lobjCurCol Is Nothing Then


                    arrFormula(lintFormulaIndex) = lobjCurCol.FormulaText
                End If
            Next

            ' The map and context are created only once per form, and later calls reuse them; the
            ' Evaluator itself is rebuilt on every call.
            If mhtRowDataWithPos Is Nothing Then

                Me.mhtRowDataWithPos = New Hashtable

                Me.mobjContext = New EvaluationContext(Me.mhtRowDataWithPos)
            End If

            Dim formulaColumns As frmFormulaBuilder.Column() = frmFormulaBuilder.ListColoumn.listColumn
            For i As Integer = 0 To formulaColumns.Length - 1
                Dim col As frmFormulaBuilder.Column = formulaColumns(i)
                ' Keys are "cell" plus the column name, and existing keys are skipped so repeated
                ' calls don't throw. Example: column "LTP" at position 5 adds "cellLTP" mapped to
                ' 5.
                If Not mhtRowDataWithPos.Contains("cell" + col.Name) Then
                    mhtRowDataWithPos.Add("cell" + col.Name, col.PositionInBC)
                End If
            Next
            Me.mobjEvaluator = New Evaluator(arrFormula)
            Me.mainWindow.objMKtWatchVM.mobjMarketWatchFormulaEvaluator = Me.mobjEvaluator
            Me.mainWindow.objMKtWatchVM.mobjFormulaContext = Me.mobjContext
            Me.mainWindow.objMKtWatchVM.mhtRowData = Me.mhtRowDataWithPos


        Catch ex As Exception
            Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_INITIALISEEVALUATE_ERROR + ex.StackTrace + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Shows one formula grid column per entry in mhtFormulaColValues. Column i is found by the
    ''' formula prefix plus i and takes its header and display index from marrFormulaColumns(i), so
    ''' that array needs at least as many entries. Example: two values show prefix "0" and prefix
    ''' "1".
    ''' </summary>
    Public Sub SetFormulaColumns()
        Try

            For i As Integer = 0 To mhtFormulaColValues.Count - 1
                Dim c As DataGridColumn = mainWindow.objMKtWatchVM.GetColumnObject(APPLICATION_FORMULA_COL + i.ToString)
                c.Header = marrFormulaColumns(i).Name
                c.Visibility = Visibility.Visible

                c.DisplayIndex = marrFormulaColumns(i).Position
                c.Width = CDbl(100)
            Next

            Me.mainWindow.objMKtWatchVM.mFormulaColumnsHash = mhtFormulaColValues
            Me.mainWindow.objMKtWatchVM.mArrForumulaColumns = marrFormulaColumns
        Catch e As Exception
            Logger.WriteLog(ApplicationConstants.C_ERROR_KEY_SETFORMULA_ERROR + e.StackTrace + e.Message)

        End Try
    End Sub

    Public Function GetColumnIndex(ByVal lstrColName As String) As DataGridColumn
    End Function
    Public Sub RemoveHandlerForScrolling()
        ' WPF removes a routed handler when the delegate matches the one added in LoadMultiLegMW,
        ' meaning the same instance and method, so a new delegate is enough here.
        mainWindow.objMKtWatchVM.dataGrid.RemoveHandler(ScrollViewer.ScrollChangedEvent, New ScrollChangedEventHandler(AddressOf DataGrid_ScrollChanged))
    End Sub
    Public Sub AddHandlerForScrolling()
    End Sub



    ''' <summary>
    ''' Lets the view model handle the scroll first, then, once the grid holds at least
    ''' gObjMaximumToken rows, sends one request for each scrip added and one for each scrip removed
    ''' through AssignAuditDetails.
    ''' </summary>
    Public Sub DataGrid_ScrollChanged(sender As Object, e As ScrollChangedEventArgs)
        mainWindow.objMKtWatchVM.DataGrid_ScrollChanged(sender, e)

        If mainWindow.objMKtWatchVM.dataGrid Is Nothing Then Return

        If mainWindow.objMKtWatchVM.dataGrid.Items.Count < gObjMaximumToken Then Return
        Dim lstrRequest As String
        If mainWindow.objMKtWatchVM.AddedScrips IsNot Nothing Then
            For i As Integer = 0 To mainWindow.objMKtWatchVM.AddedScrips.Count - 1
                With gobjWinClientCSUserParameters
                    ' Request is the add URL followed by user id, login key value, watch id and
                    ' the scrip's key0, each separated by the request separator. Example: user 7
                    ' and watch 3 give URL, "7", sep, key, sep, "3", sep, key0.
                    lstrRequest = Constants.MarketwatchConstants.URL_ADD_MARKET_WATCH & gobjWinClientUserData.UserId & Constants.General.RequestParameterValueSeparator _
                                  & .LoginKeyValue & Constants.General.RequestParameterValueSeparator & mintMWId & Constants.General.RequestParameterValueSeparator & mainWindow.objMKtWatchVM.AddedScrips(i).key0

                    AssignAuditDetails(lstrRequest)
                End With

            Next

        End If


        If mainWindow.objMKtWatchVM.RemovedScrips IsNot Nothing Then
            For i As Integer = 0 To mainWindow.objMKtWatchVM.RemovedScrips.Count - 1
                With gobjWinClientCSUserParameters
                    ' Same layout as the add request, but it starts with the remove URL.
                    lstrRequest = Constants.MarketwatchConstants_DeleteScripsOnScroll.URL_REMOVE_SCRIPS_FROM_MARKET_WATCH & gobjWinClientUserData.UserId & Constants.General.RequestParameterValueSeparator _
                                  & .LoginKeyValue & Constants.General.RequestParameterValueSeparator & mintMWId & Constants.General.RequestParameterValueSeparator & mainWindow.objMKtWatchVM.RemovedScrips(i).key0

                    AssignAuditDetails(lstrRequest)
                End With

            Next

        End If

    End Sub


End Class
