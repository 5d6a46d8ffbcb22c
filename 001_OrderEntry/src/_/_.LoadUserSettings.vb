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
    ''' Loads every saved preference for the signed-in user into shared state. The reads run in a
    ''' fixed order, so a failure part-way leaves the later values at whatever they held before.
    ''' </summary>
    Public Sub 큐()

        Try
            ' The settings table must be opened for this user before any GetValueFromKey call
            ' below reads from 퀎큸.
            UserSettings.OpenTable(퀎큸, 쿾큯.UserId)
            퀠()


            'user configuratons 
            쿾큯.DefaultMWID = UserSettings.GetValueFromKey(퀎큸, UserSettings.DefaultMarketWatch, 1)


            glngDelayInScripSearchInMWSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DelayInScripSearchInMW, 2)
            glngDelayInUserSearchSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DelayInUserSearch, 2)
            '************************************************
            '*************USER SEARCH PARAMETERS*************
            gblnSearchByLoginIDSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SearchByLoginID, True)
            ' The user search control is given the same flag that is stored in the module.
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginIDSetting

            gblnSearchByFirstNameSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SearchByFirstName, True)
            ' The first-name search flag is pushed into the search control as well.
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstNameSetting

            gblnSearchByLastNameSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SearchByLastName, True)
            ' The last-name search flag is pushed into the search control as well.
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastNameSetting
            '************************************************

            glngMaxCacheUserCollectionCountSetting = CLng(UserSettings.GetValueFromKey(퀎큸, UserSettings.MaxCacheUserCollectionCount, 20000))
            gintImpVolIntrestRateSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ImpVolIntrestRate, 9)
            gintImpVolDividentRateSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ImpVolDividentRate, 0)

            'User senstitive options.
            gblnMultipleF6AllowSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.MultipleF6Allow, False)
            gblnTruncatePolicyAvgPrcSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.TruncatePolicyAvgPrc, True)
            gblnThousandSeparatorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ThousandSeparator, False)
            gblnShowAdminPopUpSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowAdminPopUp, True)
            gblnDisableConfirmationPopUpSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DisableConfirmationPopUp, False)
            ' Order entry keeps the client between orders when this is set.
            OrderEntry.BuySellControl.RETAIN_CLIENT = UserSettings.GetValueFromKey(퀎큸, UserSettings.RetainClient, False)
            ' The quote order-entry form mirrors the value just read, so this line has to stay
            ' after the one above.
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT


            gstrReportAccountPrefixSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ReportAccountPrefix, 퀿큺)
            ' The back-office control uses the same account prefix as the reports.
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrReportAccountPrefixSetting

            gblnRefreshBooksOnBroadcastSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.RefreshBooksOnBroadcast, False)
            gblnRefreshMTMInNetPostionSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.RefreshMTMInNetPostion, False)
            gblnShowOnlineMTMPLSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowOnlineMTMPL, False)
            gblnShowOnlineMTMPLSetting = False 'Despite enabling the FL the data shall not be visible in NP

            gblnFloatingIndicesSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FloatingIndices, False)

            gblnShowAdminOrderTradeMessageSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowAdminOrderTradeMessage, False)

            gintHighlightedDecimalSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.HighlightedDecimal, 2)
            gintBSECOMMDecimalSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BSECOMMDecimal, 2)


            gblnDisplaySelectedContractInAddSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DisplaySelectedContractInAdd, False)
            ' This seeds the back-office id that order entry treats as coming from the previous
            ' order.
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(퀎큸, UserSettings.AccountCode, 퀿큺)
            gblnDoNotCloseMWonLockSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndStateSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SaveWindowLocationAndState, False)
            gblnShowDownloadScriptsWarningOnLoginSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowDownloadScriptsWarningOnLogin, True)

            gstrArbitrageOrderPriceTypeSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            gstrArbitrageOrderVolumeTypeSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValueSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ArbitrageOrderVolumeValue, 퀿큺)

            gblnShowOrderDetailsSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowOrderDetails, False)

            퀔퀯 = UserSettings.GetValueFromKey(퀎큸, UserSettings.FocusOnOrderControl, 퀯퀀.oqty)
            gblnShowSingleLineBroadCastSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowSingleLineBroadCast, False)
            gblnSetSingleLineFontColourOnlySetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SetSingleLineFontColourOnly, False)

            gblnShowExchangeMesagesSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowExchangeMesages, False)

            ' This runs before the interactive font is chosen below, which prefers 퀚클 over the
            ' stored value when 퀚클 is set.
            frmMDI.readMsgBoardFontFileString()

            '******************** FONT AND COLOR ******************
            If 퀚클 IsNot Nothing Then
                gstrSelectedInteractiveMessageFontSetting = 퀚클
            Else : gstrSelectedInteractiveMessageFontSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)

            End If

            gstrSelectedIndicesFontSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SelectedIndicesFont, Constants.General.INDICES_FONT)
            gstrBUYConfirmMsgColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)
            gstrBUYTradeMsgColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)

            '******************** FONT AND COLOR ******************


            '****************** MBP **************

            gstrMBPBuyFOREColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gstrMBPSellFOREColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gstrMBPBuyBackGroundColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gstrMBPSellBackGroundColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

            Globals.ZALVITROBackColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.ConsolidatedMBPBSEBackColor, Constants.General.ConsolidatedMBPBSEBackColor)
            Globals.NSEBackColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.ConsolidatedMBPNSEBackColor, Constants.General.ConsolidatedMBPNSEBackColor)
            Globals.ZALVITROForeColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.ConsolidatedMBPBSEForeColor, Constants.General.ConsolidatedMBPBSEForeColor)
            Globals.NSEForeColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.ConsolidatedMBPNSEForeColor, Constants.General.ConsolidatedMBPNSEForeColor)

            '****************** MBP **************

            gblnTimeInStatusStripDefaultSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.TimeInStatusStripDefault, True)
            gblnDownloadClientMasterOnLoginSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DownloadClientMasterOnLogin, True)
            gstrTimeInStatusStripForeGroundColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.TimeInStatusStripForeGroundColor, 퀚큺)
            gstrTimeInStatusStripBackGroundColorSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.TimeInStatusStripBackGroundColor, 퀚큺)
            '****************** STATUS STRIP **************


            퀔클 = UserSettings.GetValueFromKey(퀎큸, UserSettings.SetBlankBackOfficeId, False)
            gblnUseColoredReportsSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.UseColoredReports, False)
            ' One stored flag drives colouring in all three list implementations.
            InheritedList.InheritedList.USE_COLORS = gblnUseColoredReportsSetting
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUseColoredReportsSetting
            FasTradeListview.ObjectListView.UseColor = gblnUseColoredReportsSetting
            '====Setting for Order Reentry 
            퀔큸 = UserSettings.GetValueFromKey(퀎큸, UserSettings.AlwaysOpenAllInNetPos, 0)
            퀔퀟 = UserSettings.GetValueFromKey(퀎큸, UserSettings.AlwaysOpenAllInOrdEntry, 0)
            '====Setting for Alert
            퀔큶 = UserSettings.GetValueFromKey(퀎큸, UserSettings.SixLakhSeriesAlert, 0)
            퀔퀹 = UserSettings.GetValueFromKey(퀎큸, UserSettings.ScripCode5LakhPrefix, 0)
            '====Setting for Defaut focus in Order Entry 
            퀔퀌 = UserSettings.GetValueFromKey(퀎큸, UserSettings.OADefFocusNo, 1)
            퀔퀍 = UserSettings.GetValueFromKey(퀎큸, UserSettings.CloseOnSubmit, 1)
            퀔퀦 = UserSettings.GetValueFromKey(퀎큸, UserSettings.EnableDPRCheck, 0)
            gblnBeepOnRejectSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BeepOnReject, 0)
            쿾퀃 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsOrdBkOwnOnF3, 0)
            쿾퀼 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsTrdBkOwnOnF8, 0)
            쿾큷 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsDefProInAuction, 1)
            '====Setting for filter Timeout
            gintFilterTimeOutSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FilterTimeOutSetting, 200)
            쿾큀 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsOrderQtyBlnkOnOpen, 0)
            쿾퀑 = UserSettings.GetValueFromKey(퀎큸, UserSettings.IsDisableSymInOrdEntry, 1)
            gstrListViewFontSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ListViewColor, 퀚큺)
            퀔큱 = UserSettings.GetValueFromKey(퀎큸, UserSettings.RetainLastOrdDetailsOnSubmit, 0)
            ' ''=========================================================================
            If String.IsNullOrWhiteSpace(gstrListViewFontSetting) = False Then
                ' The value is read as "font name,size,style code", for example "Arial,9,1" gives
                ' Arial 9 pt Bold. Any other number of parts leaves the list font unchanged.
                Dim ListViewColor() As String
                ' A non-numeric style part makes CDbl throw outside the inner Try. The outer
                ' handler then catches it, and every setting after this block is skipped for this
                ' session.
                ListViewColor = gstrListViewFontSetting.Split(","c)
                If ListViewColor.Length = 3 Then
                    Dim nFontStyle As FontStyle = FontStyle.Regular
                    ' Only one style is applied. The codes 1, 2, 4 and 8 match the Bold, Italic,
                    ' Underline and Strikeout flag values. A combined code such as 3 matches no
                    ' branch and stays Regular.
                    If CDbl(ListViewColor(2)) = 1 Then
                        nFontStyle = nFontStyle + FontStyle.Bold

                    ElseIf CDbl(ListViewColor(2)) = 2 Then
                        nFontStyle = nFontStyle + FontStyle.Italic

                    ElseIf CDbl(ListViewColor(2)) = 4 Then
                        nFontStyle = nFontStyle + FontStyle.Underline

                    ElseIf CDbl(ListViewColor(2)) = 8 Then
                        nFontStyle = nFontStyle + FontStyle.Strikeout

                    End If
                    ' A bad font name or size is swallowed here, so the remaining settings still
                    ' load and the previous list font stays in place.
                    Try
                        InheritedList.InheritedList.ListViewFont = New Font(ListViewColor(0), CSng(ListViewColor(1)), nFontStyle)
                        ' Both list types share the same Font instance.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try

                End If

            End If
            ' ''===============================================================================

            '==== Freeze KeyBooks
            gblnFreezeOrderKeyBooksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FreezeOrderKeyBooks, True)
            gblnFreezeTradeKeyBooksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FreezeTradeKeyBooks, True)
            gblnFreezeNetPtnKeyBooksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FreezeNetPtnKeyBooks, True)
            gblnFreezeKeyBooksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FreezeKeyBooks, True)
            gblnFocusMWfrmBksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FocusMWfrmBks, True)
            gblnShowSquareOffInNetPositionSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowSquareOffInNetPosition, False)
            gblnShowCancelAllInOrderBookSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowCancelAllInOrderBook, True)
            '====
            '==== MultiLeg Markect Watch

            frmMultiLegMW_1.SHOW_HEADER = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowHeader, True)
            frmMultiLegMW_1.SHOW_TITLE_BAR = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowTitleBar, True)
            '====
            '==== FOE (FastTrack Order Entry)

            gblnFastOrderEntrySetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.FastOrderEntry, False)
            gblnBeepOnTradeSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BeepOnTrade, False)
            gblnDownloadTradesOnQuerySetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DownloadTradesOnQuery, False)
            '====


            gblnRowSelectionChangeOnARSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.RowSelectionChangeOnAR, True)
            gblnDefaultOpenSearchPanelInBooksSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DefaultOpenSearchPanelInBooks, False)
            gblnBeepOnOrderSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BeepOnOrder, False)
            gblnBeepOnTriggerSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.BeepOnTrigger, False)
            ' The market-by-price form reads these as shared settings, so they apply to every
            ' window opened afterwards.
            frmMarketByPrice.ShowConciseMBP = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPConcise, False)
            ' The same HideGridLines key is applied to all three depth forms, so they stay
            ' consistent.
            frmMarketByPrice.HideGridLines = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPHideGridLines, False)
            frmAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPHideGridLines, False)
            frmBSEEGRAuctionMBP.HideGridLines = UserSettings.GetValueFromKey(퀎큸, UserSettings.MBPHideGridLines, False)

            'Ticker Settings
            TradeTickerSettings.ShowTradeTicker = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowTradeTicker, False)
            ' A single ticker panel is used when no value is stored.
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(퀎큸, UserSettings.TradeTickerNoOfPanels, 1)
            ' Colours are stored as ARGB integers in string form. Color.Blue.ToArgb gives
            ' "-16776961".
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.TradeTickerBuyColor, Drawing.Color.Blue.ToArgb.ToString)
            ' Color.Red.ToArgb gives "-65536".
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.TradeTickerSellColor, Drawing.Color.Red.ToArgb.ToString)
            퀚쿿.퀛().Visible = TradeTickerSettings.ShowTradeTicker
            퀚쿿.퀎().Visible = Not TradeTickerSettings.ShowTradeTicker
            ' The multi-leg market watch takes its symbol colouring from this shared setting.
            MultiLegMW.MWRef.ShowSymbolColor = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowSymbolColor, False)

            '''''''
            퀔큰 = UserSettings.GetValueFromKey(퀎큸, UserSettings.DefaultIndices, 퀿큺)

            gblnResizeMainWindowSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ResizeMainWindow, False)

            gblnAutoShowExchangeTimeSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.AutoShowExchangeTime, False)
            gblnDisableNetposRefreshOnMenuClkSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DisableNetposRefreshOnMenuClk, False)

            gstrDefaultKeymapSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.DefaultKeymap, 퀩())
            gintAvgPrcDecSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.AvgPrcDec, 2)
            gblnOpenWindowsInTabSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.OpenWindowsInTab, True)
            ' Tab-opening is also published to the GUI library, which reads its own copy of the
            ' flag.
            GUI.Constants.gblnOpenInTab = gblnOpenWindowsInTabSetting
            gblnOpenWindowsInLoginSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.OpenWindowsInLogin, False)
            gblnShowAddScripControlSetting = UserSettings.GetValueFromKey(퀎큸, UserSettings.ShowAddScripControl, True)
            ' Set before the layout is loaded so FormDetails knows whether to persist window
            ' positions.
            FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndStateSetting

            ' The window-layout table is opened and read only when saving window location and
            ' state is enabled.
            If gblnSaveWindowLocationAndStateSetting Then
                UserWindowSettings.OpenTable(퀎큸, 쿾큯.UserId)
                ' A layout list that already holds entries is kept, so calling this again does not
                ' reload it from the table.
                If FormDetails.WindowsLocationAndSize Is Nothing OrElse
                    FormDetails.WindowsLocationAndSize.Count = 0 Then
                    ' When the layout list is missing or empty, it is loaded from the table for
                    ' this user.
                    FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(퀎큸, 쿾큯.UserId)
                End If
            Else : FormDetails.WindowsLocationAndSize = Nothing
            End If

            ' The alert controller and its notification collection are created only once. This
            ' guard stops a second call from attaching the CollectionChanged handler twice.
            If 쿾큑 Is Nothing Then
                쿾큑 = New UserAlertsController
                쿾퀩 = New ObjectModel.ObservableCollection(Of UserAlertHitNotification)
                ' Each change to the hit-notification collection is routed to AlertHitCollectionChanged.
                AddHandler 쿾퀩.CollectionChanged, AddressOf AlertHitCollectionChanged
            End If

        Catch ex As Exception
            ' Only the message is logged. The stack trace is dropped and the caller is not told
            ' the load failed.
            Infrastructure.Logger.WriteLog("Error in loading user settings: " + ex.Message)
        End Try


    End Sub

End Module
End Namespace
