' Copies the settings dialog's controls into shared settings, static members of list, market
' watch, order entry and trade ticker classes, and then saves them. btnOk_Click does this in one
' pass: a few input checks, bulk assignment, a second round of checks, more assignment, the save
' routines, theme-driven panel updates, and finally hiding and closing the form. "Null" stands for
' "no value" in the checks and in several stored fields. SaveOrderSettingsMap is called from that
' pass and copies "CO" entries from the form's order settings map into the global one; the cancel
' handler only closes the form.
Imports Infrastructure

Partial Public Class frmUserSettings
    Inherits GUI.cmpForm

    Public Property IS_OpenedForMWColorSettings As Boolean

    ''' <summary>
    ''' Runs on the OK button. Checks run in stages, and a failing check leaves the
    ''' method early, but every setting assigned before that check keeps its new value.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles butOK.Click
        Try
            ' Set before any check runs, so it stays True even when a later check leaves the
            ' method early.
            IsSettingsSaved = True

            ' This "Null" text is used as the no-value marker for validator results, the default
            ' exchange, the account prefix and the saved order settings key.
            Dim strNull As String
            strNull = "Null"


            ' A ticked default-exchange box with blank or whitespace-only text is rejected before
            ' anything is assigned.
            If chkDefaultEx.Checked = True AndAlso txtDefaultEx.Text.Trim.Length = 0 Then
                NotifyErrorToUser(Me, strNull, MSG_CSTM, MessageBoxIcon.None)
                txtDefaultEx.Focus()
                Exit Sub
            End If

            ' The panel count is checked only while its box is visible. A non-numeric entry makes
            ' CInt throw, and the outer Catch logs it and the form stays open.
            If txtNoOfPnl.Visible = True Then
                If CInt(txtNoOfPnl.Text) < 1 OrElse CInt(txtNoOfPnl.Text) > 10 Then
                    NotifyErrorToUser(Me, "Input should be from 1 to " & 10, MSG_CSTM, MessageBoxIcon.None)
                    txtNoOfPnl.Focus()
                    Exit Sub
                End If
            End If

            ' From here on, assignments take effect at once, so a failure in any later check
            ' leaves everything above already applied.
            CallExNo = strNull
            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False

            ' ''Setting of Option
            AutoHideWatch = chkAutoHideWatch.Checked
            autoHideNotification = chkAutoHideNotifications.Checked
            showBlotter = chkShowBlotter.Checked
            showOrderGroup = chkShowOrderGroups.Checked
            ZoomWindow = chkZoomWindow.Checked

            If rdoOpenInNewWindow.Checked Then
                OpenInNewWindow = True
            Else
                OpenInNewWindow = False
            End If

            HideStatusBar = chkHideStatusBar.Checked
            ShowBuySellToggle = chkShowBuySellToggle.Checked
            ListLayout = chkListLayout.Checked
            ShowListImages = chkShowListImages.Checked
            DisplayWatchlistDate = chkWLDate.Checked
            RefreshWatchlistSetting = chkRefreshWatchList.Checked
            CascadeWatchlist = chkCascadeWatchList.Checked

            Dim strValidate As String
            Dim strValidate1 As String
            Dim strValidate2 As String
            Dim isThemeChanged As Boolean

            ' The notification mode is only reworked when the checkbox differs from the stored
            ' value. Open notification windows are closed and disposed, and DoEvents lets each
            ' close be processed before the next child is examined.
            If DisplayNotification <> chkdisplaynotification.Checked Then
                If frmHomeContainer.MdiChildren.Length > 0 Then
                    For Each x As Form In frmHomeContainer.MdiChildren
                        If Not x.IsDisposed Then
                            If x.Name = strNOTIFICATION_CONTROL_NAME Then
                                x.Close()
                                x.Dispose()
                            End If
                            Application.DoEvents()
                        End If
                    Next
                    Try
                        ' Runs up to MultiLegMWCount, but the Count guard skips indexes past the
                        ' list's end. Any exception here is swallowed so the mode change below
                        ' still happens.
                        For intArrayCtr As Integer = 0 To MultiLegMWCount - 1
                            If listMultiLegMW.Count > intArrayCtr Then
                                listMultiLegMW.Item(intArrayCtr) = Nothing
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End If
                DisplayNotification = chkdisplaynotification.Checked
                GUI.Constants.gblnOpenInTab = DisplayNotification
            End If

            ' VB reads this as (ShowDetachIcon = chkDetachIcon.Checked) = False, so the body runs
            ' only when the stored value and the checkbox differ.
            If ShowDetachIcon = chkDetachIcon.Checked = False Then
                ShowDetachIcon = chkDetachIcon.Checked
                SetDetachIconVisibility()
            End If


            ' The validator's result is treated as accepted when it equals strNull or reads "NULL"
            ' in any case; any other text is shown to the user as the error message.
            strValidate = Utilities.UtilityValidateChar.ValidateNumber(True, txtmaxqty.Text, 5000, 400000, 0, 0, strNull, 0)

            If (strValidate <> strNull) AndAlso (strValidate.Trim.ToUpper <> "NULL") Then
                NotifyErrorToUser(Me, strValidate, MSG_CSTM, Me.Text, MessageBoxIcon.Information)
                txtmaxqty.Focus()
                Exit Sub
            End If

            strValidate1 = Utilities.UtilityValidateChar.ValidatePrice(True, txtInterestRate.Text, 0, 100, False)

            If (strValidate <> strNull) AndAlso (strValidate.Trim.ToUpper <> "NULL") Then
                NotifyErrorToUser(Me, strValidate, MSG_CSTM, Me.Text, MessageBoxIcon.Information)
                txtInterestRate.Focus()
                Exit Sub
            End If

            strValidate2 = Utilities.UtilityValidateChar.ValidatePrice(True, txtDividendRate.Text, 0, 100, False)

            If (strValidate <> strNull) AndAlso (strValidate.Trim.ToUpper <> "NULL") Then
                NotifyErrorToUser(Me, strValidate, MSG_CSTM, Me.Text, MessageBoxIcon.Information)
                txtDividendRate.Focus()
                Exit Sub
            End If

            ' The numeric conversions run only after the validators above, but CInt(CLng(...))
            ' still throws OverflowException for order values above Integer.MaxValue, which the
            ' outer Catch logs.
            MaxOrderQuantity = CLng(txtmaxqty.Text)
            MaxOrderValue = CInt(CLng(txtOrderValue.Text))
            ' CInt rounds to the nearest whole number with ties to even, so "2.5" becomes 2 and
            ' "3.5" becomes 4.
            InterestRate = CInt(txtInterestRate.Text)
            DividendRate = CInt(txtDividendRate.Text)

            IncludeIntradayOrderSquareOffTime = chkIncludeSquareOff.Checked
            DisableMarketStatus = chkHideGlobalMarket.Checked
            DisableExchangeIndices = chkHideExchangeIndices.Checked
            ShowFloatingIntradayOrderAlert = chkShowFloatingAlert.Checked
            ShowIntradayOrderProfitLoss = chkShowPnl.Checked
            DisableAutoExCheckForIntdayOrder = chkDisableAutoExCheck.Checked
            HideFunctionButtons = chkHideFunctionButton.Checked
            ShowRoutingExchange = chkRoutingExchange.Checked
            DoNotCheckSufficientMargin = chkDoNotCheckSufficientFund.Checked
            DisableGTTDateDuration = chkDisableGTTDurationDateRestriction.Checked
            DisableAutoExCheckForGTTOrder = chkDisableAutoExCheckForGTTOrder.Checked
            DisableVirtualTradeButton = chkDisableVirtualTrade.Checked
            DisableRiskMgmtColor = chkDisableRiskMgmtColor.Checked
            CheckSufficientFund = chkCheckSufficientFund.Checked

            IsShoSelBut = True
            IsTransPop = True
            IsTransPopDOM = True
            EnableScrollingInMessageBox = chkEnableScrollingInMessageBox.Checked
            ' For a DMA back office the sufficient-fund check is forced off, whatever the checkbox
            ' says.
            If LoginBackOfficeIdControl.BackOffice.IS_DMA = True Then CheckSufficientFund = False
            ' A non-numeric font size falls back to 2 instead of failing.
            If IsNumeric(txtMessageBoxFontSize.Text) Then
                MessageBoxFontSize = CInt(txtMessageBoxFontSize.Text)
            Else
                MessageBoxFontSize = 2
            End If

            IsLTPandChangeFromExchange = chkLTPfromExchange.Checked
            SaveWindowLayout = chkSaveWindowLayout.Checked
            AutoSelectFirstSymbol = chkAutoSelectFirstSymbol.Checked
            HideStaticNotifications = chkHideStaticNotifications.Checked
            ShowVolumeInShares = chkShowVolumeInShares.Checked
            KeepTradeTickerSetting = chkKeepTradeTickerSetting.Checked
            DisableTradeTicker = chkDisableTradeTicker.Checked
            _blnNewtheme = chkEnableNewTheme.Checked
            HideChartIndices = chkHideChartIndices.Checked

            isThemeChanged = False
            ' The comparison must run before _blnDarkTheme and EnableDarkTheme are overwritten
            ' below; otherwise a theme change could never be detected.
            If _blnDarkTheme <> _blnNewtheme OrElse chkEnabledarktheme.Checked <> EnableDarkTheme Then
                isThemeChanged = True
            End If

            'Store whether the new theme is enabled or not
            _blnDarkTheme = _blnNewtheme
            EnableDarkTheme = chkEnabledarktheme.Checked

            HighContrastTheme = chkHighContrastTheme.Checked
            BackupRestoreClientsOrder_Watchlist = chkBaclupWatchList.Checked

            AutoSuggestionToQuote = chkAutoSuggQuotes.Checked
            ShowSubmittedGTTPopup = chkShowSubmittedGTTPopup.Checked

            EnableMutiLegOrder = chkENableMultiLeg.Checked
            ShowAllSymbols = chkshowallsymbols.Checked
            SortAscending = chksortacending.Checked
            CollapseMWChartOrder = chkCollapseMultiLegOrder.Checked
            AllowOrderInIndicesChart = chkAllowOrderInIndicesChart.Checked
            HideSymbolCodeOnChart = chkHideSymbolCode.Checked
            OpenWatchListInNewTab = chkOpenWatchListinNewTab.Checked
            ShowOrderConfirmationPopupForWebTrading = chkShowOrderConfirmation.Checked
            ShowChartInWindow = chkShowChartInWindow.Checked
            ShowAlertToUser = chkShowAlertToUser.Checked
            UseListColors = chkUseListColors.Checked

            ' The list classes hold these as shared values, so every list picks up the new colour
            ' setting without being touched individually.
            InheritedList.InheritedList.USE_COLORS = UseListColors
            InheritedList.InheritedVirtualListfast.USE_COLORS = UseListColors
            RenmeRioListview.ObjectListView.UseColor = UseListColors

            ' Saved as family$size$style, with the style enum concatenated as its number, e.g.
            ' Arial at 9 pt bold gives "Arial$9$1".
            ListFont = cmbListFont.Font.FontFamily.Name.ToString & "$" & cmbListFont.Font.Size.ToString & "$" & cmbListFont.Font.Style
            InheritedList.InheritedList.ListViewFont = New System.Drawing.Font(cmbListFont.Font.FontFamily.Name.ToString, cmbListFont.Font.Size, cmbListFont.Font.Style)
            InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont

            ' MarketWatchHelper keeps its own copies of the rates, so they must be pushed here
            ' after the rounding above.
            MultiLegMW.MarketWatchHelper.mintIntrestRate = InterestRate
            MultiLegMW.MarketWatchHelper.mintDividentRate = DividendRate

            'Custom User Range
            If chkCustomLmtMktRng.Checked AndAlso (String.IsNullOrWhiteSpace(txtPriceLimitFrom.Text) OrElse
                    String.IsNullOrWhiteSpace(txtPriceLimitTo.Text)) Then
                Dim strNuLL1 As String
                strNuLL1 = "Null"
                ' This second check also exits after the many assignments above have been applied.
                NotifyErrorToUser(Me, strNuLL1, MSG_CSTM, Text, MessageBoxIcon.Exclamation)
                If txtPriceLimitFrom.Text = strNull Then
                    txtPriceLimitFrom.Focus()
                ElseIf txtPriceLimitTo.Text = strNull Then
                    txtPriceLimitTo.Focus()
                End If
                Return
            End If

            OrderEntry.BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE = False
            OrderEntry.BuySellControl.DEFAULT_EXCHANGE = strNull

            DefaultExFromLst = cmbDefaultEx.Text
            DefaultEXTo = cmbDefaultExTo.Text

            ExchangeWithFO = txtExwithFO.Text.ToString

            ClientFont = cmbfont.Font.FontFamily.Name.ToString & "$" & cmbfont.Font.Size.ToString & "$" & cmbfont.Font.Style
            WatchlistFont = cmbWFontFamily.Font.FontFamily.Name.ToString & "$" & cmbWFontFamily.Font.Size.ToString & "$" & cmbWFontFamily.Font.Style

            frmHomeContainer.SetIndicesFont = New System.Drawing.Font(cmbWFontFamily.Font.FontFamily.Name.ToString, cmbWFontFamily.Font.Size, cmbWFontFamily.Font.Style)

            ' ToArgb gives a signed 32-bit value, so opaque white is stored as "-1".
            FontColor = pnlColorAreaCode.BackColor.ToArgb.ToString
            MarketCaptionBackColor = pnlColorMrktCaption.BackColor.ToArgb.ToString
            AlternateMarketCaptionBackColor = pnlColorAltMrktCaption.BackColor.ToArgb.ToString
            MargingPlusBackColor = pnlColorMarginPlus.BackColor.ToArgb.ToString
            CircuitBackColor = pnlColorCircuit.BackColor.ToArgb.ToString
            WatchlistBackColor = pnlColorWatchlist.BackColor.ToArgb.ToString
            AlternateWatchlistBackColor = pnlColorAltWatchlist.BackColor.ToArgb.ToString
            CAposBackColor = pnlColorCAPos.BackColor.ToArgb.ToString

            ' Each client colour is passed as text such as "ARGB(255,0,128,0)" for opaque green,
            ' unlike the signed-integer strings above.
            SetClientBuyBackColor("ARGB" & String.Format("({0},{1},{2},{3})", pnlClientBuyColor.BackColor.A, pnlClientBuyColor.BackColor.R, pnlClientBuyColor.BackColor.G, pnlClientBuyColor.BackColor.B))
            SetClientSellBackColor("ARGB" & String.Format("({0},{1},{2},{3})", pnlClientSellColor.BackColor.A, pnlClientSellColor.BackColor.R, pnlClientSellColor.BackColor.G, pnlClientSellColor.BackColor.B))
            SetClientPriceBackColor("ARGB" & String.Format("({0},{1},{2},{3})", pnlClientPriceColor.BackColor.A, pnlClientPriceColor.BackColor.R, pnlClientPriceColor.BackColor.G, pnlClientPriceColor.BackColor.B))
            SetClientQtyBackColor("ARGB" & String.Format("({0},{1},{2},{3})", pnlClientQtyColor.BackColor.A, pnlClientQtyColor.BackColor.R, pnlClientQtyColor.BackColor.G, pnlClientQtyColor.BackColor.B))


            ' The same default exchange text is also used as the back office account prefix; when
            ' unticked or blank, both get strNull.
            If chkDefaultEx.Checked = True AndAlso txtDefaultEx.Text.Trim.Length > 0 Then
                DefaultExchange = txtDefaultEx.Text
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = DefaultExchange
            Else
                DefaultExchange = strNull
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = strNull

            End If

            'EnableinstantSearch
            InstantSearchEnabled = chkScriptSearch.Checked
            ' NumericUpDown.Value is a Decimal and is converted implicitly into these delay
            ' fields.
            glngScripSearchTimeDelayInMilliSeconds = nmbInstnSearchDuration.Value
            glngUserSearchTimeDelayInMilliSeconds = nmbUserSearchDelay.Value

            LoginBackOfficeIdControl.BackOffice.UserSearchDelay = glngUserSearchTimeDelayInMilliSeconds
            SearchByLoginId = chkSearchByLoginId.Checked
            LoginBackOfficeIdControl.User.SearchByLoginId = SearchByLoginId
            SearchByFirstName = chkSearchByFirstName.Checked
            LoginBackOfficeIdControl.User.SearchByFirstName = SearchByFirstName
            SearchByLastName = chkSearchByLastName.Checked
            LoginBackOfficeIdControl.User.SearchByLastName = SearchByLastName


            MultiLegMW.MultiLegMW.ScripSearchDuration = glngScripSearchTimeDelayInMilliSeconds


            ' The search colours are stored only when instant search is off; otherwise their
            ' previous values are kept.
            If Not InstantSearchEnabled Then
                SearchResultColor = pnlColorSearchRslt.BackColor.ToArgb.ToString
                SearchBarcolor = pnlColorSearchBar.BackColor.ToArgb.ToString
            End If
            EnableScripBarSuggestion = chkboxEnableScripSuggestion.Checked

            frmMultiLegMW_1.SHOW_TITLE_BAR = chkShowTitleBar.Checked

            GUI.FormDetails.SaveWindowsLocationAndSize = SaveWindowLayout
            ''Changes in Depth Section
            frmMarketByPrice.ShowConciseMBP = chkShowConciseMBP.Checked
            frmMarketByPrice.HideGridLines = chkHideGridLinesInMBP.Checked
            gblnShowFastOrderEntryPanel = chkFastOrderEntry.Checked


            TradeTickerSettings.ShowTradeTicker = chkShowTicker.Checked

            ' The panel count is stored as raw text, and was range-checked only if the box was
            ' visible.
            TradeTickerSettings.NoOfPanels = txtNoOfPnl.Text
            TradeTickerSettings.BuyColor = pnlColorBuy.BackColor.ToArgb.ToString
            TradeTickerSettings.SellColor = pnlColorSell.BackColor.ToArgb.ToString

            ' The main toolbar and the ticker panel are shown alternately, never both.
            frmHomeContainer.tlbrMain.Visible = Not TradeTickerSettings.ShowTradeTicker
            frmHomeContainer.Panel1.Visible = TradeTickerSettings.ShowTradeTicker

            MultiLegMW.MWRef.ShowSymbolColor = chkMWSymbolColor.Checked

            Try

                ' The market watch view model is updated only when that form exists, and any
                ' failure there is swallowed so saving continues.
                If Not frmMarketWatch Is Nothing Then
                    frmMarketWatch.mainWindow.objMKtWatchVM.showSymbolColored = chkMWSymbolColor.Checked
                    frmMarketWatch.mainWindow.objMKtWatchVM.intervalForSearching = nmbInstnSearchDuration.Value
                End If

            Catch ex As Exception
            End Try

            'enabletts
            TTSEnabled = chkenablettsetting.Checked

            AllowZoom = chkallowzoom.Checked


            ' The connection, notification and list view settings are persisted before the
            ' mode-specific saves below.
            txtConn.SaveConnectionSettings()

            SaveNotification()

            SaveListViewSettings()

            ' The last argument to ColorController follows whether book or portfolio mode is on,
            ' and both list classes get their own instance built from the same user id and startup
            ' path.
            If enableBook OrElse enablePortfolio Then
                RenmeRioListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, True)
            Else
                RenmeRioListview.ObjectListView.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                InheritedList.InheritedList.ListColorController = New MyColorConfiguration.ColorController(gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
            End If
            RenmeRioListview.ObjectListView.IsChangeColorSetting = True
            If enableBook OrElse enablePortfolio Then
                SaveBookSpreadsheetSettings()
            Else
                SaveWatchListSettings()
            End If
            ' Book or portfolio mode saves only the login default portfolio; otherwise order
            ' settings, the order settings map, portfolio settings and the user's "OrderSettings"
            ' key are written in that order.
            If enablePortfolio OrElse enableBook Then
                SaveLoginDefaultPortfolio()
            Else
                SaveOrderSetting(strNull)
                SaveOrderSettingsMap()
                SavePortfolioSettings()
                UserSettings.SetOrderSettingsForKey(OrderSettings, gobjUtilityLoginDetails.UserId, "OrderSettings")
            End If

            ' The floating indices panel is hidden when the theme changed, and again whenever the
            ' dark theme is on, even if it did not change.
            If isThemeChanged Then
                isThemeChanged = False
                frmHomeContainer.ShowFloatingIndicesPnl(False, False)
            End If

            If _blnDarkTheme = True Then
                frmHomeContainer.ShowFloatingIndicesPnl(False, False)
            End If

            ' Hiding is queued on the form's UI thread instead of being done inline.
            BeginInvoke(New MethodInvoker(Sub()
                                              MyBase.Visible = False
                                          End Sub))

            NotifyErrorToUser(Me, AppMsg_Settings, MSG_CSTM, MSG_CSTM, MessageBoxIcon.Information)
            MyBase.Close()

        Catch ex As Exception
            ' Only the stack trace is logged, with no message to the user, and the form stays open
            ' with whatever was applied before the failure.
            Logger.WriteLog("Error in btnOk_Click : " & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Walks mstrOrdSettingsMap and, for each key other than "Null" whose value array starts with
    ''' "CO", stores that array under the same key in gstrOrdSettingsMap.
    ''' </summary>
    Private Sub SaveOrderSettingsMap()
        Try
            Dim strOrdSettings() As String = Nothing
            Dim tmpStoredArr() As String = Nothing
            Dim strForKeyConst As String = "Null"
            Dim tmpStrArr() As String = Nothing

            For Each tmpentry As DictionaryEntry In mstrOrdSettingsMap
                strForKeyConst = tmpentry.Key.ToString()

                ' '' Make array empty for each iteration
                strOrdSettings = {"Null"}
                tmpStoredArr = {"Null"}
                tmpStrArr = {"Null"}

                If strForKeyConst <> "Null" Then
                    strOrdSettings = tmpentry.Value
                    ' An empty value array makes the (0) index throw; the Catch then logs it and
                    ' the remaining entries are skipped.
                    If strOrdSettings IsNot Nothing AndAlso strOrdSettings(0) = "CO" Then
                        tmpStoredArr = strOrdSettings
                        tmpStrArr = gstrOrdSettingsMap(strForKeyConst)

                        tmpStrArr = tmpStoredArr

                        gstrOrdSettingsMap(strForKeyConst) = tmpStrArr
                    End If
                End If
            Next
        Catch ex As Exception

            Logger.WriteLog("Error in SaveOrderSettingsMap : " & ex.StackTrace)

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without applying anything, because all assignments live in btnOk_Click.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs)
        MyBase.Close()
    End Sub

End Class
