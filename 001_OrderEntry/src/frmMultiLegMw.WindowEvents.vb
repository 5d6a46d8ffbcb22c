' Handles user interaction for the multi-leg market watch window, which hosts a WPF data grid
' inside a Windows Forms form. Saved colours and fonts from the user configuration file are
' applied to the shared market watch model and grids, and keyboard shortcuts are routed to new
' windows or to the global key mapping. A right-click on a row resolves the row key into a
' security or contract and stores its details in global touchline variables. A later left-click on
' a cell reads those globals to open detail windows, market depth, ticks or buy/sell order entry,
' chosen by the clicked column. The detail-window helpers share one form slot,
' frmSecurityInstance: they reuse it when it holds the right kind of form and otherwise close it
' and create a new one.
Imports CommonDialog
Imports System.Drawing.Drawing2D
Imports Utilities
Imports System.Runtime.CompilerServices
Imports Infrastructure
Imports Constants
Imports Constants.General
Imports Search
Imports ExportDataToExcel
Imports ObjectListView
Imports MultiLegMW


Partial Public Class frmMultiLegMW
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' When True, OpenMarketStatistics shows a warning and opens nothing.
    ''' </summary>
    Private gblnIsMktByPriceShown As Boolean
    ''' <summary>
    ''' Selected tab index. Values above 1 mean each grid row holds several legs, so row keys are
    ''' split on "~" and column headers on "." to reach a single leg.
    ''' </summary>
    Private mintMLWTabControlSelectedTab As Integer

    ''' <summary>
    ''' Reads only the first line of the user configuration file and parses it through
    ''' clsReadColors. Each System.Drawing.Color is copied channel by channel (A, R, G, B) into a
    ''' WPF SolidColorBrush for the shared MarketWatchModel and the hosted DataGrid, while
    ''' dgRestoreWindow takes the WinForms colour and font directly. If the file is missing or its
    ''' first line is null or blank, nothing changes.
    ''' </summary>
    Public Sub LoadUserSelectedColors()
        Dim lclsReadColors As clsReadColors
        If (System.IO.File.Exists(Workspace.UserConfigurationFilePath)) Then
            Dim lstrmReader As System.IO.StreamReader = Nothing
            Dim lstrLine As String
            Try
                ' The outer Catch is empty, so read errors are silently ignored; Finally closes
                ' the reader on every path once it was opened.
                lstrmReader = New System.IO.StreamReader(Workspace.UserConfigurationFilePath)
                lstrLine = lstrmReader.ReadLine
                If Not lstrLine Is Nothing Then

                    If (lstrLine.Trim() <> MY_EMPTY_STRING) Then

                        Try
                            ' If parsing or any later assignment throws, the error message names
                            ' the exception, and the settings applied before the failing line stay
                            ' in effect.
                            lclsReadColors = New clsReadColors(lstrLine)

                            'Market Watch
                            CommonFrontEnd.Model.MarketWatchModel.TouchlineUptrend = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridFGColor.A, lclsReadColors.GridFGColor.R, lclsReadColors.GridFGColor.G, lclsReadColors.GridFGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.TouchLineDowntrend = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridFGColor.A, lclsReadColors.GridFGColor.R, lclsReadColors.GridFGColor.G, lclsReadColors.GridFGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.TLineRowBgColor = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellNochangeFillBGColor.A, lclsReadColors.CellNochangeFillBGColor.R, lclsReadColors.CellNochangeFillBGColor.G, lclsReadColors.CellNochangeFillBGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.UptrendFlash = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellUpFillBGColor.A, lclsReadColors.CellUpFillBGColor.R, lclsReadColors.CellUpFillBGColor.G, lclsReadColors.CellUpFillBGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.DowntrendFlash = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellDownFillBGColor.A, lclsReadColors.CellDownFillBGColor.R, lclsReadColors.CellDownFillBGColor.G, lclsReadColors.CellDownFillBGColor.B))

                            dgRestoreWindow.Font = lclsReadColors.GridFont

                            CommonFrontEnd.Model.MarketWatchModel.FGColorOtherColumn = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridFGColor.A, lclsReadColors.GridFGColor.R, lclsReadColors.GridFGColor.G, lclsReadColors.GridFGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.FGColorQtyRateLTP = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridFGColor.A, lclsReadColors.GridFGColor.R, lclsReadColors.GridFGColor.G, lclsReadColors.GridFGColor.B))
                            ' Grid lines and background are set on the DataGrid instance owned by
                            ' mainWindow's view model, so that object must already exist;
                            ' otherwise the inner Catch reports the failure.
                            mainWindow.objMKtWatchVM.dataGrid.HorizontalGridLinesBrush = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridLinesColor.A, lclsReadColors.GridLinesColor.R, lclsReadColors.GridLinesColor.G, lclsReadColors.GridLinesColor.B))
                            mainWindow.objMKtWatchVM.dataGrid.VerticalGridLinesBrush = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridLinesColor.A, lclsReadColors.GridLinesColor.R, lclsReadColors.GridLinesColor.G, lclsReadColors.GridLinesColor.B))
                            mainWindow.objMKtWatchVM.dataGrid.Background = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.GridBGColor.A, lclsReadColors.GridBGColor.R, lclsReadColors.GridBGColor.G, lclsReadColors.GridBGColor.B))

                            CommonFrontEnd.Model.MarketWatchModel.DowntrendFlashFG = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellDownFillFGColor.A, lclsReadColors.CellDownFillFGColor.R, lclsReadColors.CellDownFillFGColor.G, lclsReadColors.CellDownFillFGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.UptrendFlashFG = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellUpFillFGColor.A, lclsReadColors.CellUpFillFGColor.R, lclsReadColors.CellUpFillFGColor.G, lclsReadColors.CellUpFillFGColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.NoChangeFlashFG = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(lclsReadColors.CellNochangeFillFGColor.A, lclsReadColors.CellNochangeFillFGColor.R, lclsReadColors.CellNochangeFillFGColor.G, lclsReadColors.CellNochangeFillFGColor.B))

                            dgRestoreWindow.BackColor = lclsReadColors.GridBGColor

                            Dim monochromeHeaderColor As System.Windows.Media.Color
                            ' Header and column-text colours come from the global integer
                            ' components, not from the configuration line. The three-argument
                            ' FromArgb gives alpha 255, so (30, 30, 30) becomes an opaque dark
                            ' grey. A component outside 0–255 makes CByte throw, and the same
                            ' error message reports it.
                            Dim convertedColor As System.Drawing.Color = System.Drawing.Color.FromArgb(CByte(gintHeaderColorR), CByte(gintHeaderColorG), CByte(gintHeaderColorB))
                            monochromeHeaderColor = System.Windows.Media.Color.FromArgb(convertedColor.A, convertedColor.R, convertedColor.G, convertedColor.B)
                            Dim monochromeColumnTextColor As System.Drawing.Color = System.Drawing.Color.FromArgb(CByte(gintColumnTextColorR), CByte(gintColumnTextColorG), CByte(gintColumnTextColorB))

                            ' One brush instance is built for the column text colour and assigned
                            ' as the shared ColumnHeaderFG.
                            Dim solidColorBrshMonochromeColumnTextColor As System.Windows.Media.SolidColorBrush = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(monochromeColumnTextColor.A, monochromeColumnTextColor.R, monochromeColumnTextColor.G, monochromeColumnTextColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.ColumnHeaderBG = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Color.FromArgb(monochromeHeaderColor.A, monochromeHeaderColor.R, monochromeHeaderColor.G, monochromeHeaderColor.B))
                            CommonFrontEnd.Model.MarketWatchModel.ColumnHeaderFG = solidColorBrshMonochromeColumnTextColor

                        Catch ex As Exception
                            MyMessage.Show(ERR_LOAD_COLOR_SETTING & ex.Message, FENDETIX_ALERT_CAPTION, Me.Text, CustomDialogIcons.ICONERROR)
                        End Try
                    End If
                End If
            Catch ex As Exception

            Finally
                If Not lstrmReader Is Nothing Then
                    lstrmReader.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens market statistics for the given exchange and market ids, but only after two guards
    ''' pass: the market-by-price flag must be off and the row limit must not be reached.
    ''' </summary>
    Public Sub OpenMarketStatistics(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)

        If gblnIsMktByPriceShown Then
            MyMessage.Show(MSG_MSG_MARKET_BY_PRICE_ALREADY_OPEN, FENDETIX_ALERT_CAPTION, Me.Text, CustomDialogIcons.ICONWARNING)
        Else
            ' A limit of zero disables this check. Otherwise, with a limit of 50 and 50 or more
            ' grid rows, the warning shows the limit and nothing opens.
            If gintMaxLimitOfScrips <> 0 AndAlso mainWindow.objMKtWatchVM.dataGrid.Items.Count >= gintMaxLimitOfScrips Then
                MyMessage.Show(MSG_MSG_INSRUMENT_LIMIT_REACH & gintMaxLimitOfScrips, FENDETIX_ALERT_CAPTION, Me.Text, CustomDialogIcons.ICONWARNING)
            Else
                Try

                    ' The strings convert implicitly to Integer. A non-numeric id throws here, and
                    ' the Catch below reports it.
                    Dim lintExchangeId As Integer = pstrExchangeId
                    Dim lintMarketId As Integer = pstrMarketId

                    ' The statistics form is opened with the default statistics symbol and empty
                    ' strings for the four text arguments.
                    ShowMarketStatistics(lintExchangeId, lintMarketId, mfrmMarketStatistics, Me, Me.ParentForm, MKT_STATISTICS_DEFAULT_SYMBOL, MY_EMPTY_STRING, MY_EMPTY_STRING, MY_EMPTY_STRING, MY_EMPTY_STRING, False, True)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    MyMessage.Show(ex.Message, FENDETIX_ALERT_CAPTION, Me.Text, CustomDialogIcons.ICONERROR)

                End Try

                ' The cursor is reset after both the success and the failure path.
                Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' F4 is always consumed by returning True, even when no window opens. Ctrl+W opens the
    ''' list-market-watch dialog. Every other key goes to the application key mapping (except
    ''' Insert) and then to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.F4 Then

            ' Opens another multi-leg watch with the same legs, exchange, market and name lists,
            ' and the same watch id, as frmMultiLegMWInstance. This happens only when
            ' checkForMaxScrips returns False and that instance exists.
            If checkForMaxScrips() = False AndAlso Not frmMultiLegMWInstance Is Nothing Then
                ShowMultiLegMarketWatch(frmMultiLegMWInstance.NoOfLegs, frmMultiLegMWInstance.mExchangeList, frmMultiLegMWInstance.mMarketList, frmMultiLegMWInstance.mNameList, frmMultiLegMWInstance.MarketWatchId, Me, MKT_EQUITY, True)
            End If
            Return True
        Else

            Dim lclsKeyEvent As KeyEventArgs

            lclsKeyEvent = New KeyEventArgs(keyData)

            ' Modifiers must equal Control exactly, so Ctrl+Shift+W does not match and takes the
            ' else branch.
            If (lclsKeyEvent.Modifiers = (System.Windows.Forms.Keys.Control)) AndAlso (lclsKeyEvent.KeyCode = (System.Windows.Forms.Keys.W)) Then

                Dim objFrmListMarketWatch As New frmListMarketWatch
                objFrmListMarketWatch.ShowInTaskbar = False
                ' ShowDialog blocks until the dialog closes, and the form is disposed right after.
                ' This branch has no Return statement, so the function yields its default value,
                ' False.
                objFrmListMarketWatch.ShowDialog()
                objFrmListMarketWatch.Dispose()
            Else
                ' Insert is kept out of the key mapping but is still passed to the base
                ' ProcessCmdKey below.
                If lclsKeyEvent IsNot Nothing AndAlso
                    Not (lclsKeyEvent.Modifiers = (System.Windows.Forms.Keys.Control) AndAlso lclsKeyEvent.KeyCode = (System.Windows.Forms.Keys.W)) AndAlso
                    Not (lclsKeyEvent.KeyCode = (System.Windows.Forms.Keys.Insert)) Then
                    ApplicationUtils.KeyMapping.CallKeyMappedFunction(lclsKeyEvent)
                End If

                Return MyBase.ProcessCmdKey(msg, keyData)
            End If

        End If

    End Function

