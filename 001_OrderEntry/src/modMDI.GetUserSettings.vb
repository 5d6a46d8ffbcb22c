' Loads the logged-in user's preferences from the SQLite user-settings connection into
' module-level globals and into shared properties of forms, controls and list classes. Each value
' is read with UserSettings.GetValueFromKey, passing a string default for a missing key, and is
' then converted with CBool or CInt or implicitly by assigning it to a typed global. The user's
' table is opened first, and every later read goes through the same connection. Window layouts are
' cached for each user through mstrWindowSettingsUserId, and the alerts controller is created only
' once. One outer Try covers the whole load, so the first failing read stops it and the error is
' logged.
Imports System.Threading
Imports UserConfiguration
Imports KeyMaps

Imports Constants

Imports Microsoft.Win32
Imports GUI.FormDetails

Imports System.Management
Imports Downloads
Imports Utilities
Imports MarkertWatch
Imports System.Collections.ObjectModel
Imports MktDepthControl
Imports AxSHDocVw
Imports DownloadMastersNew
Imports ContractSelector
Imports Infrastructure

''' <summary>
''' Module contains the main fucntions 
''' for top menu and btm options and thread 
''' implentation . Mainly Implements broadcast 
''' feature for different codes
''' </summary>
Partial Module modMDI

    ''' <summary>
    ''' User whose window layouts are currently held in FormDetails.WindowsLocationAndSize.
    ''' </summary>
    Private mstrWindowSettingsUserId As String = Nothing

    ''' <summary>
    ''' Reads every setting again on each call, so calling it after a different user logs in
    ''' replaces all the globals. UserSettings.OpenTable for the current UserId runs before any
    ''' GetValueFromKey call, so the later reads use that user's table.
    ''' </summary>
    Public Sub GetUserSettings()
        Try
            'This is to set up user settings related stuff
            'These settings will be activated on user change

            'If its a new user then we open the new table based on user id and 
            'we populate the data dictionaries which are based on that table

            UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            ' Runs after the table is opened and before any of the individual reads below.
            UpdateOrderSettings()

            ' An empty string is the fallback when no default market watch id is stored for this
            ' user.
            gobjUtilityLoginDetails.DefaultMWID = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultMarketWatch, "")

            'Purpose: To fetch Timer data
            glngScripSearchTimeDelayInMilliSeconds = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInScripSearchInMW, "1000")
            ' Both delays fall back to "1000". The string is converted to the global's type on
            ' assignment, so a non-numeric stored value throws here and ends the load in the outer
            ' Catch, and every setting after it keeps its previous value.
            glngUserSearchTimeDelayInMilliSeconds = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DelayInUserSearch, "1000")

            'Purpose: Get User Search Criteria
            gblnSearchByLoginId = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLoginID, CStr(True))
            ' The flag is copied into LoginBackOfficeIdControl.User so the user-search control and
            ' the global use the same criteria. The first-name and last-name flags below are
            ' copied the same way.
            LoginBackOfficeIdControl.User.SearchByLoginId = gblnSearchByLoginId

            gblnSearchByFirstName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByFirstName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByFirstName = gblnSearchByFirstName

            gblnSearchByLastName = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SearchByLastName, CStr(True))
            LoginBackOfficeIdControl.User.SearchByLastName = gblnSearchByLastName

            ' The string default "20000" is converted to the count global on assignment.
            glngMaxUserCollCount = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MaxCacheUserCollectionCount, CStr(20000))
            'end: User Search

            'implied volatility subwindow settings
            gintIntrestRate = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolIntrestRate, CStr(9))
            ' The fallbacks are 9 for the interest rate and 0 for the dividend rate, both passed
            ' as strings and converted when assigned.
            gintDividentRate = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ImpVolDividentRate, CStr(0))
            'Purpose: Used to Display multiple f6 window at a time

            gblnMultipleF6Allow = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MultipleF6Allow, CStr(False))

            'Purpose: For truncating policy average price from 4 to 2.

            gblnTruncatePolicyAvgPrc = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TruncatePolicyAvgPrc, CStr(True))
            ' Stored booleans come back as strings such as "True" or "False" and are converted by
            ' the assignment to the typed global.
            gbThousandSeparator = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ThousandSeparator, CStr(False))
            ''admin msg board
            gblnShowAdminPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminPopUp, CStr(True))
            ' Defaults to False, so confirmation pop-ups stay enabled unless the user has turned
            ' them off.
            gblnDisableConfirmationPopUp = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableConfirmationPopUp, CStr(False))
            'end admin msg board
            'Purpose: Retains the client name, clientcode in buysell control
            OrderEntry.BuySellControl.RETAIN_CLIENT = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainClient, CStr(False)))
            ' The quick order entry form gets the same value, so both order-entry surfaces either
            ' keep or clear the client together.
            frmQuoteOrderEntry.RETAIN_CLIENT = OrderEntry.BuySellControl.RETAIN_CLIENT
            'Purpose: Stores Accounts in buy sell control
            gstrRptAccountPrefix = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ReportAccountPrefix, "")
            ' The same prefix goes to the back-office control, so account lookups there use the
            ' value stored in gstrRptAccountPrefix.
            LoginBackOfficeIdControl.BackOffice.AccountPrefix = gstrRptAccountPrefix

            'Purpose: Refresh books on receiving broadcast response 
            gblnRefreshBooksOnBroadcast = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshBooksOnBroadcast, CStr(False))

            'Purpose: Gets option for refreshing mtm in net position window
            gblnRefreshMTM = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RefreshMTMInNetPostion, CStr(False))

            'Purpose: Show Online MTM/Realized PL
            gblnOnlineMTMPL = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOnlineMTMPL, CStr(False))

            ''temporary: No need of Online MTM
            gblnOnlineMTMPL = False


            'Purpose: Show Compact Indices
            gblnFloatingIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FloatingIndices, CStr(False))

            'Purpose: show admin, order, trade messages 
            gblnShowAdminOrderTradeMessages = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAdminOrderTradeMessage, CStr(False))

            'Purpose: decimal places in mbp and mw
            gintHighlightedDecInMBPMW = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.HighlightedDecimal, CStr(2))
            ' Both decimal counts default to "2" and are read separately, so each can be set on
            ' its own.
            gintBSECOMMDecInMBPMW = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BSECOMMDecimal, CStr(2))
            'end decimal places

            'Display Selected Contract In Add Option 
            gblnDisplaySelectedContractInAdd = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisplaySelectedContractInAdd, CStr(False))

            'Purpose: for client, account partial bind 
            OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AccountCode, "")

            '''''''''''''''''''''''Changes for CmonF6 window'''''''''''''''''''
            gblnDoNotCloseMWonLock = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DoNotCloseMWonLock, CStr(False)))
            '''END '''''''''''''''''''''' Changes for CmonF6 window'''''''''''
            gblnSaveWindowLocationAndState = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SaveWindowLocationAndState, CStr(False)))
            ' Unlike most flags here, this one defaults to True, so the warning shows unless the
            ' user has stored False.
            gblnShowDownloadScriptsWarningOnLogin = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowDownloadScriptsWarningOnLogin, CStr(True)))

            'Change Arbitrage-Parameters
            gstrArbitrageOrderPriceType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderPriceType, General.ARBITRAGE_ORDERPRICE_TYPE_LTP)
            ' The price type and volume type fall back to constants from General rather than to
            ' literal strings.
            gstrArbitrageOrderVolumeType = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeType, General.ARBITRAGE_ORDERVOLUME_TYPE_FIXED)
            ' The volume value defaults to an empty string, and no numeric check is made on it
            ' here.
            gstrArbitrageOrderVolumeValue = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ArbitrageOrderVolumeValue, "")

            gblnShowOrderDetails = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowOrderDetails, CStr(False)))
            ' The fallback "Quantity" is stored as a plain string naming the order control that
            ' gets focus.
            gstrSetFocusOnControl = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusOnOrderControl, "Quantity")
            gblnShowSingleLineBroadCast = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSingleLineBroadCast, CStr(False)))
            ' Read independently of gblnShowSingleLineBroadCast. Nothing here ties the two flags
            ' together.
            gblnSetSingleLineFontonly = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetSingleLineFontColourOnly, CStr(False)))

            'auto show msg board
            gblnShowExchangeMesages = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowExchangeMesages, CStr(False)))

            ' If changefontstring is not Nothing after this call, it overrides the stored font.
            ' The stored SelectedInteractiveMessageFont value, or its constant default, is used
            ' only when changefontstring is Nothing.
            frmMDI.readMsgBoardFontFileString()
            If changefontstring IsNot Nothing Then
                gobjInteractiveMessageFont = changefontstring
            Else
                gobjInteractiveMessageFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedInteractiveMessageFont, Constants.General.INTERACTIVE_FONT)
            End If
            'end auto show msg board

            gobjIndicesFont = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SelectedIndicesFont, Constants.General.INDICES_FONT)


            'MBP colors
            gstrBUYConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYConfirmMsgColor, Constants.General.BUYConfirmMsgColor)
            ' The message colours fall back to the matching Constants.General values, so a user
            ' with no stored colour gets the shared default.
            gstrSELLConfirmMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLConfirmMsgColor, Constants.General.SELLConfirmMsgColor)

            ' Trade-message colours are read the same way as the confirmation colours, with
            ' separate buy and sell keys.
            gstrBUYTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BUYTradeMsgColor, Constants.General.BUYTradeMsgColor)
            gstrSELLTradeMsgColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SELLTradeMsgColor, Constants.General.SELLTradeMsgColor)

            ' The MBP foreground colours have their own keys and defaults, independent of the
            ' message colours above.
            gobjMBPBuyForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyFOREColor, Constants.General.MBPBUYColor)
            gobjMBPSellForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellFOREColor, Constants.General.MBPSELLColor)

            ' The background colours also fall back to their own constants.
            gobjMBPBuyBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPBuyBackGroundColor, Constants.General.MBPBUYBackGroundColor)
            gobjMBPSellBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPSellBackGroundColor, Constants.General.MBPSELLBackGroundColor)

            ''start time msgs
            gblnTimeInStatusStripDefault = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripDefault, CStr(True)))
            ' Defaults to True, so the client master is downloaded at login unless the user has
            ' switched it off.
            gblnDownloadClientMasterOnLogin = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadClientMasterOnLogin, CStr(True)))
            ' An empty-string default leaves the foreground colour unset when none is stored.
            gstrTimeInStatusStripForeColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripForeGroundColor, "")
            ' The background colour is read the same way, with an empty fallback.
            gstrTimeInStatusStripBackColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TimeInStatusStripBackGroundColor, "")
            ''end start time msgs

            'RC-71: Multilogin>blank backoffice id>commcode not updating in F6,Trd upd,ordBkAmndnt
            gblnSetBlankBankOfficeId = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SetBlankBackOfficeId, CStr(False)))

            ' This one flag drives the colour switch of three different list types below.
            gblnUSEColorReports = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.UseColoredReports, CStr(False)))

            ' USE_COLORS is set on the class rather than on an instance, so every InheritedList
            ' follows the setting from now on, and InheritedVirtualListfast and ObjectListView are
            ' set to the same value.
            InheritedList.InheritedList.USE_COLORS = gblnUSEColorReports
            InheritedList.InheritedVirtualListfast.USE_COLORS = gblnUSEColorReports
            FasTradeListview.ObjectListView.UseColor = gblnUSEColorReports

            'ObjectAlwaysOpen
            'Purpose: When Broacast, if object currently doesnt exists and setting is to open
            gblnAlwaysOpenAllInNetPos = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInNetPos, CStr(0)))


            ' These defaults are numeric strings. CBool("0") gives False and CBool("1") gives
            ' True, so a key may be stored either as "True"/"False" or as "0"/"1".
            gblnAlwaysOpenAllInOrdEntry = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AlwaysOpenAllInOrdEntry, CStr(0)))
            gbln6LakhSeriesAlert = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.SixLakhSeriesAlert, CStr(0)))
            gblnScripCode5LakhPrefix = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ScripCode5LakhPrefix, CStr(0)))
            ' The fallback "1" converts to True, so this option and CloseOnSubmit are on when
            ' nothing is stored.
            gblnOADefFocusNo = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OADefFocusNo, CStr(1)))
            gblnCloseOnSubmit = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.CloseOnSubmit, CStr(1)))
            'Enable DPR checks
            gblnEnableDPRCheck = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.EnableDPRCheck, CStr(0)))

            'Beep on reject Feature
            gblnBeepOnReject = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnReject, CStr(0)))

            'If Books Own On F3 is on, Then Order book from BOLT will not get downloaded in Broadcast
            glbIsOrdBookOwnOnF3 = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrdBkOwnOnF3, CStr(0)))
            ' Defaults to "0", that is False, like the matching order-book flag above.
            glbIsTrdBookOwnOnF8 = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsTrdBkOwnOnF8, CStr(0)))

            'AUCTION DEFAULT PRO/CLI SETTINGS
            glbDefProInAuction = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDefProInAuction, CStr(1)))

            'ADMIN FILTER TIMEOUT SETTINGS
            glintFilterTimeout = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FilterTimeOutSetting, CStr(200)))

            ' Both open-time flags use numeric-string defaults: "0" (False) for a blank quantity
            ' and "1" (True) for a disabled symbol.
            glbOrderQtyBlnkOnOpen = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsOrderQtyBlnkOnOpen, CStr(0)))
            glbSymDisableInOrdEntry = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.IsDisableSymInOrdEntry, CStr(1)))
            ' The expected format is "fontName,size,styleCode". An empty value leaves the list
            ' fonts unchanged.
            gstrListViewColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ListViewColor, "")

            ' Read before the font is parsed, so a font parse that fails does not affect this
            ' flag.
            gblnRetainLastOrdDetailsOnSubmit = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RetainLastOrdDetailsOnSubmit, CStr(0)))
            ' Whitespace-only values are skipped along with empty ones.
            If Not String.IsNullOrWhiteSpace(gstrListViewColor) Then
                ' Split on commas only, so a font name that contains a comma produces more than
                ' three parts and the value is ignored.
                Dim splitColor As String() = gstrListViewColor.Split(",")
                ' For example, "Arial,9,1" gives three parts and produces a 9pt Arial Bold font.
                ' Any other number of parts leaves the fonts unchanged.
                If splitColor.Length = 3 Then
                    Dim FontStyle As System.Drawing.FontStyle = FontStyle.Regular

                    ' Only the single codes 1, 2, 4 and 8 are matched. A combined code such as 3
                    ' matches none of them and leaves the style Regular. CDbl runs outside the
                    ' inner Try, so a non-numeric style code ends the whole load in the outer
                    ' Catch.
                    If CDbl(splitColor(2)) = 1 Then
                        ' Regular has the value 0, so adding Bold gives exactly Bold.
                        FontStyle += FontStyle.Bold
                    ElseIf CDbl(splitColor(2)) = 2 Then
                        FontStyle += FontStyle.Italic
                    ElseIf CDbl(splitColor(2)) = 4 Then
                        FontStyle += FontStyle.Strikeout
                    ElseIf CDbl(splitColor(2)) = 8 Then
                        FontStyle += FontStyle.Underline
                    End If

                    ' If the Font constructor or CSng on the size fails, the error is swallowed
                    ' here. The list fonts keep their previous values and the rest of the settings
                    ' are still read.
                    Try
                        InheritedList.InheritedList.ListViewFont = New System.Drawing.Font(splitColor(0), CSng(splitColor(1)), FontStyle)
                        ' The virtual list gets the same Font instance as InheritedList, so both
                        ' show identical text.
                        InheritedList.InheritedVirtualListfast.ListViewFont = InheritedList.InheritedList.ListViewFont
                    Catch ex As Exception
                    End Try

                End If
            End If

            ' The four freeze flags and the focus flag all default to True.
            gblnFreezeOrderKeyBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeOrderKeyBooks, CStr(True)))
            gblnFreezeTradeKeyBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeTradeKeyBooks, CStr(True)))
            gblnFreezeNetPotnBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeNetPtnKeyBooks, CStr(True)))
            gblnFreezeBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FreezeKeyBooks, CStr(True)))
            gblnFocusMWfrmBks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FocusMWfrmBks, CStr(True)))
            ' Defaults to False, unlike the Cancel All option in the order book, which defaults to
            ' True.
            gblnShowSquareOffInNetPosition = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSquareOffInNetPosition, CStr(False)))
            gblnShowCancelAllInOrderBook = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowCancelAllInOrderBook, CStr(True)))
            ' The header flag is read once and copied to frmMultiLegMW_1. The title-bar flag below
            ' is set only on frmMultiLegMW.
            frmMultiLegMW.SHOW_HEADER = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowHeader, CStr(True)))
            frmMultiLegMW_1.SHOW_HEADER = frmMultiLegMW.SHOW_HEADER
            frmMultiLegMW.SHOW_TITLE_BAR = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTitleBar, CStr(True)))


            ' A False default keeps the fast order entry panel hidden unless the user has turned
            ' it on.
            gblnShowFastOrderEntryPanel = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.FastOrderEntry, CStr(False)))


            ' The beep-on-trade and download-on-query flags both default to False.
            gblnBeepOnTrade = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrade, CStr(False)))
            gblnDownloadAllTradesOnQuery = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DownloadTradesOnQuery, CStr(False)))
            ' Defaults to True, so the row selection follows auto-refresh unless the user has
            ' turned that off.
            gblnRowSelectionChangeOnAutoRefresh = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.RowSelectionChangeOnAR, CStr(True)))

            gblnDefaultOpenSearchPanelInBooks = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultOpenSearchPanelInBooks, CStr(False)))
            ' The beep options for orders, triggers and trades are stored under separate keys, so
            ' each can be set on its own.
            gblnBeepOnOrder = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnOrder, CStr(False)))
            gblnBeepOnTrigger = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.BeepOnTrigger, CStr(False)))

            ' A shared property of the form, so it applies to the MBP windows opened afterwards.
            frmMarketByPrice.ShowConciseMBP = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPConcise, CStr(False)))
            '' ECO Start Market Depth
            frmMarketByPrice.HideGridLines = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, CStr(False)))
            ' The same MBPHideGridLines key is read for all three market-depth forms, so they
            ' always get the same value.
            frmAuctionMBP.HideGridLines = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, CStr(False)))
            frmBSEEGRAuctionMBP.HideGridLines = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.MBPHideGridLines, CStr(False)))
            '' Ticker

            TradeTickerSettings.ShowTradeTicker = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowTradeTicker, CStr(False)))
            ' The panel count defaults to "3" and is converted when assigned.
            TradeTickerSettings.NoOfPanels = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerNoOfPanels, "3")
            ' The default colours are stored as ARGB integers written as strings, taken from
            ' Color.Blue and Color.Red.
            TradeTickerSettings.BuyColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerBuyColor, Color.Blue.ToArgb().ToString)
            TradeTickerSettings.SellColor = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.TradeTickerSellColor, Color.Red.ToArgb().ToString)
            ' The ticker strip and the status strip get opposite visibility, so exactly one of
            ' them is shown.
            gfrmMDIMain.sbarTradeTicker.Visible = TradeTickerSettings.ShowTradeTicker
            gfrmMDIMain.sbarStatus.Visible = Not TradeTickerSettings.ShowTradeTicker
            ''shw symbol Color
            MultiLegMW.MWRef.ShowSymbolColor = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowSymbolColor, CStr(False)))
            ' Empty by default, meaning no default indices are stored.
            gstrDefaultIndices = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultIndices, "")
            gblnResizeMainWindow = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ResizeMainWindow, CStr(False)))

            ' Defaults to False, like the resize option just above.
            gblnAutoShowExchangeTime = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AutoShowExchangeTime, CStr(False)))


            'Purpose: For disabling netpositon refresh time on menu click
            gblnChkDisableNetposRefreshOnMenuClk = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DisableNetposRefreshOnMenuClk, CStr(False)))
            ''''Default keymap option changes
            gstrDefaultKeyMap = UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.DefaultKeymap, GetDefaultKeymappingBasedOnTitle())
            ''''
            'Purpose: For Decimal Places for AVG PRICE
            glnAvgPrcDec = CInt(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.AvgPrcDec, CStr(2)))
            'Open In Tabs/Windows.
            gblnOpenInTab = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OpenWindowsInTab, CStr(True)))
            ' GUI.Constants gets the same value, so code that reads the GUI copy agrees with this
            ' module's global.
            GUI.Constants.gblnOpenInTab = gblnOpenInTab

            'Open All In Login
            gblnOpenAllInLogin = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.OpenWindowsInLogin, CStr(False)))

            '''''' To Show FIX Add
            gblnIsFIXAddScrip = CBool(UserSettings.GetValueFromKey(gobjSQLLiteUserScreenFieldsCon, UserSettings.ShowAddScripControl, CStr(True)))

            ' FormDetails is told whether to save layouts before the cache below is refreshed or
            ' cleared.
            GUI.FormDetails.SaveWindowsLocationAndSize = gblnSaveWindowLocationAndState
            ' Window layouts are read only when saving is enabled, and only when nothing is loaded
            ' yet or the layouts in memory belong to a different user.
            If gblnSaveWindowLocationAndState Then
                ' The user's window-settings table is opened each time saving is enabled, even if
                ' the cached layouts are kept.
                UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)

                ' For example, user A logs in, the layouts load and the id is recorded as A. A
                ' later call for A with a non-empty cache reads nothing, while a call for user B
                ' fails the string comparison and reloads.
                If (GUI.FormDetails.WindowsLocationAndSize Is Nothing OrElse _
                    GUI.FormDetails.WindowsLocationAndSize.Count = 0 OrElse _
                    Not String.Equals(mstrWindowSettingsUserId, CStr(gobjUtilityLoginDetails.UserId))) Then
                    GUI.FormDetails.WindowsLocationAndSize = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    ' The id is stored as a string, matching the CStr comparison above.
                    mstrWindowSettingsUserId = CStr(gobjUtilityLoginDetails.UserId)
                End If
            Else
                ' Clearing the cache means that turning saving back on later forces a reload
                ' through the Is Nothing test.
                GUI.FormDetails.WindowsLocationAndSize = Nothing
            End If

            'Alerts Controller
            If gobjUserAlertController Is Nothing Then
                ' Created only while the controller is Nothing, so later calls keep the existing
                ' controller, hit collection and handler, and the handler is never attached twice.
                gobjUserAlertController = New UserAlertsController
                gobjUserAlertsHit = New ObservableCollection(Of UserAlertHitNotification)
                'Add to the User Alerts Hitted 
                AddHandler gobjUserAlertsHit.CollectionChanged, AddressOf AlertHitCollectionChanged

            End If

        Catch ex As Exception
            ' Only the message is logged. Settings read before the failure stay applied, and the
            ' ones after it keep their previous values.
            Logger.WriteLog("Error in GetUserSettings : " & ex.Message)

        End Try

    End Sub

End Module
