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
        ''' Reads the stored preferences into module and shared state under one Try. A failure
        ''' partway through leaves the earlier values assigned and the later ones as they were.
        ''' </summary>
        Public Sub 퀤()
            Try
                UserSettingsSQL.OpenTable(퀚퀦, 쿾큯.UserId)

                쿾큯.DefaultMWID = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DefaultMarketWatch, "")
                '487 online/offline user search
                glngDelayInScripSearchInMWSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DelayInScripSearchInMW, DelayInScripSearch)
                glngDelayInUserSearchSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DelayInUserSearch, 퀶)
                gblnSearchByLoginIDSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.SearchByLoginID, True)
                ' The search-by flags come from the 퀎큸 store, not the SQL table used by the other
                ' reads. They are copied to the control so both hold the same value.
                LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginIDSetting
                gblnSearchByFirstNameSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.SearchByFirstName, True)
                ' Kept in step with gblnSearchByFirstNameSetting.
                LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstNameSetting
                gblnSearchByLastNameSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.SearchByLastName, True)
                ' Kept in step with gblnSearchByLastNameSetting.
                LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastNameSetting
                glngMaxCacheUserCollectionCountSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MaxCacheUserCollectionCount, CStr(20000))
                gintImpVolIntrestRateSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ImpVolIntrestRate, CStr(9))
                gintImpVolDividentRateSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ImpVolDividentRate, CStr(0))
                '576/407 Truncate Policy avg prc
                gblnTruncatePolicyAvgPrcSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.TruncatePolicyAvgPrc, True)
                '527 thousand separator
                gblnThousandSeparatorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.ThousandSeparator, False)
                '552/388 Multiple F6 allow

                gblnMultipleF6AllowSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.MultipleF6Allow, False)
                '604 disable admin popup
                gblnShowAdminPopUpSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowAdminPopUp, CStr(True))
                gblnDisableConfirmationPopUpSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DisableConfirmationPopUp, CStr(False))
                '725 open windows in Login
                gblnOpenWindowsInLoginSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.OpenWindowsInLogin, CStr(False))
                gstrReportAccountPrefixSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ReportAccountPrefix, "")
                ' The control receives the same prefix, which is empty when none is stored.
                LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrReportAccountPrefixSetting
                gblnRefreshBooksOnBroadcastSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.RefreshBooksOnBroadcast, CStr(False))
                gblnRefreshMTMInNetPostionSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.RefreshMTMInNetPostion, CStr(False))
                gblnShowOnlineMTMPLSetting = False
                gblnShowOnlineMTMPLSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowOnlineMTMPL, CStr(False))
                gblnFloatingIndicesSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FloatingIndices, CStr(False))
                gblnShowAdminOrderTradeMessageSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowAdminOrderTradeMessage, CStr(False))
                gintHighlightedDecimalSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.HighlightedDecimal, CStr(2))
                gintBSECOMMDecimalSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.HighlightedDecimal, CStr(2))
                gblnDisplaySelectedContractInAddSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DisplaySelectedContractInAdd, CStr(False))
                ' Defaults to an empty code when nothing is stored.
                OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.AccountCode, "")


                gblnDoNotCloseMWonLockSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DoNotCloseMWonLock, CStr(False))

                gblnSaveWindowLocationAndStateSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SaveWindowLocationAndState, CStr(False))


                gblnShowDownloadScriptsWarningOnLoginSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, CStr(True))

                gstrArbitrageOrderPriceTypeSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)

                gstrArbitrageOrderVolumeTypeSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)

                gstrArbitrageOrderVolumeValueSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ArbitrageOrderVolumeValue, "")

                gblnShowOrderDetailsSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowOrderDetails, CStr(False))

                gblnShowSingleLineBroadCastSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowSingleLineBroadCast, CStr(False))

                gblnSetSingleLineFontColourOnlySetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SetSingleLineFontColourOnly, CStr(False))

                gblnShowExchangeMesagesSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowExchangeMesages, CStr(False))

                gstrSelectedInteractiveMessageFontSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)

                gstrSelectedIndicesFontSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SelectedIndicesFont, Constants.General.INDICES_FONT)


                gstrBUYConfirmMsgColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
                gstrSELLConfirmMsgColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
                gstrBUYTradeMsgColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
                gstrSELLTradeMsgColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)
                gstrMBPBuyFOREColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPBuyFOREColor, Constants.General.MBPBUYColor)
                gstrMBPSellFOREColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPSellFOREColor, Constants.General.MBPSELLColor)
                gstrMBPBuyBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
                gstrMBPSellBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

                gblnTimeInStatusStripDefaultSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TimeInStatusStripDefault, CStr(True))
                gblnDownloadClientMasterOnLoginSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DownloadClientMasterOnLogin, CStr(True))
                gstrTimeInStatusStripForeGroundColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TimeInStatusStripForeGroundColor, "")
                gstrTimeInStatusStripBackGroundColorSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TimeInStatusStripBackGroundColor, "")
                퀔클 = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.SetBlankBackOfficeId, False)
                gblnUseColoredReportsSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.UseColoredReports, False)
                ' The same flag is pushed to all three list types so they colour alike.
                InheritedList.InheritedList.USE_COLORS = gblnUseColoredReportsSetting
                InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUseColoredReportsSetting
                FasTradeListview.ObjectListView.UseColor = gblnUseColoredReportsSetting
                gstrListViewFontSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ListViewColor, "")

                ' An empty or blank value leaves the list font unchanged.
                If (Not String.IsNullOrWhiteSpace(gstrListViewFontSetting)) Then
                    Dim fontParts() As String = gstrListViewFontSetting.Split(",")
                    ' The value is expected as "name,size,style". Any other number of
                    ' comma-separated parts is ignored and the current font is kept.
                    If (fontParts.Length = 3) Then
                        Dim style As FontStyle
                        style = FontStyle.Regular
                        ' The third part must be the numeric FontStyle value, for example
                        ' "Arial,9,1" for Arial 9pt bold. A non-numeric part throws here, outside
                        ' the inner Try, so the outer Catch then skips every setting read after
                        ' this point.
                        If (fontParts(2) = FontStyle.Bold) Then
                            ' The style starts at Regular (0), so only one flag is ever applied. A
                            ' combined value such as "3" (Bold plus Italic) matches no branch and
                            ' gives Regular.
                            style += FontStyle.Bold
                        ElseIf (fontParts(2) = FontStyle.Italic) Then
                            style += FontStyle.Italic
                        ElseIf (fontParts(2) = FontStyle.Underline) Then
                            style += FontStyle.Underline
                        ElseIf (fontParts(2) = FontStyle.Strikeout) Then
                            style += FontStyle.Strikeout
                        End If

                        ' A size that CSng cannot convert, or one Font rejects, is swallowed here,
                        ' and the previously set list font stays in use.
                        Try
                            InheritedList.InheritedList.ListViewFont = New Font(fontParts(0), CSng(fontParts(1)), style)
                            ' Both list types share the same Font instance.
                            InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                        Catch ex As Exception
                        End Try
                    End If

                End If

                gblnFreezeOrderKeyBooksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FreezeOrderKeyBooks, CStr(True))
                gblnFreezeTradeKeyBooksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FreezeTradeKeyBooks, CStr(True))
                gblnFreezeNetPtnKeyBooksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FreezeNetPtnKeyBooks, CStr(True))
                gblnFreezeKeyBooksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FreezeKeyBooks, CStr(True))
                gblnFocusMWfrmBksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FocusMWfrmBks, CStr(True))
                gblnShowSquareOffInNetPositionSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowSquareOffInNetPosition, CStr(False))
                gblnShowCancelAllInOrderBookSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowCancelAllInOrderBook, CStr(True))

                ' Sets type-level values on frmMultiLegMW rather than on an instance.
                frmMultiLegMW.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowHeader, CStr(True))
                frmMultiLegMW.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowTitleBar, CStr(True))

                gblnFastOrderEntrySetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.FastOrderEntry, CStr(False))
                gblnBeepOnTradeSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BeepOnTrade, CStr(False))

                gblnBeepOnRejectSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BeepOnReject, CStr(False))
                gblnDownloadTradesOnQuerySetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DownloadTradesOnQuery, CStr(False))
                gblnRowSelectionChangeOnARSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.RowSelectionChangeOnAR, CStr(True))

                gblnDefaultOpenSearchPanelInBooksSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DefaultOpenSearchPanelInBooks, CStr(False))
                gblnBeepOnOrderSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BeepOnOrder, CStr(False))

                gblnBeepOnTriggerSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.BeepOnTrigger, CStr(False))

                ' Stored values are text and are converted on assignment. The MBPHideGridLines key
                ' below feeds three separate forms.
                frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPConcise, CStr(False))
                frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPHideGridLines, CStr(False))
                frmAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPHideGridLines, CStr(False))
                frmBSEEGRAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.MBPHideGridLines, CStr(False))

                ' This flag also decides which of the two 퀚쿿 items is visible. They are shown one
                ' at a time, never both.
                TradeTickerSettings.ShowTradeTicker = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowTradeTicker, CStr(False))
                ' The default is the maximum panel count, passed as text.
                TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.MaxPanelsAllowed.ToString())
                ' Colours are stored as ARGB integer text. The default is Color.Blue.ToArgb(),
                ' which is -16776961.
                TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TradeTickerBuyColor, Color.Blue.ToArgb().ToString())
                ' The default is Color.Red.ToArgb(), which is -65536.
                TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.TradeTickerSellColor, Color.Red.ToArgb().ToString())
                퀚쿿.퀛().Visible = TradeTickerSettings.ShowTradeTicker
                퀚쿿.퀎().Visible = Not TradeTickerSettings.ShowTradeTicker

                MultiLegMW.MWRef.ShowSymbolColor = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowSymbolColor, CStr(False))
                퀔큰 = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.DefaultIndices, "")

                gblnResizeMainWindowSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ResizeMainWindow, CStr(False))

                gstrDefaultKeymapSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DefaultKeymap, CStr(1))
                gblnAutoShowExchangeTimeSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.AutoShowExchangeTime, CStr(False))

                gblnDisableNetposRefreshOnMenuClkSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DisableNetposRefreshOnMenuClk, False)

                gblnOpenWindowsInTabSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.OpenWindowsInTab, CStr(True))
                ' Mirrored into GUI.Constants so both hold the same value.
                GUI.Constants.gblnOpenInTab = gblnOpenWindowsInTabSetting

                gintAvgPrcDecSetting = UserSettings.GetValueFromKey(퀎큸, UserSettingsSQL.AvgPrcDec, CStr(2))

                gblnShowAddScripControlSetting = UserSettingsSQL.GetValueFromKey(퀚퀦, UserSettingsSQL.ShowAddScripControl, CStr(True))

                ' This must follow the read of gblnSaveWindowLocationAndStateSetting, which it mirrors.
                GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndStateSetting
                If (gblnSaveWindowLocationAndStateSetting) Then
                    ' Opens the window table for the same user before reading positions from it.
                    UserWindowSettingsSQL.OpenTable(퀚퀦, 쿾큯.UserId)
                    ' Positions already held in memory win over the stored ones. They are only
                    ' loaded when the collection is missing or empty.
                    If GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse GUI.FormDetails.WindowsLocationAndSize.Count = 0 Then
                        GUI.FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(퀚퀦, 쿾큯.UserId)
                    End If
                Else
                    ' With saving turned off, any positions already in memory are dropped.
                    GUI.FormDetails.WindowsLocationAndSize = Nothing
                End If

                퀔큸 = UserSettings.GetValueFromKey(퀎큸, UserSettings.AlwaysOpenAllInNetPos, CStr(0))
                퀔퀟 = UserSettings.GetValueFromKey(퀎큸, UserSettings.AlwaysOpenAllInOrdEntry, CStr(0))
                퀔큶 = UserSettings.GetValueFromKey(퀎큸, UserSettings.SixLakhSeriesAlert, CStr(0))
                퀔퀹 = UserSettings.GetValueFromKey(퀎큸, UserSettings.ScripCode5LakhPrefix, CStr(1))
                퀔퀌 = UserSettings.GetValueFromKey(퀎큸, UserSettings.OADefFocusNo, CStr(1))
                퀔퀍 = UserSettings.GetValueFromKey(퀎큸, UserSettings.CloseOnSubmit, CStr(1))
                퀔퀦 = UserSettings.GetValueFromKey(퀎큸, UserSettings.EnableDPRCheck, CStr(1))
                쿾퀃 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsOrdBkOwnOnF3, CStr(0))
                쿾퀼 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsTrdBkOwnOnF8, CStr(0))
                쿾큷 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsDefProInAuction, CStr(1))
                gintFilterTimeOutSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FilterTimeOutSetting, CStr(200))

                쿾큀 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsOrderQtyBlnkOnOpen, CStr(0))
                쿾퀑 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsDisableSymInOrdEntry, CStr(1))

                퀔큱 = UserSettings.GetValueFromKey(퀎큸, UserSettings.RetainLastOrdDetailsOnSubmit, CStr(0))


            Catch ex As Exception
                ' Only the message is logged. The settings assigned before the failure are not
                ' rolled back.
                Infrastructure.Logger.WriteLog(퀓립븍계(25) & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' 퀔퀳 is set to True only after both fit options are read without error.
        ''' </summary>
        Public Sub 퀛()
            Try
                gblnFitToColumnSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FitToColumn, CStr(False))
                gblnFitToHeaderDataSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FitToHeaderData, CStr(False))
                퀔퀳 = True
            Catch ex As Exception
                ' On failure 퀔퀳 keeps its previous value.
                Infrastructure.Logger.WriteLog(퀓립븍계(31) & ex.Message)
            End Try

        End Sub
    End Module
End Namespace