#Region " Market Watch "



    ''' <summary>
    ''' On a right button press, resolves the first current row key into symbol, series, contract
    ''' and exchange details. It stores them in touchline globals and then shows scrip details for
    ''' them.
    ''' </summary>
    Private Sub mainWindow_MouseRightButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

        If e.RightButton = System.Windows.Input.MouseButtonState.Pressed Then
            Try
                ' Turns off the refresh flag before the touchline globals are rewritten.
                gblnEnableRefreshTouchlineAfterMarketWatch = False
                Dim lstrkey As String = getCurrentKeys()(0)
                Dim lstrFeed As String
                Dim lstrToken As String
                Dim lstrExchange As String

                ' In multi-leg tabs the key joins per-leg keys with "~", and the last character of
                ' the current column's SortMemberPath is read as the leg index. For example,
                ' "A~B~C" with a path ending in "2" selects "C". A non-digit last character
                ' throws, and the exception is logged.
                If mintMLWTabControlSelectedTab > 1 Then

                    Dim strings As String() = lstrkey.Split("~"c)
                    Dim lstrcolName As String = frmMultiLegMWInstance.mainWindow.objMKtWatchVM.dataGrid.CurrentCell.Column.SortMemberPath.ToString()
                    lstrkey = strings(Convert.ToInt32(Convert.ToDecimal((lstrcolName.Chars(lstrcolName.Length - 1)).ToString)))
                End If

                If Not lstrkey Is Nothing AndAlso lstrkey.Trim.Length > 0 Then
                    ' The key's "^"-separated fields are used as follows: field 0 (lstrExchange)
                    ' is parsed as the token, field 1 (lstrFeed) is the id passed to exchange and
                    ' script lookups, and field 2 is parsed as the market id. For example,
                    ' "123456^2^3" gives token 123456, feed 2 and market 3.
                    lstrFeed = lstrkey.Split("^"c)(1)
                    lstrToken = lstrkey.Split("^"c)(2)
                    lstrExchange = lstrkey.Split("^"c)(0)

                    gintSelectedMarket = CInt(lstrToken)
                    ' Equity and EGR markets fill the security globals; every other market fills
                    ' the contract globals.
                    If gintSelectedMarket = MKT_EQUITY_VALUE OrElse gintSelectedMarket = MKT_EGR_VALUE Then
                        gstrTouchLineSelectedKey = ConvertKeyFormat(lstrkey)
                        gintTouchLineSecurityToken = CLng(lstrExchange)
                        gstrTouchLineExchange = gobjExchangeInfo.GetExchangeString(lstrFeed)
                        Dim lobjSecurity As Global.Utilities.SecurityBase = gobjScripInfo.GetScript(Integer.Parse(lstrFeed), gintTouchLineSecurityToken, gintSelectedMarket)
                        ' When no security is found, symbol and series are cleared so that values
                        ' from a previously selected row are not reused.
                        If Not lobjSecurity Is Nothing Then
                            gstrTouchLineSymbol = lobjSecurity.Symbol
                            gstrTouchLineSeries = lobjSecurity.Series
                        Else
                            gstrTouchLineSymbol = MY_EMPTY_STRING
                            gstrTouchLineSeries = MY_EMPTY_STRING

                        End If
                    Else
                        gintTouchLineToken = CLng(lstrExchange)
                        gstrTouchLineContractExchange = gobjExchangeInfo.GetExchangeString(lstrFeed)
                        Dim lobjContract As Global.Utilities.ContractBase
                        ' The token range picks the lookup group. A token above 50,000,000 and up
                        ' to 70,000,000 uses FNO_FUTURE_GROUP_ID, so 60,000,000 goes to the future
                        ' group. A token above 70,000,000 uses FNO_OPTIONS_GROUP_ID. Any other
                        ' token uses the market id taken from the key.
                        If CDbl(lstrExchange) > 50000000 AndAlso CDbl(lstrExchange) <= 70000000 Then
                            lobjContract = gobjScripInfo.GetScript(Integer.Parse(lstrFeed), gintTouchLineToken, CInt(FNO_FUTURE_GROUP_ID))
                        ElseIf CDbl(lstrExchange) > 70000000 Then
                            lobjContract = gobjScripInfo.GetScript(Integer.Parse(lstrFeed), gintTouchLineToken, CInt(FNO_OPTIONS_GROUP_ID))
                        Else
                            lobjContract = gobjScripInfo.GetScript(Integer.Parse(lstrFeed), gintTouchLineToken, gintSelectedMarket)
                        End If

                        If Not lobjContract Is Nothing Then
                            gstrTouchLineInstrumentName = lobjContract.InstrumentName
                            gstrTouchLineContractSymbol = lobjContract.Symbol
                            gstrTouchLineExpiryDate = lobjContract.DisplayExpiryDate
                            gstrTouchLineStrikePrice = lobjContract.StrikePrice
                            ' For stock futures, strike price and option type are cleared instead
                            ' of being copied from the contract.
                            If gstrTouchLineInstrumentName = INSTRUMENT_TYPE_FUTURE_STOCK Then
                                gstrTouchLineStrikePrice = MY_EMPTY_STRING
                                gstrTouchLineOptionType = MY_EMPTY_STRING
                            Else
                                gstrTouchLineOptionType = lobjContract.OptionType
                            End If
                        Else
                            gstrTouchLineInstrumentName = MY_EMPTY_STRING
                            gstrTouchLineContractSymbol = MY_EMPTY_STRING
                            gstrTouchLineExpiryDate = MY_EMPTY_STRING
                            gstrTouchLineStrikePrice = MY_EMPTY_STRING
                            gstrTouchLineStrikePrice = MY_EMPTY_STRING
                            gstrTouchLineOptionType = MY_EMPTY_STRING
                        End If
                    End If
                End If

                ' Market ids 1 or 5 show details by security symbol and exchange; any other id
                ' uses the contract fields. This step also runs when the key was empty, using the
                ' globals from an earlier selection.
                If (gintSelectedMarket = 1 OrElse gintSelectedMarket = 5) Then
                    ShowScripDetails(gstrTouchLineSymbol, gstrTouchLineExchange)
                Else
                    ShowScripDetails(gstrTouchLineContractSymbol, gstrTouchLineContractExchange)
                End If

            Catch ex As Exception

                ' Failures are only logged; no message is shown to the user.
                Logger.WriteLog(MSG_TOUCHLINE_FAILURE & ex.StackTrace & ex.Message)

            End Try


        End If

    End Sub

    ''' <summary>
    ''' LayoutUpdated fires repeatedly. Once the grid has rows, it is enabled, its first row is
    ''' selected and focused, and the handler detaches itself so this runs only once. While the grid
    ''' is empty, the handler stays attached.
    ''' </summary>
    Private Sub mainWindow_LayoutUpdated(ByVal sender As Object, ByVal e As System.EventArgs)

        If Not mainWindow Is Nothing AndAlso Not mainWindow.objMKtWatchVM Is Nothing AndAlso Not mainWindow.objMKtWatchVM.dataGrid Is Nothing Then
            If mainWindow.objMKtWatchVM.dataGrid.Items.Count > 0 Then
                mainWindow.objMKtWatchVM.dataGrid.IsEnabled = True
                mainWindow.objMKtWatchVM.dataGrid.SelectedIndex = 0
                mainWindow.objMKtWatchVM.dataGrid.Focus()
                RemoveHandler mainWindow.objMKtWatchVM.dataGrid.LayoutUpdated, AddressOf Me.mainWindow_LayoutUpdated
            End If
        End If
    End Sub

    ''' <summary>
    ''' A click on a column header sorts that column. A click on a cell dispatches by the current
    ''' column's header text, using the touchline globals filled by the right-click handler.
    ''' </summary>
    Private Sub mainWindow_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)


        Try
            ' Walks up the visual tree from the clicked element until it reaches a
            ' DataGridColumnHeader or the root.
            Dim i As System.Windows.DependencyObject = e.OriginalSource
            While i IsNot Nothing AndAlso Not (i.[GetType]() Is GetType(System.Windows.Controls.Primitives.DataGridColumnHeader))
                i = System.Windows.Media.VisualTreeHelper.GetParent(i)
            End While

            ' A header click only sorts; no cell action follows.
            If i IsNot Nothing AndAlso i.[GetType]() Is GetType(System.Windows.Controls.Primitives.DataGridColumnHeader) Then
                'Sort the column
                mainWindow.objMKtWatchVM.DataGrid_CustomSorting(DirectCast(i, System.Windows.Controls.Primitives.DataGridColumnHeader).Column)
            Else
                Dim lstrSortMemberPath As String = MY_EMPTY_STRING

                ' With no current column there is nothing to dispatch, so the handler returns.
                If Not CType(sender, System.Windows.Controls.DataGrid).CurrentCell.Column Is Nothing Then
                    ' The column's Header text, not its binding path, is what gets matched below.
                    lstrSortMemberPath = CType(sender, System.Windows.Controls.DataGrid).CurrentCell.Column.Header
                Else
                    Return
                End If

                ' The clicked element's Name decides whether to act: if it equals the exchange,
                ' token, LTP, quantity or ticks column name, the header is cleared and no action
                ' is taken.
                If Not (CType(e.OriginalSource, System.Windows.FrameworkElement).Name <> GRID_EXCHANGE_COLUMN AndAlso CType(e.OriginalSource, System.Windows.FrameworkElement).Name <> GRID_TOKEN_COLUMN AndAlso CType(e.OriginalSource, System.Windows.FrameworkElement).Name <> DataGridLTP AndAlso CType(e.OriginalSource, System.Windows.FrameworkElement).Name <> DataGridQty) OrElse CType(e.OriginalSource, System.Windows.FrameworkElement).Name = GRID_TICKS_COLUMN Then

                    lstrSortMemberPath = MY_EMPTY_STRING

                End If

                If lstrSortMemberPath.Trim() <> MY_EMPTY_STRING Then
                    ' Multi-leg headers take the form "prefix.name"; the part after the first dot
                    ' is upper-cased. A header without a dot throws, and the exception is logged
                    ' below.
                    If mintMLWTabControlSelectedTab > 1 Then

                        Dim strings As String() = lstrSortMemberPath.Split("."c)
                        lstrSortMemberPath = strings(1).ToUpper()
                    Else
                        lstrSortMemberPath = lstrSortMemberPath.ToUpper()
                    End If

                End If

                If lstrSortMemberPath = MY_EMPTY_STRING Then
                Else

                    ' The upper-cased header chooses the action. The statistics column opens a
                    ' detail window by market and exchange. Market depth and ticks open their
                    ' windows. The regular or cover buy and sell columns open order entry for the
                    ' selected market.
                    If lstrSortMemberPath = DEFAULT_STATISTICS Then

                        If gintSelectedMarket = MKT_EQUITY_VALUE OrElse gintSelectedMarket = MKT_EGR_VALUE Then
                            ShowSecurityDetails(gstrTouchLineSymbol, gstrTouchLineSeries, gstrTouchLineExchange)
                        ElseIf gintSelectedMarket = MKT_DERIVATIVE_VALUE Then
                            ShowContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                        ElseIf gintSelectedMarket = MKT_COMMODITIES_VALUE Then

                            ' Commodity contracts open a different contract window for each of the
                            ' MCX, NCDEX and ZALVITRO exchange ids. Any other exchange opens
                            ' nothing.
                            If gobjExchangeInfo.GetExchangeId(gstrTouchLineContractExchange) = EX_MCX_VALUE Then
                                ShowMCXContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                            ElseIf gobjExchangeInfo.GetExchangeId(gstrTouchLineContractExchange) = EX_NCDEX_VALUE Then
                                ShowNCDEXContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                            ElseIf gobjExchangeInfo.GetExchangeId(gstrTouchLineContractExchange) = EX_ZALVITRO_VALUE Then
                                ShowBSECOMMContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                            End If

                        ElseIf gintSelectedMarket = MKT_CURRENCY_VALUE Then
                            ' Currency contracts open for the NSE exchange id or for the id that
                            ' EX_USE resolves to.
                            If gobjExchangeInfo.GetExchangeId(gstrTouchLineContractExchange) = EX_NSE_VALUE Then
                                ShowNseCurrencyContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                            ElseIf gobjExchangeInfo.GetExchangeId(gstrTouchLineContractExchange) = gobjExchangeInfo.GetExchangeId(EX_USE) Then
                                ShowZALVITROCurrencyContracts(gstrTouchLineContractSymbol, gstrTouchLineInstrumentName, gstrTouchLineExpiryDate, gstrTouchLineOptionType, gintTouchLineToken)
                            End If
                        End If

                    ElseIf lstrSortMemberPath = DataGridMarketDepth Then
                        ' Market depth, ticks and order entry are delegated to
                        ' frmMarketWatchInstance, each called with a KeyEventArgs built for
                        ' Escape.
                        frmMarketWatchInstance.ShowMarketByPrice(New KeyEventArgs(Keys.Escape))
                    ElseIf lstrSortMemberPath = GRID_TICKS_STRING Then
                        frmMarketWatchInstance.ShowMarketMovement(Nothing)
                    ElseIf lstrSortMemberPath = REGULAR_BUY_COLTEXT OrElse lstrSortMemberPath = COVER_BUY_COLTEXT Then
                        If gintSelectedMarket = MKT_EQUITY_VALUE OrElse gintSelectedMarket = MKT_EGR_VALUE Then
                            frmMarketWatchInstance.CMBuyOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_DERIVATIVE_VALUE Then
                            frmMarketWatchInstance.FNOBuyOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_COMMODITIES_VALUE Then
                            frmMarketWatchInstance.CommoditiesBuyOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_CURRENCY_VALUE Then
                            frmMarketWatchInstance.CurrencyBuyOrder(New KeyEventArgs(Keys.Escape))

                        End If
                    ElseIf lstrSortMemberPath = REGULAR_SELL_COLTEXT OrElse lstrSortMemberPath = COVER_SELL_COLTEXT Then
                        If gintSelectedMarket = MKT_EQUITY_VALUE OrElse gintSelectedMarket = MKT_EGR_VALUE Then
                            frmMarketWatchInstance.CMSellOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_DERIVATIVE_VALUE Then
                            frmMarketWatchInstance.FNOSellOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_COMMODITIES_VALUE Then
                            frmMarketWatchInstance.CommoditiesSellOrder(New KeyEventArgs(Keys.Escape))
                        ElseIf gintSelectedMarket = MKT_CURRENCY_VALUE Then
                            frmMarketWatchInstance.CurrencySellOrder(New KeyEventArgs(Keys.Escape))

                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors from sorting or dispatch are only logged.
            Logger.WriteLog(ERR_CUSTOM_SORTING & ex.Message & ex.StackTrace)
        End Try
    End Sub

