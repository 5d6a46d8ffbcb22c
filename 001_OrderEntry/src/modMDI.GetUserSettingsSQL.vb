' Loads one user's preferences into module-wide globals and into shared properties of forms, list
' views, the trade ticker and the back-office and user-search helpers. Each value comes from one
' of two stores: the UserSettingsSQL table read through gobjUserScreenFieldsConn, or UserSettings
' read through gobjSQLLiteUserScreenFieldsCon. Every read passes a default for when the key has no
' value. The table for gobjUtilityLoginDetails.UserId is opened first, and every later
' UserSettingsSQL read depends on that. The saved window layout is reused across calls for the
' same user through mstrWindowSettingsUserId, and any exception is only logged.
Imports System
Imports System.Configuration
Imports SocketConnection.clsSocket
Imports System.Security.Cryptography
Imports GUI
Imports System.Net.Sockets
Imports SocketConnection
Imports RecordSplitter
Imports System.Windows.Forms
Imports Utilities
Imports BrokerageDirectory.MSSql
Imports System.Management
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Deployment.Application
Imports LoginBackOfficeIdControl
Imports FasTradeListview
Imports UserConfiguration
Imports MarketWatch
Imports MultiLegMW
Imports ElreLio.RMSParams
Imports ReadIndices

Partial Module modMDI
    ''' <summary>
    ''' Reads run strictly top to bottom inside one Try. If a read throws, the globals already
    ''' assigned keep their new values and every later one keeps whatever it held before the call.
    ''' </summary>
    Public Sub GetUserSettingsSQL()
        Try


            ' Opens the settings table for the current user id. All
            ' UserSettingsSQL.GetValueFromKey calls below read through gobjUserScreenFieldsConn,
            ' so this call has to come before any of them.
            UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            'MarketWatch
            gobjUtilityLoginDetails.DefaultMWID = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultMarketWatch, "")

            ' Search delays default to 300 ms for scrip search and 1000 ms for user search when
            ' the user has saved nothing.
            glngScripSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInScripSearchInMW, "300")

            'User Search screen
            glngUserSearchTimeDelayInMilliSeconds = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DelayInUserSearch, "1000")
            ' The three search-by flags come from the gobjSQLLiteUserScreenFieldsCon store, not
            ' the table opened above, even though their key constants belong to UserSettingsSQL.
            ' Each is copied into User straight away, so the user-search code sees the same value
            ' as the global.
            gblnSearchByLoginId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLoginID, True)
            User.SearchByLoginId = gblnSearchByLoginId
            gblnSearchByFirstName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByFirstName, True)
            User.SearchByFirstName = gblnSearchByFirstName
            gblnSearchByLastName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.SearchByLastName, True)
            User.SearchByLastName = gblnSearchByLastName

            'Maximum User Collection limit
            glngMaxUserCollCount = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MaxCacheUserCollectionCount, 20000)

            'Implied Volatality user settings 
            gintIntrestRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolIntrestRate, 9)
            ' Implied-volatility inputs default to an interest rate of 9 and a dividend rate of 0.
            gintDividentRate = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ImpVolDividentRate, 0)

            ' Like the search flags, these three keys are read from the
            ' gobjSQLLiteUserScreenFieldsCon store.
            gblnTruncatePolicyAvgPrc = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.TruncatePolicyAvgPrc, True)
            gbThousandSeparator = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.ThousandSeparator, False)
            gblnMultipleF6Allow = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.MultipleF6Allow, False)

            'Admin Popup User Setting
            gblnShowAdminPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminPopUp, True)

            gblnDisableConfirmationPopUp = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisableConfirmationPopUp, False)

            gblnOpenAllInLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.OpenWindowsInLogin, False)

            gstrRptAccountPrefix = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ReportAccountPrefix, "")
            ' The report account prefix is also pushed into BackOffice, so back-office lookups
            ' share it. An unset key gives an empty prefix.
            BackOffice.AccountPrefix = gstrRptAccountPrefix

            gblnRefreshBooksOnBroadcast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshBooksOnBroadcast, False)
            gblnRefreshMTM = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RefreshMTMInNetPostion, False)

            ' Define Mark to market postion online
            gblnOnlineMTMPL = False
            gblnOnlineMTMPL = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOnlineMTMPL, False)

            gblnFloatingIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FloatingIndices, False)
            gblnShowAdminOrderTradeMessages = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAdminOrderTradeMessage, False)

            gintHighlightedDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, 2)
            ' Both decimal settings read the same HighlightedDecimal key, so after this method
            ' they always hold the same value, 2 when nothing is stored.
            gintBSECOMMDecInMBPMW = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.HighlightedDecimal, 2)

            gblnDisplaySelectedContractInAdd = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DisplaySelectedContractInAdd, False)

            'Get AccountCode
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AccountCode, "")

            gblnDoNotCloseMWonLock = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DoNotCloseMWonLock, False)
            gblnSaveWindowLocationAndState = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SaveWindowLocationAndState, False)

            gblnShowDownloadScriptsWarningOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, True)

            'Arbitrage order price 
            gstrArbitrageOrderPriceType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderPriceType, Constants.General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            'Arbitrage order Volume
            gstrArbitrageOrderVolumeType = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeType, Constants.General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            gstrArbitrageOrderVolumeValue = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ArbitrageOrderVolumeValue, "")

            'Order Details needed or not 
            gblnShowOrderDetails = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowOrderDetails, False)
            gblnShowSingleLineBroadCast = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSingleLineBroadCast, False)
            gblnSetSingleLineFontonly = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetSingleLineFontColourOnly, False)
            gblnShowExchangeMesages = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowExchangeMesages, False)
            ' The font and colour defaults come from Constants.General, so a user with no saved
            ' value gets those constants.
            gobjInteractiveMessageFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)
            gobjIndicesFont = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SelectedIndicesFont, Constants.General.INDICES_FONT)

            gstrBUYConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            gstrSELLConfirmMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)

            gstrBUYTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)

            ' MBP buy and sell foreground and background colours are four separate keys, each with
            ' its own default.
            gobjMBPBuyForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellFOREColor, Constants.General.MBPSELLColor)
            gobjMBPBuyBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)
            gblnTimeInStatusStripDefault = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripDefault, True)
            gblnDownloadClientMasterOnLogin = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadClientMasterOnLogin, True)

            ' An empty default leaves the status-strip time colours unset when the user saved
            ' none.
            gstrTimeInStatusStripForeColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripForeGroundColor, "")
            gstrTimeInStatusStripBackColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TimeInStatusStripBackGroundColor, "")

            gblnSetBlankBankOfficeId = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.SetBlankBackOfficeId, False)

            gblnUSEColorReports = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.UseColoredReports, False)
            ' One flag drives colouring in three list implementations: InheritedList,
            ' InheritedVirtualListfast and ObjectListView. All three are set here so they stay
            ' consistent.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            ObjectListView.UseColor = gblnUSEColorReports

            ' Despite its name, this value holds a font as "name,size,styleCode". The default
            ' "Tahoma,9.75,0" gives Tahoma 9.75 Regular. A blank value, or one that does not split
            ' into exactly three parts, leaves the current list-view font unchanged.
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "Tahoma,9.75,0")
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                Dim lobjstrListViewColor() As String = gstrListViewColor.Split(",")
                If lobjstrListViewColor.Length = 3 Then
                    Dim lobjStyle As FontStyle = FontStyle.Regular
                    ' Only the exact codes 1, 2, 4 and 8 change the style. For example,
                    ' "Tahoma,9.75,1" gives Bold, while a value such as 3 matches none and stays
                    ' Regular. The third part is compared as a number, so a non-numeric code
                    ' throws here, outside the inner Try, and ends the method at the outer
                    ' handler.
                    If lobjstrListViewColor(2) = 1 Then lobjStyle = lobjStyle + FontStyle.Bold
                    If lobjstrListViewColor(2) = 2 Then lobjStyle = lobjStyle + FontStyle.Italic
                    If lobjstrListViewColor(2) = 4 Then lobjStyle = lobjStyle + FontStyle.Underline
                    If lobjstrListViewColor(2) = 8 Then lobjStyle = lobjStyle + FontStyle.Strikeout

                    ' A bad font name or a size that cannot convert to Single is swallowed here.
                    ' Both list classes then keep their previous font and the remaining settings
                    ' still load.
                    Try
                        InheritedList.InheritedList.ListViewFont = New System.Drawing.Font(lobjstrListViewColor(0), CType(lobjstrListViewColor(1), Single), lobjStyle)
                        ' The virtual list reuses the same Font instance as InheritedList, so both
                        ' lists render identically.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try
                End If
            End If

            ' The four freeze flags and the focus flag all default to True when absent.
            gblnFreezeOrderKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeOrderKeyBooks, True)
            gblnFreezeTradeKeyBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeTradeKeyBooks, True)
            gblnFreezeNetPotnBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeNetPtnKeyBooks, True)
            gblnFreezeBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FreezeKeyBooks, True)
            gblnFocusMWfrmBks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FocusMWfrmBks, True)

            gblnShowSquareOffInNetPosition = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSquareOffInNetPosition, False)
            gblnShowCancelAllInOrderBook = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowCancelAllInOrderBook, True)
            ' Header and title-bar visibility are written onto frmMultiLegMW_1 directly rather
            ' than held in globals.
            frmMultiLegMW_1.SHOW_HEADER = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowHeader, True)
            frmMultiLegMW_1.SHOW_TITLE_BAR = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTitleBar, True)
            gblnShowFastOrderEntryPanel = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.FastOrderEntry, False)

            gblnBeepOnTrade = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrade, False)
            gblnBeepOnReject = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnReject, False)
            gblnDownloadAllTradesOnQuery = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DownloadTradesOnQuery, False)

            gblnRowSelectionChangeOnAutoRefresh = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.RowSelectionChangeOnAR, True)
            gblnDefaultOpenSearchPanelInBooks = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultOpenSearchPanelInBooks, False)
            gblnBeepOnOrder = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnOrder, False)

            gblnBeepOnTrigger = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.BeepOnTrigger, False)

            ' Grid-line hiding reads one key, MBPHideGridLines, and applies it to three
            ' market-by-price forms, so they cannot differ. Concise mode is set only on
            ' frmMarketByPrice.
            frmMarketByPrice.ShowConciseMBP = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPConcise, False)
            frmMarketByPrice.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, False)
            frmAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, False)
            frmBSEEGRAuctionMBP.HideGridLines = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.MBPHideGridLines, False)

            'Trade Ticker
            TradeTickerSettings.ShowTradeTicker = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowTradeTicker, False)
            ' The panel count defaults to the text "3". The ticker colours default to the ARGB
            ' integer of Blue and Red, stored as text.
            TradeTickerSettings.NoOfPanels = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerNoOfPanels, "3")
            TradeTickerSettings.BuyColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerBuyColor, System.Drawing.Color.Blue.ToArgb().ToString)
            TradeTickerSettings.SellColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.TradeTickerSellColor, System.Drawing.Color.Red.ToArgb().ToString)
            ' The ticker bar and the status bar take opposite visibility from the one flag, so
            ' exactly one of them is shown.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            MultiLegMW.MWRef.ShowSymbolColor = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowSymbolColor, False)

            gstrDefaultIndices = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.DefaultIndices, "")
            gblnResizeMainWindow = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ResizeMainWindow, False)


            ' The default key map is 1 when none is stored.
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, 1)
            gblnAutoShowExchangeTime = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.AutoShowExchangeTime, False)

            gblnChkDisableNetposRefreshOnMenuClk = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableNetposRefreshOnMenuClk, False)

            gblnOpenInTab = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.OpenWindowsInTab, True)
            ' Copied into GUI.Constants so the GUI library reads the same tab-mode choice as this
            ' module.
            GUI.Constants.gblnOpenInTab = gblnOpenInTab

            ' The average-price decimal count is read from the gobjSQLLiteUserScreenFieldsCon
            ' store with a UserSettingsSQL key and defaults to 2.
            glnAvgPrcDec = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettingsSQL.AvgPrcDec, 2)
            gblnIsFIXAddScrip = UserSettingsSQL.GetValueFromKey(gobjUserScreenFieldsConn, UserSettingsSQL.ShowAddScripControl, True)

            ' FormDetails gets the on/off flag first, then either a layout or Nothing from the
            ' branch below.
            FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            If gblnSaveWindowLocationAndState Then
                ' Opens the window-settings table for this user, so the layout read in this block
                ' goes through the same connection and user id as the other settings.
                UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                ' A layout that is already loaded and non-empty is kept for the same user. The stored
                ' layout is read when none is held yet or the one held is another user's.
                If FormDetails.WindowsLocationAndSize Is Nothing OrElse FormDetails.WindowsLocationAndSize.Count = 0 OrElse Not String.Equals(mstrWindowSettingsUserId, CStr(gobjUtilityLoginDetails.UserId)) Then
                    ' After loading, the owning user id is recorded in mstrWindowSettingsUserId.
                    ' For example, with user "A" cached and user "B" logging in, the ids differ
                    ' and B's layout replaces A's.
                    FormDetails.WindowsLocationAndSize = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    mstrWindowSettingsUserId = CStr(gobjUtilityLoginDetails.UserId)
                End If
            Else
                ' Clearing the layout makes the Is Nothing test true. If the setting is switched
                ' on again later, the stored layout is read afresh.
                FormDetails.WindowsLocationAndSize = Nothing
            End If

            ' These order-entry and book flags all come from the gobjSQLLiteUserScreenFieldsCon
            ' store with 0 or 1 defaults. For example, CloseOnSubmit defaults to 1 and
            ' AlwaysOpenAllInNetPos to 0.
            gblnAlwaysOpenAllInNetPos = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInNetPos, 0)
            gblnAlwaysOpenAllInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInOrdEntry, 0)
            gbln6LakhSeriesAlert = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SixLakhSeriesAlert, 0)
            gblnScripCode5LakhPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ScripCode5LakhPrefix, 1)

            gblnOADefFocusNo = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OADefFocusNo, 1)

            gblnCloseOnSubmit = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CloseOnSubmit, 1)

            gblnEnableDPRCheck = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.EnableDPRCheck, 1)
            glbIsOrdBookOwnOnF3 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrdBkOwnOnF3, 0)
            glbIsTrdBookOwnOnF8 = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsTrdBkOwnOnF8, 0)


            glbDefProInAuction = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDefProInAuction, 1)
            ' The filter timeout defaults to 200 when unset.
            glintFilterTimeout = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FilterTimeOutSetting, 200)

            glbOrderQtyBlnkOnOpen = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrderQtyBlnkOnOpen, 0)

            glbSymDisableInOrdEntry = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDisableSymInOrdEntry, 1)

            gblnRetainLastOrdDetailsOnSubmit = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainLastOrdDetailsOnSubmit, 0)

        Catch ex As Exception
            ' Only the message is logged, and nothing is rethrown. Settings read before the
            ' failure stay applied, and the caller cannot tell from this method that loading
            ' stopped early.
            Infrastructure.Logger.WriteLog("Error in GetUserSettingsSQL : " & ex.Message)
        End Try


    End Sub


End Module
