' Reads the session user's preferences from the SQLite user-settings table and copies them into
' module-level globals and into shared fields of forms, list views and controls, so later code
' reads those in-memory copies rather than the table. The one method opens the table and then
' calls UserSettings.GetValueFromKey once per key, passing the connection, the key and a fallback
' value. Several results are copied onto other types straight after they are read. A few values
' are reworked: a comma-separated list-view font string becomes a Font, the ticker flag toggles
' two MDI window members, and window layouts are loaded only when layout saving is on. All of this
' runs inside one Try, so the first exception is logged and no later key is read.
Imports GUI
Imports Constants
Imports CommonDialog
Imports InheritedList
Imports KeyMaps
Imports System.Data.SqlTypes
Imports ContractSelector
Imports Utilities

Namespace 큕
Partial Module 퀭

    ''' <summary>
    ''' Needs gobjUserSettingsSQLiteConn and gobjSessionLoginDetails.UserId to be set before it is
    ''' called. It can be called again: the window-layout load and the alert objects are both
    ''' guarded, so an existing layout or alert collection is kept rather than rebuilt.
    ''' </summary>
    Public Sub LoadUserSettingsFromSQLite()

        ' One Try covers every read, so a failure partway through leaves the earlier globals
        ' updated and the later ones holding whatever they held before.
        Try
            ' The settings table must be opened for this user before any GetValueFromKey call
            ' below reads from gobjUserSettingsSQLiteConn.
            UserSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
            퀠()


            'user configuratons 
            gobjSessionLoginDetails.DefaultMWID = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DefaultMarketWatch, 1)


            ' The scrip-search and user-search delays are read with the same fallback of 2.
            glngDelayInScripSearchInMWSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DelayInScripSearchInMW, 2)
            glngDelayInUserSearchSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DelayInUserSearch, 2)
            '************************************************
            '*************USER SEARCH PARAMETERS*************
            gblnSearchByLoginIDSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SearchByLoginID, True)
            ' The user-search control keeps its own copy of each search flag, so each global is
            ' pushed to it straight after the read.
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginIDSetting

            ' Same pattern as the login-ID flag: read the global, then mirror it onto
            ' LoginBackOfficeIdControl.User.
            gblnSearchByFirstNameSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SearchByFirstName, True)
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstNameSetting

            ' Last of the three search flags, again mirrored onto the user-search control.
            gblnSearchByLastNameSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SearchByLastName, True)
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastNameSetting
            '************************************************

            glngMaxCacheUserCollectionCountSetting = CLng(UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MaxCacheUserCollectionCount, 20000))
            ' Implied-volatility inputs: the interest rate falls back to 9 and the dividend rate
            ' to 0.
            gintImpVolIntrestRateSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ImpVolIntrestRate, 9)
            ' A zero fallback here means no dividend term unless the user has stored one.
            gintImpVolDividentRateSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ImpVolDividentRate, 0)

            'User senstitive options.
            gblnMultipleF6AllowSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MultipleF6Allow, False)
            ' The user-sensitive flags below are plain reads with their fallbacks and no follow-up
            ' work in this method.
            gblnTruncatePolicyAvgPrcSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TruncatePolicyAvgPrc, True)
            gblnThousandSeparatorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ThousandSeparator, False)
            gblnShowAdminPopUpSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowAdminPopUp, True)
            gblnDisableConfirmationPopUpSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DisableConfirmationPopUp, False)
            ' Read into the BuySellControl field first, because the next line copies that field to
            ' the quote order-entry form.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RetainClient, False)
            ' Both order-entry surfaces must share the same retain-client value, so this line has
            ' to stay below the read.
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT


            ' The fallback is 퀿큺, the same value used for the account code, arbitrage volume and
            ' default indices keys.
            gstrReportAccountPrefixSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ReportAccountPrefix, 퀿큺)
            ' The back-office control gets the same prefix as the report global.
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrReportAccountPrefixSetting

            ' The refresh-on-broadcast and MTM-refresh flags both fall back to False.
            gblnRefreshBooksOnBroadcastSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RefreshBooksOnBroadcast, False)
            gblnRefreshMTMInNetPostionSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RefreshMTMInNetPostion, False)
            ' The value read here is overwritten on the next line, so once this method returns the
            ' global always holds False whatever the table contains.
            gblnShowOnlineMTMPLSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowOnlineMTMPL, False)
            gblnShowOnlineMTMPLSetting = False 'Despite enabling the FL the data shall not be visible in NP

            ' Floating indices and admin order/trade messages are off unless stored otherwise.
            gblnFloatingIndicesSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FloatingIndices, False)

            gblnShowAdminOrderTradeMessageSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowAdminOrderTradeMessage, False)

            ' Decimal-place counts. Both this one and the BSE commodity count fall back to 2.
            gintHighlightedDecimalSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.HighlightedDecimal, 2)
            gintBSECOMMDecimalSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BSECOMMDecimal, 2)


            ' DisplaySelectedContractInAdd falls back to False.
            gblnDisplaySelectedContractInAddSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DisplaySelectedContractInAdd, False)
            ' The last-used account code from the table seeds BuySellControl's previous-order
            ' back-office ID.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AccountCode, 퀿큺)
            ' The lock, layout-saving and download-warning flags are read here. The layout flag
            ' decides the window-layout branch near the end of the method.
            gblnDoNotCloseMWonLockSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndStateSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SaveWindowLocationAndState, False)
            gblnShowDownloadScriptsWarningOnLoginSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowDownloadScriptsWarningOnLogin, True)

            ' The arbitrage price type and volume type fall back to constants from
            ' Constants.General, while the volume value falls back to 퀿큺.
            gstrArbitrageOrderPriceTypeSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeTypeSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValueSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ArbitrageOrderVolumeValue, 퀿큺)

            ' ShowOrderDetails falls back to False.
            gblnShowOrderDetailsSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowOrderDetails, False)

            퀔퀯 = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FocusOnOrderControl, 퀯퀀.oqty)
            ' Single-line broadcast display and its font-colour-only variant both fall back to
            ' False.
            gblnShowSingleLineBroadCastSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowSingleLineBroadCast, False)
            gblnSetSingleLineFontColourOnlySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SetSingleLineFontColourOnly, False)

            ' ShowExchangeMesages falls back to False.
            gblnShowExchangeMesagesSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowExchangeMesages, False)

            ' Called just before the interactive-message font is chosen, and that choice depends
            ' on the state of 퀚클 at that point.
            frmMDI.readMsgBoardFontFileString()

            '******************** FONT AND COLOR ******************
            If 퀚클 IsNot Nothing Then
                ' When 퀚클 is non-Nothing it takes precedence, and the stored
                ' SelectedInteractiveMessageFont key is not read at all.
                gstrSelectedInteractiveMessageFontSetting = 퀚클
            Else : gstrSelectedInteractiveMessageFontSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)

            End If

            ' Indices font and buy/sell confirmation and trade message colours. Each falls back to
            ' its matching constant in Constants.General.
            gstrSelectedIndicesFontSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SelectedIndicesFont, Constants.General.INDICES_FONT)
            gstrBUYConfirmMsgColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)

            '******************** FONT AND COLOR ******************


            '****************** MBP **************

            gstrMBPBuyFOREColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            ' The market-by-price foreground and background colours for buy and sell sides follow
            ' the same constant-fallback pattern.
            gstrMBPSellFOREColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gstrMBPBuyBackGroundColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gstrMBPSellBackGroundColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

            ' The consolidated-MBP keys named BSE are stored into Globals.ZALVITROBackColor and
            ' ZALVITROForeColor, and the NSE keys into Globals.NSEBackColor and NSEForeColor.
            Globals.ZALVITROBackColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ConsolidatedMBPBSEBackColor, Constants.General.ConsolidatedMBPBSEBackColor)
            Globals.NSEBackColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ConsolidatedMBPNSEBackColor, Constants.General.ConsolidatedMBPNSEBackColor)
            Globals.ZALVITROForeColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ConsolidatedMBPBSEForeColor, Constants.General.ConsolidatedMBPBSEForeColor)
            Globals.NSEForeColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ConsolidatedMBPNSEForeColor, Constants.General.ConsolidatedMBPNSEForeColor)

            '****************** MBP **************

            gblnTimeInStatusStripDefaultSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TimeInStatusStripDefault, True)
            ' Status-strip time display and client-master download both fall back to True. The two
            ' status-strip colours fall back to 퀚큺.
            gblnDownloadClientMasterOnLoginSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DownloadClientMasterOnLogin, True)
            gstrTimeInStatusStripForeGroundColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TimeInStatusStripForeGroundColor, 퀚큺)
            gstrTimeInStatusStripBackGroundColorSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TimeInStatusStripBackGroundColor, 퀚큺)
            '****************** STATUS STRIP **************


            gblnSetBlankBackOfficeIdSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SetBlankBackOfficeId, False)
            ' One stored flag drives colouring for three list types, so reports stay consistent.
            gblnUseColoredReportsSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.UseColoredReports, False)
            ' These are shared fields on the list classes, so the change reaches every list of
            ' these types.
            InheritedList.InheritedList.USE_COLORS = gblnUseColoredReportsSetting
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUseColoredReportsSetting
            FasTradeListview.ObjectListView.UseColor = gblnUseColoredReportsSetting
            '====Setting for Order Reentry 
            gblnAlwaysOpenAllInNetPosSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AlwaysOpenAllInNetPos, 0)
            ' The order re-entry flags fall back to 0, as do the alert flags below. Default
            ' order-entry focus, close-on-submit and auction defaults fall back to 1.
            gblnAlwaysOpenAllInOrdEntrySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AlwaysOpenAllInOrdEntry, 0)
            '====Setting for Alert
            gblnSixLakhSeriesAlertSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.SixLakhSeriesAlert, 0)
            gblnScripCode5LakhPrefixSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ScripCode5LakhPrefix, 0)
            '====Setting for Defaut focus in Order Entry 
            gblnOADefFocusNoSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.OADefFocusNo, 1)
            ' The submit, DPR-check, beep and own-book-on-key flags are plain reads. None of them
            ' is applied to another type here.
            gblnCloseOnSubmitSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.CloseOnSubmit, 1)
            gblnEnableDPRCheckSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.EnableDPRCheck, 0)
            gblnBeepOnRejectSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BeepOnReject, 0)
            gblnIsOrdBkOwnOnF3Setting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsOrdBkOwnOnF3, 0)
            gblnIsTrdBkOwnOnF8Setting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsTrdBkOwnOnF8, 0)
            gblnIsDefProInAuctionSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsDefProInAuction, 1)
            '====Setting for filter Timeout
            gintFilterTimeOutSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FilterTimeOutSetting, 200)
            gblnIsOrderQtyBlnkOnOpenSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsOrderQtyBlnkOnOpen, 0)
            gblnIsDisableSymInOrdEntrySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.IsDisableSymInOrdEntry, 1)
            ' The ListViewColor key holds the list-view font as "name,size,style", not a colour,
            ' and it is parsed below.
            gstrListViewFontSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ListViewColor, 퀚큺)
            gblnRetainLastOrdDetailsOnSubmitSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RetainLastOrdDetailsOnSubmit, 0)
            ' ''=========================================================================
            If String.IsNullOrWhiteSpace(gstrListViewFontSetting) = False Then
                ' An empty or whitespace-only string skips parsing and leaves the current
                ' list-view font in place.
                Dim ListViewColor() As String
                ListViewColor = gstrListViewFontSetting.Split(","c)
                ' Exactly three comma-separated fields are needed. A font name that itself
                ' contains a comma gives more fields, and the whole block is skipped.
                If ListViewColor.Length = 3 Then
                    Dim nFontStyle As FontStyle = FontStyle.Regular
                    ' Only the single style codes 1, 2, 4 and 8 are handled. A combined code such
                    ' as 3 leaves the style Regular. A non-numeric third field makes CDbl throw
                    ' here, outside the inner Try, so control jumps to the outer Catch and no
                    ' later setting is read.
                    If CDbl(ListViewColor(2)) = 1 Then
                        ' FontStyle.Regular is 0, so adding a flag yields that flag alone. For
                        ' example, "name,10,1" gives a bold font of size 10.
                        nFontStyle = nFontStyle + FontStyle.Bold

                    ElseIf CDbl(ListViewColor(2)) = 2 Then
                        ' Code 2 gives italic. For example, "name,9,2" gives an italic font of
                        ' size 9.
                        nFontStyle = nFontStyle + FontStyle.Italic

                    ElseIf CDbl(ListViewColor(2)) = 4 Then
                        ' Code 4 gives underline.
                        nFontStyle = nFontStyle + FontStyle.Underline

                    ElseIf CDbl(ListViewColor(2)) = 8 Then
                        ' Code 8 gives strikeout.
                        nFontStyle = nFontStyle + FontStyle.Strikeout

                    End If
                    ' A size that CSng cannot convert, or a Font that cannot be built, is
                    ' swallowed here. Both list classes then keep their previous font, and loading
                    ' carries on.
                    Try
                        InheritedList.InheritedList.ListViewFont = New Font(ListViewColor(0), CSng(ListViewColor(1)), nFontStyle)
                        ' The virtual list shares the exact Font instance built for InheritedList,
                        ' so both list types render alike.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try

                End If

            End If
            ' ''===============================================================================

            '==== Freeze KeyBooks
            gblnFreezeOrderKeyBooksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FreezeOrderKeyBooks, True)
            ' The freeze flags for the order, trade and net-position books, and the general one,
            ' all fall back to True.
            gblnFreezeTradeKeyBooksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FreezeTradeKeyBooks, True)
            gblnFreezeNetPtnKeyBooksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FreezeNetPtnKeyBooks, True)
            gblnFreezeKeyBooksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FreezeKeyBooks, True)
            ' FocusMWfrmBks and ShowCancelAllInOrderBook fall back to True, while
            ' ShowSquareOffInNetPosition falls back to False.
            gblnFocusMWfrmBksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FocusMWfrmBks, True)
            gblnShowSquareOffInNetPositionSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowSquareOffInNetPosition, False)
            gblnShowCancelAllInOrderBookSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowCancelAllInOrderBook, True)
            '====
            '==== MultiLeg Markect Watch

            frmMultiLegMW_1.SHOW_HEADER = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowHeader, True)
            ' SHOW_HEADER and SHOW_TITLE_BAR are shared fields on frmMultiLegMW_1, so they apply
            ' to every multi-leg market watch.
            frmMultiLegMW_1.SHOW_TITLE_BAR = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowTitleBar, True)
            '====
            '==== FOE (FastTrack Order Entry)

            gblnFastOrderEntrySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.FastOrderEntry, False)
            ' The beep-on-trade and download-trades-on-query flags sit with the fast order entry
            ' flag and all fall back to False.
            gblnBeepOnTradeSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BeepOnTrade, False)
            gblnDownloadTradesOnQuerySetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DownloadTradesOnQuery, False)
            '====


            gblnRowSelectionChangeOnARSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.RowSelectionChangeOnAR, True)
            ' Search-panel and beep flags are plain reads. The concise-MBP flag goes straight onto
            ' frmMarketByPrice.
            gblnDefaultOpenSearchPanelInBooksSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DefaultOpenSearchPanelInBooks, False)
            gblnBeepOnOrderSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BeepOnOrder, False)
            gblnBeepOnTriggerSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.BeepOnTrigger, False)
            frmMarketByPrice.ShowConciseMBP = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPConcise, False)
            ' The single MBPHideGridLines key is read three times and applied to three
            ' market-by-price forms, so they always agree.
            frmMarketByPrice.HideGridLines = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPHideGridLines, False)
            frmAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPHideGridLines, False)
            frmBSEEGRAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.MBPHideGridLines, False)

            'Ticker Settings
            TradeTickerSettings.ShowTradeTicker = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowTradeTicker, False)
            ' The panel count falls back to 1. Ticker colours are stored as ARGB integers in
            ' string form, and the fallbacks are blue and red converted the same way.
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TradeTickerNoOfPanels, 1)
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TradeTickerBuyColor, Drawing.Color.Blue.ToArgb.ToString)
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.TradeTickerSellColor, Drawing.Color.Red.ToArgb.ToString)
            ' Exactly one of 퀛 and 퀎 is made visible, depending on whether the trade ticker is on.
            gobjMDIWindow.퀛().Visible = TradeTickerSettings.ShowTradeTicker
            gobjMDIWindow.퀎().Visible = Not TradeTickerSettings.ShowTradeTicker
            ' The symbol-colour flag is applied through MultiLegMW.MWRef.
            MultiLegMW.MWRef.ShowSymbolColor = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowSymbolColor, False)

            '''''''
            gstrDefaultIndicesSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DefaultIndices, 퀿큺)

            ' ResizeMainWindow falls back to False.
            gblnResizeMainWindowSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ResizeMainWindow, False)

            ' The exchange-time and net-position-refresh flags fall back to False.
            gblnAutoShowExchangeTimeSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AutoShowExchangeTime, False)
            gblnDisableNetposRefreshOnMenuClkSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DisableNetposRefreshOnMenuClk, False)

            ' GetDefaultKeymap() is evaluated as an argument on every call, even when a keymap is
            ' already stored.
            gstrDefaultKeymapSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.DefaultKeymap, GetDefaultKeymap())
            ' The average-price decimal count falls back to 2, like the other decimal settings.
            gintAvgPrcDecSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.AvgPrcDec, 2)
            gblnOpenWindowsInTabSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.OpenWindowsInTab, True)
            ' The GUI library keeps its own open-in-tab flag, so it is synchronised here.
            GUI.Constants.gblnOpenInTab = gblnOpenWindowsInTabSetting
            ' The open-at-login and add-scrip-control flags are plain reads.
            gblnOpenWindowsInLoginSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.OpenWindowsInLogin, False)
            gblnShowAddScripControlSetting = UserSettings.GetValueFromKey(gobjUserSettingsSQLiteConn, UserSettings.ShowAddScripControl, True)
            ' FormDetails gets the layout-saving flag before the branch below fills or clears its
            ' saved layouts.
            FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndStateSetting

            ' The window-settings table is opened only when layout saving is on. Otherwise the
            ' saved layouts are set to Nothing, so no window restores a stale position.
            If gblnSaveWindowLocationAndStateSetting Then
                UserWindowSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                ' Layouts already held in memory are kept, so a repeat call does not overwrite
                ' positions recorded during the session.
                If FormDetails.WindowsLocationAndSize Is Nothing OrElse
                    FormDetails.WindowsLocationAndSize.Count = 0 Then
                    ' The layouts are fetched for the same user ID that was used to open the
                    ' table.
                    FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                End If
            Else : FormDetails.WindowsLocationAndSize = Nothing
            End If

            ' The Nothing check creates the alert objects only once per process, so the handler
            ' below is never attached twice.
            If gobjSessionUserAlerts Is Nothing Then
                gobjSessionUserAlerts = New UserAlertsController
                ' The hit collection is created together with the controller, so the two always
                ' exist as a pair.
                gobjSessionUserAlertHits = New ObjectModel.ObservableCollection(Of UserAlertHitNotification)
                ' Each change to the hit-notification collection is routed to AlertHitCollectionChanged.
                AddHandler gobjSessionUserAlertHits.CollectionChanged, AddressOf AlertHitCollectionChanged
            End If

        Catch ex As Exception
            ' Only the exception message is logged and nothing is rethrown, so the caller cannot
            ' tell that loading stopped early.
            Infrastructure.Logger.WriteLog("Error in loading user settings: " + ex.Message)
        End Try


    End Sub

End Module
End Namespace