#End Region


#Region "Window Control Functions"


    ''' <summary>
    ''' ShowSecurityDetails
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowSecurityDetails(ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrExchange As String)
        ' The existing form is reused only if it is not disposed and its Name marks it as the
        ' security details form. Any other form in the shared slot is closed and replaced.
        If Not frmSecurityInstance Is Nothing Then
            If (Not frmSecurityInstance.IsDisposed) AndAlso frmSecurityInstance.Name = FORM_NAME_SECURITY_DETAILS Then

                DirectCast(frmSecurityInstance, frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)


                Try
                    ' A failure in SetMinSize is ignored so that the window is still shown.
                    SetMinSize(frmSecurityInstance, 8.25D)
                Catch ex As Exception
                End Try

                ' A minimized window is restored to normal size with a sizable border before it is
                ' shown.
                If frmSecurityInstance.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
                    frmSecurityInstance.WindowState = FormWindowState.Normal
                    frmSecurityInstance.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
                End If

                frmSecurityInstance.Show()

                frmSecurityInstance.Activate()
                Exit Sub
            Else
                frmSecurityInstance.Close()
            End If
        End If

        ' The new form is owned by frmMarketWatchInstance only when the limit-to-main-window flag
        ' is set and no owner exists yet.
        frmSecurityInstance = New frmSecurity
        If gblnLimitApplicationOblicationsToMainWindow Then
            If frmSecurityInstance.Owner Is Nothing Then
                frmSecurityInstance.Owner = frmMarketWatchInstance
            End If
        End If


        Try
            SetMinSize(frmSecurityInstance, 8.25D)
            ' On a new form, Show runs before the details are loaded, and a failure in Show is
            ' swallowed. On the reuse path above, the details are loaded first and the form is
            ' shown afterwards.
            frmSecurityInstance.Show()
        Catch ex As Exception

        End Try

        DirectCast(frmSecurityInstance, frmSecurity).ShowSecurityDetails(pstrSymbol, pstrSeries, pstrExchange)

    End Sub

    ''' <summary>
    ''' ShowNCDEXContracts
    ''' </summary>
    ''' <param name="pstrSymbol"></param>
    ''' <param name="pstrInstrument"></param>
    ''' <param name="pstrExpiryDate"></param>
    ''' <param name="pstrOptionType"></param>
    ''' <param name="plngToken"></param>
    ''' <remarks></remarks>
    Public Sub ShowNCDEXContracts(ByVal pstrSymbol As String, ByVal pstrInstrument As String, ByVal pstrExpiryDate As String, ByVal pstrOptionType As String, ByVal plngToken As Long)

        ' Follows the same reuse-or-replace rule for the NCDEX contract form, but without the
        ' minimized-state restore or the minimum-size step.
        If Not frmSecurityInstance Is Nothing Then


            If (Not frmSecurityInstance.IsDisposed) AndAlso frmSecurityInstance.Name = FORM_NAME_CONTRACT_NCDEX Then
                DirectCast(frmSecurityInstance, frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)
                frmSecurityInstance.Show()
                frmSecurityInstance.Activate()
                Exit Sub
            Else
                frmSecurityInstance.Close()
            End If
        End If

        frmSecurityInstance = New frmContractNCDEX
        ' The MDI parent is this form's MdiParent when the limit flag is set and SetMultiFrmOnwer
        ' is Nothing; in every other case it is frmMarketWatchInstance.
        If gblnLimitApplicationOblicationsToMainWindow AndAlso SetMultiFrmOnwer Is Nothing Then
            frmSecurityInstance.MdiParent = Me.MdiParent
        Else
            frmSecurityInstance.MdiParent = frmMarketWatchInstance

        End If

        Try
            frmSecurityInstance.Show()
        Catch ex As Exception
        End Try

        ' Contracts are loaded after Show, even if Show threw.
        DirectCast(frmSecurityInstance, frmContractNCDEX).ShowContracts(pstrSymbol, pstrInstrument, pstrExpiryDate, pstrOptionType, plngToken)

    End Sub


#End Region

End Class
