' Saves the logged-in user's preferences from public module fields and form settings into a
' per-user table reached through a shared SQLite connection. SaveUserSettings checks that a user
' is logged in, calls UserSettings.OpenTable, then writes one key after another with
' UserSettings.SetValueForKey, passing the connection and user id each time. If the window-state
' preference is on, it also writes window positions through UserWindowSettings. The two smaller
' subs write only the fit-to-column and fit-to-header flags, with no login check and no OpenTable
' call. All of them rely on gobjSQLLiteUserScreenFieldsCon and gobjUtilityLoginDetails having been
' set before they are called.
Imports Infrastructure.Interfaces
Imports Microsoft.VisualBasic.Logging
Imports Utilities.CustomHeaders
Imports Utilities.Utility

Module modMDI
    ''' <summary>
    ''' This flag and the other public fields below are read by SaveUserSettings at the moment it
    ''' runs, so a change must be made to the field before the save to be persisted.
    ''' </summary>
    Public gblnAutoShowExchangeTime As Boolean
    Public gstrDefaultKeyMap As String
    ''' <summary>
    ''' Font choices are held as strings despite the gobj prefix, and they are stored as text
    ''' without any parsing.
    ''' </summary>
    Public gobjInteractiveMessageFont As String
    Public gobjIndicesFont As String
    ''' <summary>
    ''' The confirm and trade message colours are strings. SaveUserSettings calls ToString on each
    ''' of them, so a field left as Nothing throws there, ends the save in the Catch block, and
    ''' leaves the later keys unwritten.
    ''' </summary>
    Public gstrBUYConfirmMsgColor As String
    Public gstrSELLConfirmMsgColor As String
    Public gstrBUYTradeMsgColor As String
    Public gstrSELLTradeMsgColor As String
    ''' <summary>
    ''' The market-by-price fore and back colours are also strings and have the same Nothing rule:
    ''' ToString is called on them at the MBP colour keys.
    ''' </summary>
    Public gobjMBPBuyForeColor As String
    Public gobjMBPSellForeColor As String
    Public gobjMBPBuyBackColor As String
    Public gobjMBPSellBackColor As String
    Public gblnDownloadClientMasterOnLogin As Boolean
    ''' <summary>
    ''' Written under the key UserSettings.SetBlankBackOfficeId. The field and the key are spelled
    ''' differently, so search for both when tracing this setting.
    ''' </summary>
    Public gblnSetBlankBankOfficeId As Boolean
    Public gblnChkDisableNetposRefreshOnMenuClk As Boolean
    ''' <summary>
    ''' Saved twice under UserSettings.FilterTimeOutSetting, first as the raw Integer and later as
    ''' its CStr text, for example 30 and then "30".
    ''' </summary>
    Public glintFilterTimeout As Integer
    ''' <summary>
    ''' Controls two things in SaveUserSettings: its own value is always stored as a key, and only
    ''' when it is True are window locations and sizes saved too.
    ''' </summary>
    Public gblnSaveWindowLocationAndState As Boolean
    Public gblnShowSquareOffInNetPosition As Boolean
    Public gblnShowCancelAllInOrderBook As Boolean
    Public gblnUSEColorReports As Boolean
    ''' <summary>
    ''' Passed to SetValueForKey as it stands, with no conversion, so Nothing reaches the store
    ''' unchanged instead of causing an exception here.
    ''' </summary>
    Public gstrListViewColor As String
    ''' <summary>
    ''' Every write in this module uses this one connection, which the module never opens or closes.
    ''' It must already be usable when any save method runs.
    ''' </summary>
    Friend gobjSQLLiteUserScreenFieldsCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Stored under the key UserSettings.OpenWindowsInTab through Boolean.ToString, which gives
    ''' "True" or "False".
    ''' </summary>
    Public gblnOpenInTab As Boolean

    ''' <summary>
    ''' Returns True only when every key, and the window layout if that is enabled, was written
    ''' without an exception. It returns False when no user is logged in or when any step throws.
    ''' </summary>
    Public Function SaveUserSettings() As Boolean
        ' The work runs through Task.Factory.StartNew, and .Result blocks the caller until the
        ' lambda ends. The call is therefore synchronous for the caller, even though the writes
        ' and any error message box run on a thread-pool thread.
        Return Task(Of Boolean).Factory.StartNew(Function()
                                                     Try
                                                         ' With no login details, or with a UserId equal to
                                                         ' Nothing, there is no user to key the rows by, so
                                                         ' nothing is opened or written and the method
                                                         ' returns False.
                                                         If (gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = Nothing) Then
                                                             Return False
                                                         End If
                                                         ' OpenTable runs before any SetValueForKey call, and
                                                         ' every write in this method passes the same
                                                         ' connection and user id. Moving a write above this
                                                         ' line would run it before the table has been opened
                                                         ' for the user.
                                                         Call UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                                                         ' The delay value is passed as its numeric field,
                                                         ' not as text. Here and for the other numeric keys,
                                                         ' SetValueForKey receives whatever type the global
                                                         ' field holds.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInScripSearchInMW, glngScripSearchTimeDelayInMilliSeconds)
                                                         ' CStr on a Boolean gives "True" or "False". The
                                                         ' CStr and ToString calls used on Boolean fields
                                                         ' throughout this method therefore store the same
                                                         ' text.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminPopUp, CStr(gblnShowAdminPopUp))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableConfirmationPopUp, CStr(gblnDisableConfirmationPopUp))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MultipleF6Allow, CStr(gblnMultipleF6Allow))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TruncatePolicyAvgPrc, CStr(gblnTruncatePolicyAvgPrc))
                                                         ' The thousand-separator flag goes through the same
                                                         ' CStr conversion as the Boolean keys around it.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ThousandSeparator, CStr(gbThousandSeparator))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowDownloadScriptsWarningOnLogin, CStr(gblnShowDownloadScriptsWarningOnLogin))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ReportAccountPrefix, gstrRptAccountPrefix)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshBooksOnBroadcast, CStr(gblnRefreshBooksOnBroadcast))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RefreshMTMInNetPostion, CStr(gblnRefreshMTM))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowOnlineMTMPL, CStr(gblnOnlineMTMPL))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPosition))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowCancelAllInOrderBook, CStr(gblnShowCancelAllInOrderBook))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FloatingIndices, CStr(gblnFloatingIndices))
                                                         ' If a write fails partway through, the keys already
                                                         ' written above stay as they were set. Nothing in
                                                         ' this method rolls them back.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAdminOrderTradeMessage, CStr(gblnShowAdminOrderTradeMessages)) '''''Added line for kickout administration in order
                                                         ' ToString turns the BSE commodity decimal count
                                                         ' into its decimal text, for example 4 becomes "4".
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BSECOMMDecimal, gintBSECOMMDecInMBPMW.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DelayInUserSearch, glngUserSearchTimeDelayInMilliSeconds)
                                                         ' This is the first of two writes to
                                                         ' FilterTimeOutSetting in this method. The second,
                                                         ' further down, uses the same field converted with
                                                         ' CStr.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FilterTimeOutSetting, glintFilterTimeout)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLoginID, CStr(gblnSearchByLoginId))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByFirstName, CStr(gblnSearchByFirstName))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SearchByLastName, CStr(gblnSearchByLastName))
                                                         ' The maximum cached user count and the two
                                                         ' implied-volatility rates below are passed as raw
                                                         ' values, like the delays above.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MaxCacheUserCollectionCount, glngMaxUserCollCount)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolIntrestRate, gintIntrestRate)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ImpVolDividentRate, gintDividentRate)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisplaySelectedContractInAdd, CStr(gblnDisplaySelectedContractInAdd))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DoNotCloseMWonLock, CStr(gblnDoNotCloseMWonLock))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SaveWindowLocationAndState, CStr(gblnSaveWindowLocationAndState))
                                                         ' The key name reads SetBlankBackOfficeId, while the
                                                         ' field reads gblnSetBlankBankOfficeId. Both names
                                                         ' are used as they stand.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetBlankBackOfficeId, CStr(gblnSetBlankBankOfficeId))
                                                         ' The three arbitrage order settings are strings
                                                         ' passed through unchanged.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSingleLineBroadCast, CStr(gblnShowSingleLineBroadCast))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SetSingleLineFontColourOnly, CStr(gblnSetSingleLineFontonly))
                                                         ' Boolean.ToString and CStr give identical text, so
                                                         ' this key is stored in the same form as its
                                                         ' neighbours.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowExchangeMesages, gblnShowExchangeMesages.ToString())
                                                         ' Convert.ToString on a String returns the same
                                                         ' reference, so a Nothing font is passed on without
                                                         ' an exception here. The next line calls ToString
                                                         ' instead and would throw on Nothing.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedInteractiveMessageFont, Convert.ToString(gobjInteractiveMessageFont))
                                                         ' The indices font and the colour strings that
                                                         ' follow use the instance ToString, so each of them
                                                         ' must be non-Nothing for the save to get past it.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SelectedIndicesFont, gobjIndicesFont.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString())
                                                         ' Depth buy and sell colours are written as four
                                                         ' separate keys: fore and background for each side.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellFOREColor, gobjMBPSellForeColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString())
                                                         ' The status-strip time flag and its two colour
                                                         ' strings are written together, and the colours
                                                         ' again need to be non-Nothing because of ToString.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripDefault, gblnTimeInStatusStripDefault.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString())
                                                         ' From here on the Boolean login, beep and book
                                                         ' behaviour flags are stored as "True" or "False"
                                                         ' through ToString.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrade, gblnBeepOnTrade.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DownloadTradesOnQuery, gblnDownloadAllTradesOnQuery.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RowSelectionChangeOnAR, gblnRowSelectionChangeOnAutoRefresh.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooks.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnOrder, gblnBeepOnOrder.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FastOrderEntry, gblnShowFastOrderEntryPanel.ToString())

                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnTrigger, gblnBeepOnTrigger.ToString())

                                                         ' These values come from members of the multi-leg
                                                         ' market watch form type rather than from module
                                                         ' fields, so the form's current settings are what
                                                         ' get persisted.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowHeader, CStr(frmMultiLegMW_1.SHOW_HEADER))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTitleBar, CStr(frmMultiLegMW_1.SHOW_TITLE_BAR))

                                                         ' The concise-view and hide-gridlines settings are
                                                         ' read from frmMarketByPrice as it stands at save
                                                         ' time.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
                                                         ' The trade ticker settings come from
                                                         ' TradeTickerSettings. Its panel count and colours
                                                         ' are passed without conversion.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString())
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.TradeTickerSellColor, TradeTickerSettings.SellColor)

                                                         ' This value is read through MultiLegMW.MWRef. If
                                                         ' that reference is Nothing, the line throws, the
                                                         ' Catch block runs and the remaining keys are
                                                         ' skipped.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowSymbolColor, CStr(MultiLegMW.MWRef.ShowSymbolColor))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.UseColoredReports, CStr(gblnUSEColorReports))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ListViewColor, gstrListViewColor)

                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeOrderKeyBooks, CStr(gblnFreezeOrderKeyBooks))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeTradeKeyBooks, CStr(gblnFreezeTradeKeyBooks))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeNetPtnKeyBooks, CStr(gblnFreezeNetPotnBooks))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FreezeKeyBooks, CStr(gblnFreezeBooks))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FocusMWfrmBks, CStr(gblnFocusMWfrmBks))
                                                         ' This is the second write to FilterTimeOutSetting,
                                                         ' now as CStr text, for example "30". Whatever
                                                         ' SetValueForKey keeps for a repeated key is what
                                                         ' this write leaves.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FilterTimeOutSetting, CStr(glintFilterTimeout))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ResizeMainWindow, CStr(gblnResizeMainWindow))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AutoShowExchangeTime, CStr(gblnAutoShowExchangeTime))
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DisableNetposRefreshOnMenuClk, CStr(gblnChkDisableNetposRefreshOnMenuClk))
                                                         ' The default key map string is passed unchanged.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)
                                                         ' The default indices value is whatever
                                                         ' gfrmMDIMain.GetIndicesByTag returns. It is
                                                         ' computed during the save and on the worker thread,
                                                         ' not cached in a module field.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.DefaultIndices, gfrmMDIMain.GetIndicesByTag)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OpenWindowsInTab, gblnOpenInTab.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OpenWindowsInLogin, gblnOpenAllInLogin.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.BeepOnReject, gblnBeepOnReject.ToString)
                                                         ' The six-lakh series alert and the five-lakh prefix
                                                         ' flags are stored through ToString like the other
                                                         ' Booleans.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.SixLakhSeriesAlert, gbln6LakhSeriesAlert.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ScripCode5LakhPrefix, gblnScripCode5LakhPrefix.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.OADefFocusNo, gblnOADefFocusNo.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.CloseOnSubmit, gblnCloseOnSubmit.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.EnableDPRCheck, gblnEnableDPRCheck.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysOpenAllInOrdEntry, gblnAlwaysOpenAllInOrdEntry.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AlwaysOpenAllInNetPos, gblnAlwaysOpenAllInNetPos.ToString)
                                                         ' The three gl-prefixed order-book, trade-book and
                                                         ' auction flags use ToString as well.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsOrdBkOwnOnF3, glbIsOrdBookOwnOnF3.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsTrdBkOwnOnF8, glbIsTrdBookOwnOnF8.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsDefProInAuction, glbDefProInAuction.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsDisableSymInOrdEntry, glbSymDisableInOrdEntry.ToString)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.IsOrderQtyBlnkOnOpen, glbOrderQtyBlnkOnOpen.ToString)
                                                         ' The average-price decimal count is passed as its
                                                         ' raw field value.
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.AvgPrcDec, glnAvgPrcDec)
                                                         Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.RetainLastOrdDetailsOnSubmit, gblnRetainLastOrdDetailsOnSubmit.ToString)

                                                         ' Window geometry is saved only when the user has
                                                         ' turned it on. The flag itself was already stored
                                                         ' above, whatever its value.
                                                         If gblnSaveWindowLocationAndState Then
                                                             ' The window table is opened for the same user
                                                             ' before the layout is written, in the same order as
                                                             ' the settings table above.
                                                             Call UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                                                             ' Window positions and sizes are taken from
                                                             ' GUI.FormDetails.WindowsLocationAndSize at the
                                                             ' moment of saving.
                                                             Call UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
                                                         Else
                                                         End If

                                                         ' This is reached only after every write above has
                                                         ' returned without throwing.
                                                         Return True
                                                     Catch ex As Exception

                                                         ' This StackTrace is built here, so it records the
                                                         ' stack of the Catch block. The caught exception,
                                                         ' with its message and its own stack, is written to
                                                         ' the log but is not part of the message box.
                                                         Dim objTrace As New StackTrace
                                                         Call Infrastructure.Logger.WriteLog("Error in SaveUserSettings " & ex.ToString() & vbCrLf & objTrace.ToString)
                                                         ' The trace of the Catch block is shown to the
                                                         ' user. The method still returns False afterwards.
                                                         MessageBox.Show("Some Thing Nasty Happened " & vbCrLf & " Stack Trace : - " & objTrace.ToString)
                                                     End Try

                                                     ' Reached only from the Catch block, because both
                                                     ' other paths return from inside the Try. The caller
                                                     ' of SaveUserSettings gets False only after the
                                                     ' message box has been closed, since .Result waits
                                                     ' for this lambda.
                                                     Return False
                                                 End Function).Result
    End Function

    ''' <summary>
    ''' Writes the two fit-to-column and fit-to-header flags on the caller's thread. It does not
    ''' check gobjUtilityLoginDetails, so a Nothing login object throws NullReferenceException
    ''' straight to the caller.
    ''' </summary>
    Public Sub SaveMarginsSizeToFit()
        ' No OpenTable call is made here, so this relies on the user's settings table already
        ' being available on the shared connection.
        Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToColumn, gblnFitToColumn.ToString)
        Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToHeaderData, gblnFitToHeaderData.ToString)
    End Sub

    ''' <summary>
    ''' Does the same job as SaveMarginsSizeToFit for the all-window variants, with the same lack of
    ''' a login check and of an OpenTable call.
    ''' </summary>
    Public Sub SaveMarginsSizeToFitAll()
        ' The All flags are written to their own keys, FitToColumnAll and FitToHeaderDataAll, and
        ' so are stored separately from the single-window pair.
        Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToColumnAll, gblnFitToColumnAll.ToString)
        Call UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.FitToHeaderDataAll, gblnFitToHeaderDataAll.ToString)
    End Sub

End Module
