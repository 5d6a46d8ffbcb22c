' Copies the logged-in user's preferences from global variables into settings stores: a server
' store reached through UserSettingsSQL and UserWindowSettingsSQL, and a local store reached
' through UserSettings and UserWindowSettings. The per-user save methods stop when there are no
' login details or the user id is ZERO. Otherwise they open the needed table when its connection
' is missing or closed, then write key/value pairs under that user id. In the add-scrip and window
' saves, the gblnZALROROSelf and gblnZALROROAll flags decide which store is used. The two
' global-level saves write three back-colour flags under user id 0 with no login check, and
' InitializeAdminJunior fills the shared login-details object with sub-user, client and broker
' lists.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Management
Imports Microsoft.Win32
Imports LoginBackOfficeIdControl
Imports System.Web
Imports System.Reflection
Imports GettingDataForStocksAndIndicesList
Imports Constants
Imports Constants.General
Imports Portfolio
Imports Infrastructure

#End Region

Partial Module modMDI

    ''' <summary>
    ''' Writes every server-side preference and returns True only when all writes finish without an
    ''' exception. It returns False when there is no login or on any exception, and this method does
    ''' not undo keys it wrote before the failure.
    ''' </summary>
    Public Function SaveUserSettingsSQL() As Boolean
        Try
            ' Without a login object or with a user id of ZERO there is no owner for the rows, so
            ' nothing is written and the result is False.
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = ZERO Then
                Return False
            End If

            ' A connection that is already open is reused as is; the table is opened only when the
            ' connection object is absent or its state is Closed.
            If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If

            ' A blank default exchange, for example "  ", is replaced by the NSE exchange string
            ' before saving. A Nothing value throws on Trim, which the catch turns into False
            ' before any key is written.
            If gstrDefaultExchange.Trim.Length <= ZERO Then
                gstrDefaultExchange = gobjUtilityEMS.GetExchangeString(EX_NSE_VALUE)
            End If

            ' Values reach SetValueForKey in mixed forms: some are raw strings, numbers or
            ' booleans, and others are already converted with ToString. Turning the raw ones into
            ' stored values is left to SetValueForKey.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarket, gstrDefaultExchange)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultMarketWatch, gobjUtilityLoginDetails.DefaultMWID)


            ' Both search delays are stored in the milliseconds held by the globals, with no
            ' conversion here.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInScripSearchInMW, glngScripSearchTimeDelayInMilliSeconds)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DelayInUserSearch, glngUserSearchTimeDelayInMilliSeconds)

            ' The search-by flags and the cache limit are stored together. The same
            ' glngMaxUserCollCount is later copied by InitializeAdminJunior into
            ' BackOffice.AllowedMaxUsers.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLoginID, gblnSearchByLoginId)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByFirstName, gblnSearchByFirstName)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SearchByLastName, gblnSearchByLastName)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MaxCacheUserCollectionCount, glngMaxUserCollCount)

            ' The interest and dividend rates used for implied volatility are stored as the
            ' integers held in the globals.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolIntrestRate, gintIntrestRate)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ImpVolDividentRate, gintDividentRate)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminPopUp, gblnShowAdminPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TruncatePolicyAvgPrc, gblnTruncatePolicyAvgPrc.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ThousandSeparator, gbThousandSeparator.ToString)
            UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MultipleF6Allow, gblnMultipleF6Allow.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableConfirmationPopUp, gblnDisableConfirmationPopUp.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLogin.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ReportAccountPrefix, gstrRptAccountPrefix)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcast.ToString)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RefreshMTMInNetPostion, gblnRefreshMTM.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOnlineMTMPL, gblnOnlineMTMPL.ToString)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FilterTimeOutSetting, glintFilterTimeout)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FloatingIndices, gblnFloatingIndices.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessages.ToString)
            ' Both decimal counts are saved as the text form of the integers.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.HighlightedDecimal, gintHighlightedDecInMBPMW.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BSECOMMDecimal, gintBSECOMMDecInMBPMW.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAdd.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DoNotCloseMWonLock, gblnDoNotCloseMWonLock.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SaveWindowLocationAndState, gblnSaveWindowLocationAndState.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderPriceType, gstrArbitrageOrderPriceType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeType)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValue)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowOrderDetails, gblnShowOrderDetails.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSingleLineBroadCast, gblnShowSingleLineBroadCast.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SetSingleLineFontColourOnly, gblnSetSingleLineFontonly.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowExchangeMesages, gblnShowExchangeMesages.ToString())
            ' Both font settings are saved as the string returned by ToString on the font objects.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedInteractiveMessageFont, gobjInteractiveMessageFont.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SelectedIndicesFont, gobjIndicesFont.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYConfirmMsgColor, gstrBUYConfirmMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLConfirmMsgColor, gstrSELLConfirmMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BUYTradeMsgColor, gstrBUYTradeMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.SELLTradeMsgColor, gstrSELLTradeMsgColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyFOREColor, gobjMBPBuyForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellFOREColor, gobjMBPSellForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPBuyBackGroundColor, gobjMBPBuyBackColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPSellBackGroundColor, gobjMBPSellBackColor.ToString())
            ' The saved account code is the back-office id of the previous order, read from a
            ' shared member of OrderEntry.BuySellControl rather than from a global of this module.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AccountCode, OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripDefault, gblnTimeInStatusStripDefault.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackColor.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLogin.ToString())


            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrade, gblnBeepOnTrade.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DownloadTradesOnQuery, gblnDownloadAllTradesOnQuery.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.RowSelectionChangeOnAR, gblnRowSelectionChangeOnAutoRefresh.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooks.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FastOrderEntry, gblnShowFastOrderEntryPanel.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnReject, gblnBeepOnReject.ToString())

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnOrder, gblnBeepOnOrder.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.BeepOnTrigger, gblnBeepOnTrigger.ToString())

            ' Header and title-bar visibility come from shared members of frmMultiLegMW_1, so the
            ' saved values are whatever those members hold when this method runs.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowHeader, frmMultiLegMW_1.SHOW_HEADER)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTitleBar, frmMultiLegMW_1.SHOW_TITLE_BAR)

            ' The concise and grid-line flags for market by price are read from shared members of
            ' frmMarketByPrice.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPConcise, frmMarketByPrice.ShowConciseMBP)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.MBPHideGridLines, frmMarketByPrice.HideGridLines)
            ' The trade ticker values come from TradeTickerSettings, and only ShowTradeTicker is
            ' converted to text first.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.TradeTickerSellColor, TradeTickerSettings.SellColor)
            ' MultiLegMW.MWRef is dereferenced here. If it is Nothing the call throws, the
            ' remaining keys are not written, and the method returns False.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSymbolColor, MultiLegMW.MWRef.ShowSymbolColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.UseColoredReports, gblnUSEColorReports)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ListViewFont, gstrListViewColor)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeOrderKeyBooks, gblnFreezeOrderKeyBooks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeTradeKeyBooks, gblnFreezeTradeKeyBooks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeNetPtnKeyBooks, gblnFreezeNetPotnBooks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FreezeKeyBooks, gblnFreezeBooks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.FocusMWfrmBks, gblnFocusMWfrmBks)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowSquareOffInNetPosition, gblnShowSquareOffInNetPosition)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ShowCancelAllInOrderBook, gblnShowCancelAllInOrderBook)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.ResizeMainWindow, gblnResizeMainWindow)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AutoShowExchangeTime, gblnAutoShowExchangeTime)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DisableNetposRefreshOnMenuClk, gblnChkDisableNetposRefreshOnMenuClk)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeyMap)

            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.AvgPrcDec, glnAvgPrcDec)
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.OpenWindowsInTab, gblnOpenInTab.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.OpenWindowsInLogin, gblnOpenAllInLogin.ToString())
            ' The default indices come from the main MDI form through GetIndicesByTag. gfrmMDIMain
            ' must exist by now, or the exception path returns False.
            UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettingsSQL.DefaultIndices, gfrmMDIMain.GetIndicesByTag)

            ' True is reached only after the last key has been written.
            Return True
        Catch ex As Exception
            ' Only the exception message is logged, not its stack.
            Logger.WriteLog("Error in SaveUserSettingsSQL : " & ex.Message)
        End Try
        ' This line is reached only through the catch, so it gives False for any exception raised
        ' in the body.
        Return False
    End Function

    ''' <summary>
    ''' Saves only the add-scrip control flag. The local store is used whenever either gblnZALROROSelf
    ''' or gblnZALROROAll is False, and the server store only when both are True. The local table is
    ''' opened on every call, but the server table only when its connection is missing or closed.
    ''' </summary>
    Public Sub saveshowaddscrip()
        ' The outer Try has an empty Catch. Any exception raised inside the inner handler, by the
        ' logging or the message box, is discarded, and the method returns normally.
        Try
            Try
                ' With no login or a zero user id the method leaves before either store is
                ' touched.
                If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = ZERO Then
                    Exit Sub
                End If

                If gblnZALROROSelf = False OrElse gblnZALROROAll = False Then
                    UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    UserSettings.SetValueForKey(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId, UserSettings.ShowAddScripControl, gblnIsFIXAddScrip.ToString())
                Else
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If

                    UserSettingsSQL.SetValueForKey(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId, UserSettings.ShowAddScripControl, gblnIsFIXAddScrip.ToString())

                End If
            Catch ex As Exception
                ' The trace is captured at this catch point; the exception, with its message and
                ' its own stack, is logged before it.
                Dim strStack As New System.Diagnostics.StackTrace
                Logger.WriteLog("Error in SaveUserSettings " & ex.ToString() & vbNewLine & strStack.ToString())
                ' The message box shows only the trace captured at the catch; the exception text
                ' itself goes only to the log.
                MessageBox.Show("Some Thing Nasty Happened " & vbNewLine & " Stack Trace : - " & strStack.ToString())
            End Try
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Saves window positions and sizes when the user has enabled that option. The server store is
    ''' used when either gblnZALROROSelf or gblnZALROROAll is True. With exactly one flag set, this method
    ''' writes to the server while saveshowaddscrip writes to the local store.
    ''' </summary>
    Public Sub saveWindowLocations()
        ' The empty Catch swallows every exception, so a failed save leaves no log entry and gives
        ' the caller no signal.
        Try
            If gobjUtilityLoginDetails Is Nothing OrElse gobjUtilityLoginDetails.UserId = ZERO Then
                Exit Sub
            End If
            If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then
                ' When the user has turned the option off, nothing is saved; the local branch
                ' below makes the same check.
                If gblnSaveWindowLocationAndState = True Then
                    ' On the server connection the settings table is opened first, and only when
                    ' the connection is missing or closed. The window table is opened on every
                    ' call after that.
                    If gobjUserScreenFieldsConn Is Nothing OrElse gobjUserScreenFieldsConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    End If

                    UserWindowSettingsSQL.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                    ' The window data comes from GUI.FormDetails.WindowsLocationAndSize, and the
                    ' same third argument, True, is passed in both branches.
                    UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            Else
                If gblnSaveWindowLocationAndState = True Then
                    ' The local branch follows the same order as the server one: open the settings
                    ' table if needed, always open the window table, then save.
                    If gobjSQLLiteUserScreenFieldsCon Is Nothing OrElse gobjSQLLiteUserScreenFieldsCon.State = ConnectionState.Closed Then
                        UserSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    End If

                    UserWindowSettings.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                    UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the three back-colour flags to the local global table under user id 0, which is not
    ''' tied to a logged-in user. Unlike the per-user saves it has no login check and no Try, so an
    ''' exception reaches the caller.
    ''' </summary>
    Public Sub SaveOnGlobalLevel()

        ' The global table is opened on every call, whatever the state of the connection.
        UserSettings.OpenGlobalTable(gobjGlobalUserScreeFieldsConnection)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowButtonBackColor, gblnShowButtonBackColor)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowTabBackColor, gblnShowTabBackColor)
        UserSettings.SetValueForKey(gobjGlobalUserScreeFieldsConnection, 0, UserSettings.ShowFormBackColor, gblnShowFormBackColor)

    End Sub
    ''' <summary>
    ''' Writes the same three flags under user id 0 through the server global connection. It also
    ''' has no Try, so a failed open or write throws to the caller.
    ''' </summary>
    Public Sub SaveOnGlobalLevelSQL()

        UserSettingsSQL.OpenGlobalTable(gobjSQLGlobalUserScreensConn)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowButtonBackColor, gblnShowButtonBackColor)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowTabBackColor, gblnShowTabBackColor)
        UserSettingsSQL.SetValueForKey(gobjSQLGlobalUserScreensConn, 0, UserSettings.ShowFormBackColor, gblnShowFormBackColor)

    End Sub


    ''' <summary>
    ''' Loads the admin's sub-users, institutional clients and DMA broker codes into the login
    ''' details, then shares that object with User and ZALRORO.User. Errors are logged and leave the
    ''' fields set so far in place.
    ''' </summary>
    Public Sub InitializeAdminJunior()

        ' The object is created before the Try, so a failure in the constructor is not caught by
        ' this method.
        Dim oUser As New ZALRORO.User

        Try

            ' The allowed cap comes from the saved cache limit and the total from the user file;
            ' the next check compares the two.
            BackOffice.AllowedMaxUsers = glngMaxUserCollCount
            BackOffice.TotalUserCount = ZALRORO.User.GetMAXUserCountInUserFile

            User.MaxUsersInDropDown = glngMaxUserInDropDown

            ' The full user collection is loaded only when the cap is at least the total. For
            ' example, a cap of 5000 with 4200 users loads it, while a cap of 1000 with 4200 users
            ' skips it.
            If BackOffice.AllowedMaxUsers >= BackOffice.TotalUserCount Then
                User.InitializeUserCollection()
            End If

            Dim blnIsMoreUserId As Boolean = oUser.CheckForUsersWithOwnerId


            Dim lstUserLoginIds As ArrayList = oUser.SubUsersLoginIds
            Dim lstLoginIds As ArrayList = oUser.SubUsersLoginIds
            Dim lstSubUserDetailsForSearch As ArrayList = oUser.SubUserDetailsForSmartSearch

            Dim lstSubUsers As ArrayList = oUser.SubUsersIds
            Dim lstInstiClients As ArrayList = oUser.InstitutionalClients

            ' An admin whose only sub-user is themselves counts as having none. One entry equal to
            ' the admin's login id gives HasSubUsers False and a count of 0, while two entries
            ' give True and 2. A Nothing or empty list also gives False and 0.
            If Not lstSubUsers Is Nothing AndAlso lstSubUsers.Count > ZERO Then
                ' lstLoginIds is indexed on the strength of lstSubUsers having one entry. If the
                ' login-id list is empty this throws, and the catch leaves the rest of the fields
                ' unset.
                If (lstSubUsers.Count = ONE AndAlso gobjUtilityLoginDetails.UserLoginId = lstLoginIds(ZERO)) Then
                    gobjUtilityLoginDetails.HasSubUsers = False
                    gobjUtilityLoginDetails.NumberOfSubUsers = ZERO
                Else
                    gobjUtilityLoginDetails.HasSubUsers = True
                    gobjUtilityLoginDetails.NumberOfSubUsers = lstSubUsers.Count
                End If
            Else
                gobjUtilityLoginDetails.HasSubUsers = False
                gobjUtilityLoginDetails.NumberOfSubUsers = ZERO
            End If
            ' The arrays are built after the flags are set. If lstSubUsers is Nothing, its ToArray
            ' call two lines down throws, leaving the back-office and login-id arrays assigned and
            ' the later fields untouched.
            gobjUtilityLoginDetails.SubUserBackOfficeIds = lstUserLoginIds.ToArray(GetType(String))
            gobjUtilityLoginDetails.SubUserLoginIds = lstLoginIds.ToArray(GetType(String))
            gobjUtilityLoginDetails.SubUserIds = lstSubUsers.ToArray(GetType(String))
            ' ArrayList.ToArray with a type throws InvalidCastException if any element is not a
            ' Utilities.UserDetails, which stops the remaining assignments.
            gobjUtilityLoginDetails.SubUserDetailsForSmartSearch = lstSubUserDetailsForSearch.ToArray(GetType(Utilities.UserDetails))
            gobjUtilityLoginDetails.InstitutionalClients = lstInstiClients.ToArray(GetType(Utilities.UserDetails))
            ' The broker lookup gets the login id trimmed and upper-cased, so case and surrounding
            ' spaces in the stored id do not change the key.
            gobjUtilityLoginDetails.DMA_Brokers = User.GetDistinctBrokerCodesForDMAUser(gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper())
            ' Both classes get the same object reference, so later changes to
            ' gobjUtilityLoginDetails are visible through User.LoginDetails and
            ' ZALRORO.User.LoginDetails.
            User.LoginDetails = gobjUtilityLoginDetails
            ZALRORO.User.LoginDetails = gobjUtilityLoginDetails
        Catch ex As Exception
            ' Only the message is logged. If the failure comes before the shared assignments,
            ' User.LoginDetails and ZALRORO.User.LoginDetails keep whatever they held before this
            ' call.
            Logger.WriteLog("Error in InitializeAdminJunior : " & ex.Message)
        End Try

    End Sub

End Module
