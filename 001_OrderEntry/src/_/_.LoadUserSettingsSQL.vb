' Loads the logged-in user's preferences into module-level globals, and into shared fields of
' forms, lists and controls, from two stores: the table behind gobjUserSettingsSqlConn, read
' through UserSettingsSQL, and the store behind gobjUserSettingsSQLiteConn, read through
' UserSettings. LoadUserSettingsFromSql opens the user's settings table, reads each key in turn
' with a default, and copies some values to the controls and forms that use them. All of those
' reads sit in one Try block, so the first failure is logged and every later setting keeps its
' previous value. ReadFitToColumnSettingsFromSQLite reads the two fit options separately and
' records that they were read.
Imports 퀣.Downloads
Imports 큕.큞.큗.큚.큮.큐
Imports 큕.큟.큜.큚.큮.큐
Imports MagicLibrary
Imports InheritedList
Imports 큕.큟.큞.큚.큮.큐
Imports 큕.큟.큟.큚.큮.큐
Imports 큕.쿄.큕.큚.큮.큐

Imports ObjectListView

Namespace 큕
    Partial Module 퀭

        ''' <summary>
        ''' Reads run strictly top to bottom. A value that is mirrored into a control or shared
        ''' field is copied only after its own read, so moving a mirror line above its read would
        ''' copy a stale value. gobjSessionLoginDetails.UserId must already be set, because both
        ''' table opens use it.
        ''' </summary>
        Public Sub LoadUserSettingsFromSql()
            Try
                ' The user's settings table is opened on the SQL connection before any key is read
                ' from it. The window-layout table is opened later, and only when saving window
                ' layouts is enabled.
                UserSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)

                ' The third argument of every GetValueFromKey call is passed as the default for
                ' that key. Here it is an empty string, and the result goes straight into the
                ' session login details rather than a global.
                gobjSessionLoginDetails.DefaultMWID = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DefaultMarketWatch, "")
                '487 online/offline user search
                glngDelayInScripSearchInMWSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DelayInScripSearchInMW, DelayInScripSearch)
                glngDelayInUserSearchSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DelayInUserSearch, 퀶)
                gblnSearchByLoginIDSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.SearchByLoginID, True)
                ' The search-by flags come from the gobjUserSettingsSQLiteConn store, not the SQL table used by the other
                ' reads. They are copied to the control so both hold the same value.
                LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginIDSetting
                gblnSearchByFirstNameSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.SearchByFirstName, True)
                ' Kept in step with gblnSearchByFirstNameSetting.
                LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstNameSetting
                gblnSearchByLastNameSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.SearchByLastName, True)
                ' Kept in step with gblnSearchByLastNameSetting.
                LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastNameSetting
                ' Defaults for the SQL store are passed as strings, such as "20000" here, and the
                ' returned value is assigned to a typed global. The global's type therefore
                ' decides how that text is converted.
                glngMaxCacheUserCollectionCountSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MaxCacheUserCollectionCount, CStr(20000))
                ' The default implied-volatility interest rate is "9" and the default dividend
                ' rate on the next line is "0". Both are stored as text and converted on
                ' assignment.
                gintImpVolIntrestRateSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ImpVolIntrestRate, CStr(9))
                gintImpVolDividentRateSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ImpVolDividentRate, CStr(0))
                '576/407 Truncate Policy avg prc
                gblnTruncatePolicyAvgPrcSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.TruncatePolicyAvgPrc, True)
                '527 thousand separator
                gblnThousandSeparatorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.ThousandSeparator, False)
                '552/388 Multiple F6 allow

                gblnMultipleF6AllowSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.MultipleF6Allow, False)
                '604 disable admin popup
                gblnShowAdminPopUpSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowAdminPopUp, CStr(True))
                gblnDisableConfirmationPopUpSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DisableConfirmationPopUp, CStr(False))
                '725 open windows in Login
                gblnOpenWindowsInLoginSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.OpenWindowsInLogin, CStr(False))
                ' The report account prefix is also copied to
                ' LoginBackOfficeIdControl.BackOffice.AccountPrefix, so the control and
                ' gstrReportAccountPrefixSetting hold the same value after loading.
                gstrReportAccountPrefixSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ReportAccountPrefix, "")
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrReportAccountPrefixSetting
                gblnRefreshBooksOnBroadcastSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.RefreshBooksOnBroadcast, CStr(False))
                gblnRefreshMTMInNetPostionSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.RefreshMTMInNetPostion, CStr(False))
                gblnShowOnlineMTMPLSetting = False
                gblnShowOnlineMTMPLSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowOnlineMTMPL, CStr(False))
                gblnFloatingIndicesSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FloatingIndices, CStr(False))
                gblnShowAdminOrderTradeMessageSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowAdminOrderTradeMessage, CStr(False))
                gintHighlightedDecimalSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.HighlightedDecimal, CStr(2))
                gintBSECOMMDecimalSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.HighlightedDecimal, CStr(2))
                gblnDisplaySelectedContractInAddSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DisplaySelectedContractInAdd, CStr(False))
                ' The stored account code is not kept in a global. It is written directly into
                ' BuySellControl's shared BACKOFFICE_ID_OF_PREVIOUS_ORDER field, and its default
                ' is an empty string.
                OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.AccountCode, "")


                gblnDoNotCloseMWonLockSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DoNotCloseMWonLock, CStr(False))

                ' The window-location flag read here is consumed further down, where it is
                ' mirrored into GUI.FormDetails and decides whether saved window layouts are
                ' loaded or cleared.
                gblnSaveWindowLocationAndStateSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SaveWindowLocationAndState, CStr(False))


                gblnShowDownloadScriptsWarningOnLoginSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, CStr(True))

                ' The arbitrage price type and volume type fall back to constants from
                ' Constants.General. The volume value on the line after that has an empty-string
                ' default.
                gstrArbitrageOrderPriceTypeSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)

                gstrArbitrageOrderVolumeTypeSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)

                gstrArbitrageOrderVolumeValueSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ArbitrageOrderVolumeValue, "")

                gblnShowOrderDetailsSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowOrderDetails, CStr(False))

                gblnShowSingleLineBroadCastSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowSingleLineBroadCast, CStr(False))

                gblnSetSingleLineFontColourOnlySetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SetSingleLineFontColourOnly, CStr(False))

                gblnShowExchangeMesagesSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowExchangeMesages, CStr(False))

                gstrSelectedInteractiveMessageFontSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)

                gstrSelectedIndicesFontSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SelectedIndicesFont, Constants.General.INDICES_FONT)


                ' Each message and market-by-price colour setting is read as a string, with a
                ' matching Constants.General value as its default.
                gstrBUYConfirmMsgColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
                gstrSELLConfirmMsgColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
                gstrBUYTradeMsgColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
                gstrSELLTradeMsgColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)
                gstrMBPBuyFOREColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPBuyFOREColor, Constants.General.MBPBUYColor)
                gstrMBPSellFOREColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPSellFOREColor, Constants.General.MBPSELLColor)
                gstrMBPBuyBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
                gstrMBPSellBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

                gblnTimeInStatusStripDefaultSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TimeInStatusStripDefault, CStr(True))
                gblnDownloadClientMasterOnLoginSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DownloadClientMasterOnLogin, CStr(True))
                gstrTimeInStatusStripForeGroundColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TimeInStatusStripForeGroundColor, "")
                gstrTimeInStatusStripBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TimeInStatusStripBackGroundColor, "")
                gblnSetBlankBackOfficeIdSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.SetBlankBackOfficeId, False)
                gblnUseColoredReportsSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.UseColoredReports, False)
                ' The coloured-reports flag is pushed into the shared fields of three list
                ' classes, InheritedList, InheritedVirtualListfast and
                ' FasTradeListview.ObjectListView, so lists of all three kinds follow the same
                ' setting.
                InheritedList.InheritedList.USE_COLORS = gblnUseColoredReportsSetting
                InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUseColoredReportsSetting
                FasTradeListview.ObjectListView.UseColor = gblnUseColoredReportsSetting
                ' The list-view font is read from the SQLite store under the
                ' UserSettings.ListViewColor key. It is expected as "name,size,style" text.
                gstrListViewFontSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ListViewColor, "")

                ' When the stored text is empty or whitespace, the list fonts are left unchanged.
                If (Not String.IsNullOrWhiteSpace(gstrListViewFontSetting)) Then
                    ' The text is split on commas and is used only when exactly three parts
                    ' result. A value with more or fewer commas is ignored.
                    Dim fontParts() As String = gstrListViewFontSetting.Split(",")
                    If (fontParts.Length = 3) Then
                        Dim style As FontStyle
                        style = FontStyle.Regular
                        ' The third part is compared to one FontStyle value at a time, and at most
                        ' one flag is added to Regular. For example, "1" matches Bold, but "3"
                        ' matches none of the four branches, so the style stays Regular.
                        If (fontParts(2) = FontStyle.Bold) Then
                            style += FontStyle.Bold
                        ElseIf (fontParts(2) = FontStyle.Italic) Then
                            style += FontStyle.Italic
                        ElseIf (fontParts(2) = FontStyle.Underline) Then
                            style += FontStyle.Underline
                        ElseIf (fontParts(2) = FontStyle.Strikeout) Then
                            style += FontStyle.Strikeout
                        End If

                        ' This inner Try swallows a bad size or a failed Font construction.
                        ' Without it, the exception would reach the outer Catch and skip every
                        ' setting read after this point.
                        Try
                            ' The new font is set on InheritedList and then shared with
                            ' InheritedVirtualListfast. If construction fails, neither list font
                            ' changes.
                            InheritedList.InheritedList.ListViewFont = New Font(fontParts(0), CSng(fontParts(1)), style)
                            InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                        Catch ex As Exception
                        End Try
                    End If

                End If

                ' The freeze-key-books flags for orders, trades and net position, the general
                ' flag, and the focus flag all default to "True".
                gblnFreezeOrderKeyBooksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FreezeOrderKeyBooks, CStr(True))
                gblnFreezeTradeKeyBooksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FreezeTradeKeyBooks, CStr(True))
                gblnFreezeNetPtnKeyBooksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FreezeNetPtnKeyBooks, CStr(True))
                gblnFreezeKeyBooksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FreezeKeyBooks, CStr(True))
                gblnFocusMWfrmBksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FocusMWfrmBks, CStr(True))
                gblnShowSquareOffInNetPositionSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(False))
                gblnShowCancelAllInOrderBookSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowCancelAllInOrderBook, CStr(True))

                ' The multi-leg window's header and title-bar visibility go into shared fields on
                ' frmMultiLegMW rather than into globals.
                frmMultiLegMW.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowHeader, CStr(True))
                frmMultiLegMW.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowTitleBar, CStr(True))

                gblnFastOrderEntrySetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.FastOrderEntry, CStr(False))
                gblnBeepOnTradeSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BeepOnTrade, CStr(False))

                gblnBeepOnRejectSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BeepOnReject, CStr(False))
                gblnDownloadTradesOnQuerySetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DownloadTradesOnQuery, CStr(False))
                gblnRowSelectionChangeOnARSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.RowSelectionChangeOnAR, CStr(True))

                gblnDefaultOpenSearchPanelInBooksSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DefaultOpenSearchPanelInBooks, CStr(False))
                gblnBeepOnOrderSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BeepOnOrder, CStr(False))

                gblnBeepOnTriggerSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.BeepOnTrigger, CStr(False))

                ' One stored key, MBPHideGridLines, is read three times, so frmMarketByPrice,
                ' frmAuctionMBP and frmBSEEGRAuctionMBP get the same grid-line setting.
                frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPConcise, CStr(False))
                frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPHideGridLines, CStr(False))
                frmAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPHideGridLines, CStr(False))
                frmBSEEGRAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.MBPHideGridLines, CStr(False))

                ' This flag also decides which of the two gobjMDIWindow items is visible. They are shown one
                ' at a time, never both.
                TradeTickerSettings.ShowTradeTicker = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowTradeTicker, CStr(False))
                ' When the key is absent, the panel count defaults to
                ' TradeTickerSettings.MaxPanelsAllowed, converted to text.
                TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.MaxPanelsAllowed.ToString())
                ' Ticker colours are stored as ARGB integers in text form. For example, the buy
                ' default Color.Blue.ToArgb() is -16776961, and the sell default
                ' Color.Red.ToArgb() on the next line is -65536.
                TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TradeTickerBuyColor, Color.Blue.ToArgb().ToString())
                TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.TradeTickerSellColor, Color.Red.ToArgb().ToString())
                gobjMDIWindow.퀛().Visible = TradeTickerSettings.ShowTradeTicker
                gobjMDIWindow.퀎().Visible = Not TradeTickerSettings.ShowTradeTicker

                ' The symbol-colour flag is written into MultiLegMW.MWRef's ShowSymbolColor rather
                ' than into a global.
                MultiLegMW.MWRef.ShowSymbolColor = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowSymbolColor, CStr(False))
                gstrDefaultIndicesSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.DefaultIndices, "")

                gblnResizeMainWindowSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ResizeMainWindow, CStr(False))

                ' The default keymap is read from the SQLite store with "1" as its default.
                gstrDefaultKeymapSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DefaultKeymap, CStr(1))
                gblnAutoShowExchangeTimeSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.AutoShowExchangeTime, CStr(False))

                gblnDisableNetposRefreshOnMenuClkSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DisableNetposRefreshOnMenuClk, False)

                gblnOpenWindowsInTabSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.OpenWindowsInTab, CStr(True))
                ' GUI.Constants.gblnOpenInTab mirrors the open-in-tab setting and is assigned
                ' right after it is read.
                GUI.Constants.gblnOpenInTab = gblnOpenWindowsInTabSetting

                ' The average-price decimal count comes from the SQLite store under a
                ' UserSettingsSQL key name, with "2" as its default.
                gintAvgPrcDecSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettingsSQL.AvgPrcDec, CStr(2))

                gblnShowAddScripControlSetting = UserSettingsSQL.GetValueFromKey(gobjUserSettingsSqlConn, UserSettingsSQL.ShowAddScripControl, CStr(True))

                ' This must follow the read of gblnSaveWindowLocationAndStateSetting, which it mirrors.
                GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndStateSetting
                ' Saved window layouts are loaded only when saving is enabled. Otherwise the
                ' layout collection is cleared at the Else branch.
                If (gblnSaveWindowLocationAndStateSetting) Then
                    UserWindowSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
                    ' Layouts are fetched only when nothing is cached yet, that is when the
                    ' collection is Nothing or empty. A second call therefore keeps the layouts
                    ' already held instead of replacing them.
                    If GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse GUI.FormDetails.WindowsLocationAndSize.Count = 0 Then
                        GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
                    End If
                Else
                    ' Setting the collection to Nothing when saving is off drops any layouts
                    ' loaded by an earlier call.
                    GUI.FormDetails.WindowsLocationAndSize = Nothing
                End If

                ' These SQLite flags use "0" and "1" as defaults, not "True" and "False" text.
                gblnAlwaysOpenAllInNetPosSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AlwaysOpenAllInNetPos, CStr(0))
                gblnAlwaysOpenAllInOrdEntrySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AlwaysOpenAllInOrdEntry, CStr(0))
                gblnSixLakhSeriesAlertSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SixLakhSeriesAlert, CStr(0))
                gblnScripCode5LakhPrefixSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ScripCode5LakhPrefix, CStr(1))
                gblnOADefFocusNoSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.OADefFocusNo, CStr(1))
                gblnCloseOnSubmitSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.CloseOnSubmit, CStr(1))
                gblnEnableDPRCheckSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.EnableDPRCheck, CStr(1))
                gblnIsOrdBkOwnOnF3Setting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsOrdBkOwnOnF3, CStr(0))
                gblnIsTrdBkOwnOnF8Setting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsTrdBkOwnOnF8, CStr(0))
                gblnIsDefProInAuctionSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsDefProInAuction, CStr(1))
                ' The filter time-out defaults to "200".
                gintFilterTimeOutSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FilterTimeOutSetting, CStr(200))

                gblnIsOrderQtyBlnkOnOpenSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsOrderQtyBlnkOnOpen, CStr(0))
                gblnIsDisableSymInOrdEntrySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsDisableSymInOrdEntry, CStr(1))

                gblnRetainLastOrdDetailsOnSubmitSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RetainLastOrdDetailsOnSubmit, CStr(0))


            Catch ex As Exception
                ' Any exception ends the whole load at the failing read. The message is logged
                ' with a prefix taken from 퀓립븍계, and the method returns normally, so callers are
                ' not told that the load failed.
                Infrastructure.Logger.WriteLog(퀓립븍계(25) & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' gblnFitToColumnSettingsRead is set to True only after both fit options are read without error.
        ''' </summary>
        Public Sub ReadFitToColumnSettingsFromSQLite()
            Try
                ' Both fit options come from the SQLite store. If this first read throws, neither
                ' option changes; if the second read throws, only gblnFitToColumnSetting has been
                ' updated.
                gblnFitToColumnSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FitToColumn, CStr(False))
                gblnFitToHeaderDataSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FitToHeaderData, CStr(False))
                gblnFitToColumnSettingsRead = True
            Catch ex As Exception
                ' On failure gblnFitToColumnSettingsRead keeps its previous value.
                Infrastructure.Logger.WriteLog(퀓립븍계(31) & ex.Message)
            End Try

        End Sub
    End Module
End Namespace
