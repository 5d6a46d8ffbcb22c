' Holds the application-wide settings as module fields and writes them to one of two stores.
' Either 퀎퀌 or 퀎퀍 selects the SQL Server store; otherwise the SQLite store is used. Per-user keys
' go through the user connections under the session's UserId. The shared back-color flags go
' through the global connections under id 0. The module also starts and stops external processes
' whose ids it keeps in module fields, deletes a file in the application folder, and formats
' entries for unhandled and thread exceptions into the log. Most save paths need a logged-in
' session with a nonzero UserId and return or fail quietly without one.
Imports CommonDialog.CommonDialogClass
Imports Constants.Constants.Request
Imports Constants.Constants.Response
Imports Constants.Constants.DataType
Imports Constants.Constants.FieldEnd
Imports System.Text
Imports Constants
Imports InheritedList
Imports OrderEntry
Imports ContractSelector.UpdateTokenContractInfo
Imports ContractSelector.StockOptionToken
Imports ContractSelector.IndexOptionToken
Imports ContractSelector.Helper
Imports ContractSelector.CommodityToken
Imports ContractSelector.FuturesToken
Imports Constants.Constants
Imports ContractSelector.EquityToken
Imports Infrastructure
Imports Search
Imports Utilities
Imports KeyMaps

Namespace 큕
Partial Module 퀭
    ''' <summary>
    ''' gobjGlobalSettingsSqlConn and gobjGlobalSettingsSQLiteConn hold the shared id-0 rows. gobjUserSettingsSqlConn and gobjUserSettingsSQLiteConn hold the logged-in user's rows.
    ''' </summary>
    Public gobjGlobalSettingsSqlConn As System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' SaveUserSettingsToSql, SaveShowAddScripControlSetting and SaveWindowLocationsAndSizes pass
    ''' this to UserSettingsSQL.OpenTable only when it is Nothing or Closed, so an open connection
    ''' is reused across saves.
    ''' </summary>
    Public gobjUserSettingsSqlConn As System.Data.SqlClient.SqlConnection
    Public gobjGlobalSettingsSQLiteConn As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' Friend, unlike the other three connections. SaveFitToColumnSettings and
    ''' SaveFitToColumnAllSettings write through it without opening it, so some earlier call must
    ''' have opened it.
    ''' </summary>
    Friend gobjUserSettingsSQLiteConn As Finisar.SQLite.SQLiteConnection

    ''' <summary>
    ''' SaveUserSettingsToSql writes this as is, so a value of Nothing is passed straight to
    ''' SetValueForKey.
    ''' </summary>
    Public gstrDefaultKeymapSetting As String
    Public gblnAutoShowExchangeTimeSetting As Boolean
    ''' <summary>
    ''' This string and the colour strings below are written with .ToString in
    ''' SaveUserSettingsToSql, so a field left Nothing throws at its key and ends that save, leaving
    ''' the keys after it unwritten.
    ''' </summary>
    Public gstrSelectedIndicesFontSetting As String
    Public gblnFloatingIndicesSetting As Boolean

    Public gstrSelectedInteractiveMessageFontSetting As String
    Public gstrBUYConfirmMsgColorSetting As String
    Public gstrSELLConfirmMsgColorSetting As String
    Public gstrBUYTradeMsgColorSetting As String
    Public gstrSELLTradeMsgColorSetting As String
    Public gstrMBPBuyFOREColorSetting As String
    Public gstrMBPSellFOREColorSetting As String
    Public gstrMBPBuyBackGroundColorSetting As String
    Public gstrMBPSellBackGroundColorSetting As String

    ''' <summary>
    ''' These three are written as their ToString text, for example "True" or "2".
    ''' </summary>
    Public gblnShowAdminOrderTradeMessageSetting As Boolean
    Public gintBSECOMMDecimalSetting As Integer
    Public gintHighlightedDecimalSetting As Integer
    ''' <summary>
    ''' Unlike the three fields above, this is passed to SetValueForKey as a raw Boolean, not as
    ''' text.
    ''' </summary>
    Public gblnResizeMainWindowSetting As Boolean

#Region "Boolean Settings"

    ''' <summary>
    ''' The three search flags are passed to the SQL store as raw Booleans, while most other
    ''' Booleans in this module are converted to "True"/"False" first; both forms reach
    ''' SetValueForKey.
    ''' </summary>
    Public gblnSearchByLoginIDSetting As Boolean
    Public gblnSearchByFirstNameSetting As Boolean
    Public gblnSearchByLastNameSetting As Boolean
    ''' <summary>
    ''' This flag, gblnShowButtonBackColorSetting and gblnShowTabBackColorSetting are the global
    ''' keys: they are saved under id 0 by SaveGlobalBackColorSettings or
    ''' SaveGlobalBackColorSettingsToSql, not with the per-user settings.
    ''' </summary>
    Public gblnShowFormBackColorSetting As Boolean
    Public gblnShowButtonBackColorSetting As Boolean
    Public gblnShowSingleLineBroadCastSetting As Boolean
    Public gblnSetSingleLineFontColourOnlySetting As Boolean
    Public gblnShowExchangeMesagesSetting As Boolean
    Public gblnBeepOnRejectSetting As Boolean
    Public gblnRowSelectionChangeOnARSetting As Boolean
    Public gblnDefaultOpenSearchPanelInBooksSetting As Boolean
    ''' <summary>
    ''' The four fit flags here are stored in pairs by SaveFitToColumnSettings and
    ''' SaveFitToColumnAllSettings through the SQLite user connection only; SaveUserSettingsToSql
    ''' does not write any of them.
    ''' </summary>
    Public gblnFitToColumnSetting As Boolean
    Public gblnFitToHeaderDataSetting As Boolean
    Public gblnFitToColumnAllSetting As Boolean
    Public gblnFitToHeaderDataAllSetting As Boolean
    Public gblnTruncatePolicyAvgPrcSetting As Boolean

#End Region

    Public gblnDownloadClientMasterOnLoginSetting As Boolean
    Public gblnShowTabBackColorSetting As Boolean

    ''' <summary>
    ''' Both delays are Long values passed to the SQL store without conversion.
    ''' </summary>
    Public glngDelayInScripSearchInMWSetting As Long
    Public glngDelayInUserSearchSetting As Long
    ''' <summary>
    ''' Process id tracked by 큜. Zero means no process is tracked; any positive value makes the next
    ''' 큜 call try to kill that process before starting a new one.
    ''' </summary>
    Private 퀔퀽 As Integer
    Public gblnTimeInStatusStripDefaultSetting As Boolean
    Public gstrTimeInStatusStripForeGroundColorSetting As String
    Public gstrTimeInStatusStripBackGroundColorSetting As String
    Public gstrReportAccountPrefixSetting As String

    ''' <summary>
    ''' Both rates are Integers written as is to the SQL store.
    ''' </summary>
    Public gintImpVolIntrestRateSetting As Integer
    Public gintImpVolDividentRateSetting As Integer

    Public gblnDisableNetposRefreshOnMenuClkSetting As Boolean
    Public gintFilterTimeOutSetting As Integer
    ''' <summary>
    ''' SaveWindowLocationsAndSizes does nothing when this is False, whichever store is selected.
    ''' </summary>
    Public gblnSaveWindowLocationAndStateSetting As Boolean
    Public gblnShowSquareOffInNetPositionSetting As Boolean
    Public gblnShowCancelAllInOrderBookSetting As Boolean
    Public gblnUseColoredReportsSetting As Boolean
    Public gstrListViewFontSetting As String
    Public gintAvgPrcDecSetting As Integer
    Public gblnThousandSeparatorSetting As Boolean
    Public gblnShowDownloadScriptsWarningOnLoginSetting As Boolean
    Public gblnFreezeOrderKeyBooksSetting As Boolean
    Public gblnFreezeTradeKeyBooksSetting As Boolean
    Public gblnFreezeNetPtnKeyBooksSetting As Boolean
    Public gblnFreezeKeyBooksSetting As Boolean
    ''' <summary>
    ''' Long count saved without conversion.
    ''' </summary>
    Public glngMaxCacheUserCollectionCountSetting As Long

    Public gblnRefreshBooksOnBroadcastSetting As Boolean
    Public gblnRefreshMTMInNetPostionSetting As Boolean
    Public gblnShowOnlineMTMPLSetting As Boolean
    Public gblnDisplaySelectedContractInAddSetting As Boolean
    Public gblnShowAdminPopUpSetting As Boolean
    Public gblnDisableConfirmationPopUpSetting As Boolean
    Public gblnBeepOnTradeSetting As Boolean
    Public gblnDownloadTradesOnQuerySetting As Boolean
    Public gblnBeepOnTriggerSetting As Boolean
    Public gblnBeepOnOrderSetting As Boolean

    Private Declare Function SetFocus Lib "user32" (ByVal hWnd As IntPtr) As IntPtr

    ''' <summary>
    ''' Win32 Beep: dwFreq is the tone in hertz and dwDuration its length in milliseconds; the call
    ''' blocks for that duration and returns True on success.
    ''' </summary>
    Public Declare Auto Function Beep Lib "kernel32.dll" (ByVal dwFreq As Integer, ByVal dwDuration As Integer) As Boolean

    ''' <summary>
    ''' Starts the helper with the given arguments, first killing the instance recorded in 퀔퀽.
    ''' Failures are logged, never thrown.
    ''' </summary>
    Public Sub 큜(Optional ByVal arguments As String = "")
        ' Stays Nothing unless a tracked id is found, which decides whether a fresh Process object
        ' is created further down.
        Dim proc As Process = Nothing
        Try
            ' GetProcessById throws when that PID no longer runs. The catch then clears the id, so
            ' a stale id does not block the start below.
            If 퀔퀽 > 0 Then
                Try
                    proc = Process.GetProcessById(퀔퀽)
                    If proc IsNot Nothing Then
                        ' After a successful Kill, proc is no longer Nothing, so the same Process
                        ' object gets the new StartInfo and is started again instead of being
                        ' replaced.
                        proc.Kill()
                    Else
                        퀔퀽 = 0
                    End If
                Catch innerEx As Exception
                    퀔퀽 = 0
                End Try
            End If
            ' proc is still Nothing when no PID was tracked or the lookup threw, so a new Process
            ' is created.
            If proc Is Nothing Then
                proc = New Process
            End If
            ' FileName comes from a.fn.퀽큀 and the process runs in the application folder. Because
            ' arguments defaults to an empty string, a call with no argument starts it with none.
            proc.StartInfo.FileName = a.fn.퀽큀()
            proc.StartInfo.WorkingDirectory = Application.StartupPath
            proc.StartInfo.Arguments = arguments
            ' A failure to start throws here; the catch below logs it, and 퀔퀽 keeps whatever it
            ' held before.
            proc.Start()
            ' The PID is stored only when some process with the name from a.fn.퀽퀑 is running.
            ' Otherwise 퀔퀽 keeps its previous value, and the next call will try to kill that id
            ' again.
            Dim processes() As Process = Process.GetProcessesByName(a.fn.퀽퀑())
            ' The stored id is proc.Id, the process just started, not one from the name lookup.
            ' Example: if two processes with that name are running, Length is 2 and 퀔퀽 becomes the
            ' new proc.Id; with none running, 퀔퀽 is left unchanged.
            If processes.Length > 0 Then 퀔퀽 = proc.Id
        Catch ex As Exception
            ' Message and stack trace go out as two separate log entries with the same prefix.
            Logger.WriteLog(a.fn.퀽큷() & ex.Message)
            Logger.WriteLog(a.fn.퀽큷() & ex.StackTrace)
            If proc.StartInfo.WorkingDirectory IsNot Nothing Then
                Logger.WriteLog(a.fn.퀽퀼() & proc.StartInfo.WorkingDirectory.ToString)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Kills the process recorded in 퀔큪 and deletes a file in the application folder. Errors are
    ''' only logged.
    ''' </summary>
    Public Sub 큤()
        Try
            ' Same kill-by-id pattern as in 큜, applied to 퀔큪. After a successful Kill the id is
            ' not reset, so the next call tries that id again and only then clears it in the inner
            ' catch.
            If 퀔큪 > 0 Then
                Try
                    Dim proc As Process = Process.GetProcessById(퀔큪)
                    If proc IsNot Nothing Then
                        proc.Kill()
                    Else
                        퀔큪 = 0
                    End If
                Catch innerEx As Exception
                    퀔큪 = 0
                End Try
            End If

            ' The path is StartupPath joined directly to a.fn.퀽큄 with no separator added, so that
            ' string has to start with one to land inside the folder.
            If System.IO.File.Exists(Application.StartupPath & a.fn.퀽큄()) Then
                ' Exists is checked first; if the file is locked or access is denied, Delete
                ' throws and the outer catch logs only the message.
                System.IO.File.Delete(Application.StartupPath & a.fn.퀽큄())
            End If
            'Kill process here.
            'Check is Process exists.
            'If exists then kill it.
            'Set the PID to 0
        Catch ex As Exception
            ' Only ex.Message is logged here, not the stack trace that 큜 also records.
            Logger.WriteLog(a.fn.퀽큑() & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Handler for AppDomain unhandled exceptions. It casts ExceptionObject to Exception, so it
    ''' relies on the thrown object being an Exception. IsTerminating tells whether the runtime ends
    ''' the process after this returns.
    ''' </summary>
    Private Sub LogUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        ' The entry is built in one StringBuilder and written with a single Logger.WriteLog call,
        ' so its lines stay together in the log.
        Dim builder As New StringBuilder
        builder.AppendLine(a.fn.퀽퀩())
        builder.AppendLine(a.fn.퀽큧())
        builder.AppendLine(a.fn.퀀큯())
        ' Date.Now.ToString formats the local time with the current culture's default pattern.
        builder.AppendLine(a.fn.퀽큫() & Date.Now.ToString() & a.fn.퀽퀪())
        builder.AppendLine(a.fn.퀽퀢())
        builder.AppendLine(a.fn.퀽퀊())
        ' e.IsTerminating is appended as "True" or "False" by string concatenation.
        builder.AppendLine(a.fn.퀽퀥() & e.IsTerminating)
        builder.AppendLine(a.fn.퀽퀨() & CType(e.ExceptionObject, Exception).Source)
        builder.AppendLine(a.fn.퀽퀾() & CType(e.ExceptionObject, Exception).Message)
        builder.AppendLine(a.fn.퀽큥() & CType(e.ExceptionObject, Exception).TargetSite.Name)
        ' StackTrace is where the exception was thrown, which can differ from where this handler
        ' runs.
        builder.AppendLine(a.fn.퀽큔() & CType(e.ExceptionObject, Exception).StackTrace)
        builder.AppendLine(a.fn.퀽퀳())
        ' The two blank lines separate one crash entry from the next in the log.
        builder.AppendLine("")
        builder.AppendLine("")
        Logger.WriteLog(builder.ToString(), True)
    End Sub

    ''' <summary>
    ''' Overload for Windows Forms thread exceptions. It has the same layout as the handler above
    ''' but no terminating flag, because this event does not end the process. The two handlers are
    ''' told apart only by their event-argument types.
    ''' </summary>
    Public Sub LogThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Dim builder As New StringBuilder
        ' The first header line (퀽쿽 here, 퀽퀩 above) and the 퀽크 line in place of 퀽퀊 and the
        ' terminating flag are what set a thread-exception entry apart from an unhandled-exception
        ' entry in the log.
        builder.AppendLine(a.fn.퀽쿽())
        builder.AppendLine(a.fn.퀽큧())
        builder.AppendLine(a.fn.퀀큯())
        builder.AppendLine(a.fn.퀽큫() & Date.Now.ToString() & a.fn.퀽퀪())
        builder.AppendLine(a.fn.퀽퀢())
        builder.AppendLine(a.fn.퀽크())
        ' e.Exception is already typed as Exception, so no cast is needed here, unlike the
        ' AppDomain handler.
        builder.AppendLine(a.fn.퀽퀨() & e.Exception.Source)
        builder.AppendLine(a.fn.퀽퀾() & e.Exception.Message)
        builder.AppendLine(a.fn.퀽큥() & e.Exception.TargetSite.Name)
        builder.AppendLine(a.fn.퀽큔() & e.Exception.StackTrace)
        builder.AppendLine(a.fn.퀽퀳())
        builder.AppendLine("")
        builder.AppendLine("")
        Logger.WriteLog(builder.ToString(), True)
    End Sub

    ''' <summary>
    ''' Written to the SQL store as "True"/"False".
    ''' </summary>
    Public gblnFastOrderEntrySetting As Boolean

    Public gblnDoNotCloseMWonLockSetting As Boolean

    Public gblnShowOrderDetailsSetting As Boolean

    Public gblnOpenWindowsInLoginSetting As Boolean

    ''' <summary>
    ''' The three arbitrage strings are written to the SQL store without ToString, so Nothing is
    ''' passed as is rather than throwing.
    ''' </summary>
    Public gstrArbitrageOrderPriceTypeSetting As String
    Public gstrArbitrageOrderVolumeTypeSetting As String
    Public gstrArbitrageOrderVolumeValueSetting As String
    Public gblnMultipleF6AllowSetting As Boolean

    ''' <summary>
    ''' Written by SaveUserSettingsToSql as text, next to gblnOpenWindowsInLoginSetting.
    ''' </summary>
    Public gblnOpenWindowsInTabSetting As Boolean

    ''' <summary>
    ''' 퀎퀌 or 퀎퀍 selects the SQL Server store. Otherwise settings go to the SQLite store.
    ''' </summary>
    Public Sub SaveUserSettingsToSqlOrSQLite()
        ' The same two flags choose the store in SaveShowAddScripControlSetting and
        ' SaveWindowLocationsAndSizes, so a store chosen here matches the one those methods use.
        If 퀎퀌 OrElse 퀎퀍 Then
            ' The Boolean result is discarded, so a caller of this Sub cannot tell whether the
            ' save failed.
            SaveUserSettingsToSql()
        Else
            SaveUserSettingsToSQLite()
        End If
    End Sub
    ''' <summary>
    ''' Returns whatever SaveUserSettings on a new eu instance returns; it runs on a thread-pool
    ''' task while the calling thread waits.
    ''' </summary>
    Public Function SaveUserSettingsToSQLite() As Boolean
        ' .Result blocks the caller until kh finishes, and any exception from it arrives wrapped
        ' in an AggregateException.
        Return Task(Of Boolean).Factory.StartNew(AddressOf New eu().SaveUserSettings).Result
    End Function
    ''' <summary>
    ''' Expects gobjSessionLoginDetails to be set and gobjUserSettingsSQLiteConn opened by the caller, since neither is checked here.
    ''' </summary>
    Public Sub SaveFitToColumnSettings()
        ' Values are stored as "True"/"False". There is no Try here, so a Nothing session or a
        ' write failure reaches the caller.
        UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FitToColumn, gblnFitToColumnSetting.ToString)
        UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FitToHeaderData, gblnFitToHeaderDataSetting.ToString)
    End Sub
    ''' <summary>
    ''' Same contract as SaveFitToColumnSettings, for the pair that applies to all windows.
    ''' </summary>
    Public Sub SaveFitToColumnAllSettings()
        UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FitToColumnAll, gblnFitToColumnAllSetting.ToString)
        UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FitToHeaderDataAll, gblnFitToHeaderDataAllSetting.ToString)
    End Sub

    ''' <summary>
    ''' Saves every per-user setting to the SQL store. Returns False when no user is logged in or
    ''' when any write throws. After a throw, the keys after the failing one are not written in this
    ''' call.
    ''' </summary>
    Public Function SaveUserSettingsToSql() As Boolean
        Try
            ' UserId 0 is treated as no user, so these per-user saves never touch the shared id-0
            ' rows.
            If gobjSessionLoginDetails Is Nothing OrElse gobjSessionLoginDetails.UserId = 0 Then
                Return False
            End If

            ' The connection is reopened only when it is Nothing or Closed.
            If gobjUserSettingsSqlConn Is Nothing OrElse gobjUserSettingsSqlConn.State = ConnectionState.Closed Then
                ' OpenTable receives both the connection and the user id, so the per-user table is
                ' prepared before any key is written.
                UserSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
            End If

            ' A blank default market falls back to the NSE exchange string. If gstrDefaultMarketSetting is Nothing, Trim
            ' throws and nothing at all is saved.
            If gstrDefaultMarketSetting.Trim.Length <= 0 Then
                ' The fallback is written back into gstrDefaultMarketSetting itself, so later
                ' readers of the field also see the NSE string, not just this save.
                gstrDefaultMarketSetting = gobjSessionEMS.GetExchangeString(Constants.General.EX_NSE_VALUE)
            End If

            ' Keys are written one call at a time in this order. A throw at any key leaves earlier
            ' keys saved and later ones unsaved, so order matters when adding a key.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DefaultMarket, gstrDefaultMarketSetting)
            ' DefaultMWID is read from the session object, not from a module field.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DefaultMarketWatch, gobjSessionLoginDetails.DefaultMWID)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DelayInScripSearchInMW, glngDelayInScripSearchInMWSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DelayInUserSearch, glngDelayInUserSearchSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SearchByLoginID, gblnSearchByLoginIDSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SearchByFirstName, gblnSearchByFirstNameSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SearchByLastName, gblnSearchByLastNameSetting)
            ' Numeric values such as this Long and the two Integer rates below are passed without
            ' ToString; most Booleans from here on are passed as text.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MaxCacheUserCollectionCount, glngMaxCacheUserCollectionCountSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ImpVolIntrestRate, gintImpVolIntrestRateSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ImpVolDividentRate, gintImpVolDividentRateSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowAdminPopUp, gblnShowAdminPopUpSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TruncatePolicyAvgPrc, gblnTruncatePolicyAvgPrcSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ThousandSeparator, gblnThousandSeparatorSetting.ToString)
            UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MultipleF6Allow, gblnMultipleF6AllowSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DisableConfirmationPopUp, gblnDisableConfirmationPopUpSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLoginSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ReportAccountPrefix, gstrReportAccountPrefixSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcastSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.RefreshMTMInNetPostion, gblnRefreshMTMInNetPostionSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowOnlineMTMPL, gblnShowOnlineMTMPLSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FilterTimeOutSetting, gintFilterTimeOutSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FloatingIndices, gblnFloatingIndicesSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessageSetting.ToString)
            ' Integers here are converted with ToString, so a value of 2 is stored as "2".
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.HighlightedDecimal, gintHighlightedDecimalSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BSECOMMDecimal, gintBSECOMMDecimalSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAddSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DoNotCloseMWonLock, gblnDoNotCloseMWonLockSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SaveWindowLocationAndState, gblnSaveWindowLocationAndStateSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderPriceType, gstrArbitrageOrderPriceTypeSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeTypeSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValueSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowOrderDetails, gblnShowOrderDetailsSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowSingleLineBroadCast, gblnShowSingleLineBroadCastSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SetSingleLineFontColourOnly, gblnSetSingleLineFontColourOnlySetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowExchangeMesages, gblnShowExchangeMesagesSetting.ToString)
            ' From here to the MBP colours, each string is written with .ToString, so any of them
            ' being Nothing throws at that key.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SelectedInteractiveMessageFont, gstrSelectedInteractiveMessageFontSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SelectedIndicesFont, gstrSelectedIndicesFontSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BUYConfirmMsgColor, gstrBUYConfirmMsgColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SELLConfirmMsgColor, gstrSELLConfirmMsgColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BUYTradeMsgColor, gstrBUYTradeMsgColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.SELLTradeMsgColor, gstrSELLTradeMsgColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPBuyFOREColor, gstrMBPBuyFOREColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPSellFOREColor, gstrMBPSellFOREColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPBuyBackGroundColor, gstrMBPBuyBackGroundColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPSellBackGroundColor, gstrMBPSellBackGroundColorSetting.ToString)
            ' This value comes from the shared BuySellControl field rather than from a module
            ' field.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.AccountCode, Global.OrderEntry.BuySellControl.BACKOFFICE_ID_OF_PREVIOUS_ORDER)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripDefault, gblnTimeInStatusStripDefaultSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeGroundColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackGroundColorSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLoginSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BeepOnTrade, gblnBeepOnTradeSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DownloadTradesOnQuery, gblnDownloadTradesOnQuerySetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.RowSelectionChangeOnAR, gblnRowSelectionChangeOnARSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooksSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FastOrderEntry, gblnFastOrderEntrySetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BeepOnReject, gblnBeepOnRejectSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BeepOnOrder, gblnBeepOnOrderSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.BeepOnTrigger, gblnBeepOnTriggerSetting.ToString)
            ' The next nine values come from shared members of other forms and classes
            ' (frmMultiLegMW_1, frmMarketByPrice, TradeTickerSettings, MultiLegMW.MWRef), so those
            ' must be readable when this runs.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowHeader, frmMultiLegMW_1.SHOW_HEADER)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowTitleBar, frmMultiLegMW_1.SHOW_TITLE_BAR)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPConcise, frmMarketByPrice.ShowConciseMBP)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.MBPHideGridLines, frmMarketByPrice.HideGridLines)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString())
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.TradeTickerSellColor, TradeTickerSettings.SellColor)
            ' MultiLegMW.MWRef is dereferenced here; if it is Nothing the catch returns False with
            ' every key above already written.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowSymbolColor, MultiLegMW.MWRef.ShowSymbolColor)

            ' This and the flags in the next groups are passed as raw Booleans or Integers, not
            ' strings.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.UseColoredReports, gblnUseColoredReportsSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ListViewFont, gstrListViewFontSetting)

            ' The five freeze and focus flags are saved together as raw Booleans.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FreezeOrderKeyBooks, gblnFreezeOrderKeyBooksSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FreezeTradeKeyBooks, gblnFreezeTradeKeyBooksSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FreezeNetPtnKeyBooks, gblnFreezeNetPtnKeyBooksSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FreezeKeyBooks, gblnFreezeKeyBooksSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.FocusMWfrmBks, gblnFocusMWfrmBksSetting)

            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowSquareOffInNetPosition, gblnShowSquareOffInNetPositionSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ShowCancelAllInOrderBook, gblnShowCancelAllInOrderBookSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.ResizeMainWindow, gblnResizeMainWindowSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.AutoShowExchangeTime, gblnAutoShowExchangeTimeSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DisableNetposRefreshOnMenuClk, gblnDisableNetposRefreshOnMenuClkSetting)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeymapSetting)
            ' Integer decimal count passed as is.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.AvgPrcDec, gintAvgPrcDecSetting)
            ' These two window-opening flags are written as "True"/"False".
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.OpenWindowsInTab, gblnOpenWindowsInTabSetting.ToString)
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.OpenWindowsInLogin, gblnOpenWindowsInLoginSetting.ToString)
            ' gobjMDIWindow must be set by this point. If it is Nothing, the exception is caught and the
            ' function returns False, but every key above has already been written.
            UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettingsSQL.DefaultIndices, gobjMDIWindow.GetIndicesByTag)
            ' True is returned only when every write above finished.
            Return True

        Catch ex As Exception
            ' Only the message is logged; control then falls through to the Return False below.
            Logger.WriteLog(a.fn.퀽쿻() & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Saves only the ShowAddScripControl flag. The SQLite branch always reopens the table, while
    ''' the SQL branch opens it only when the connection is missing or closed.
    ''' </summary>
    Public Sub SaveShowAddScripControlSetting()
        ' The outer Try exists so that anything thrown by the inner handler itself, from logging
        ' or the message box, is discarded without a trace.
        Try
            Try
                ' With no session, or a UserId of 0, nothing is written and no message is shown.
                If gobjSessionLoginDetails Is Nothing OrElse gobjSessionLoginDetails.UserId = 0 Then
                    Return
                End If
                If Not 퀎퀌 AndAlso Not 퀎퀍 Then
                    ' The SQLite branch calls OpenTable on every save, whatever the connection's
                    ' state.
                    UserSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowAddScripControl, gblnShowAddScripControlSetting.ToString)
                Else
                    If gobjUserSettingsSqlConn Is Nothing OrElse gobjUserSettingsSqlConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
                    End If
                    ' The key constant comes from UserSettings in both branches, so both stores
                    ' use the same key name.
                    UserSettingsSQL.SetValueForKey(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId, UserSettings.ShowAddScripControl, gblnShowAddScripControlSetting.ToString)
                End If
            Catch ex As System.Exception
                Dim trace As StackTrace
                trace = New StackTrace()
                ' The trace is built here with New StackTrace, so it shows where this handler runs;
                ' ex, with its message and the stack where it was thrown, is logged before it.
                Logger.WriteLog(a.fn.퀽큒() & ex.ToString() & vbCrLf & trace.ToString)
                ' The message box shows the prefix and the handler's own stack trace, not the
                ' exception text, which only the log line above contains.
                MessageBox.Show(a.fn.퀽퀇() & trace.ToString)
            End Try
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Window positions are saved only when gblnSaveWindowLocationAndStateSetting is on. Every error is swallowed without logging.
    ''' </summary>
    Public Sub SaveWindowLocationsAndSizes()
        Try
            ' The session check comes first, so with no logged-in user nothing is opened or
            ' written, even when the save flag is on.
            If gobjSessionLoginDetails Is Nothing OrElse gobjSessionLoginDetails.UserId = 0 Then
                Return
            End If
            If 퀎퀌 OrElse 퀎퀍 Then
                If gblnSaveWindowLocationAndStateSetting Then
                    ' The settings table is opened before the window table in both branches.
                    If gobjUserSettingsSqlConn Is Nothing OrElse gobjUserSettingsSqlConn.State = ConnectionState.Closed Then
                        UserSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
                    End If
                    ' The window table is opened on every save, even when the settings connection
                    ' was already open.
                    UserWindowSettingsSQL.OpenTable(gobjUserSettingsSqlConn, gobjSessionLoginDetails.UserId)
                    ' The data is read from the shared GUI.FormDetails.WindowsLocationAndSize, so
                    ' whatever that holds when this runs is what gets stored.
                    UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserSettingsSqlConn, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            Else
                If gblnSaveWindowLocationAndStateSetting Then
                    ' Unlike SaveShowAddScripControlSetting, this SQLite branch reopens only when
                    ' the connection is Nothing or Closed, so an open one is reused.
                    If gobjUserSettingsSQLiteConn Is Nothing OrElse gobjUserSettingsSQLiteConn.State = ConnectionState.Closed Then
                        UserSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                    End If
                    UserWindowSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                    UserWindowSettings.SaveWindowsLocationAndSize(gobjUserSettingsSQLiteConn, GUI.FormDetails.WindowsLocationAndSize, True)
                End If
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the shared back-color flags under user id 0 through the SQLite global connection gobjGlobalSettingsSQLiteConn,
    ''' not the per-user gobjUserSettingsSQLiteConn.
    ''' </summary>
    Public Sub SaveGlobalBackColorSettings()
        ' There is no session or UserId check, because these keys are global under id 0. There is
        ' no Try either, so open or write failures reach the caller.
        UserSettings.OpenGlobalTable(gobjGlobalSettingsSQLiteConn)
        ' The three flags are passed as raw Booleans, not "True"/"False" text.
        UserSettings.SetValueForKey(gobjGlobalSettingsSQLiteConn, 0L, UserSettings.ShowButtonBackColor, gblnShowButtonBackColorSetting)
        UserSettings.SetValueForKey(gobjGlobalSettingsSQLiteConn, 0L, UserSettings.ShowTabBackColor, gblnShowTabBackColorSetting)
        UserSettings.SetValueForKey(gobjGlobalSettingsSQLiteConn, 0L, UserSettings.ShowFormBackColor, gblnShowFormBackColorSetting)
    End Sub

    ''' <summary>
    ''' The SQL Server counterpart of SaveGlobalBackColorSettings writes the same three keys under user id 0 through gobjGlobalSettingsSqlConn.
    ''' </summary>
    Public Sub SaveGlobalBackColorSettingsToSql()
        ' The key constants come from UserSettings while the writes go through UserSettingsSQL, so
        ' both stores share the same key names; as with the SQLite version, failures are not
        ' caught here.
        UserSettingsSQL.OpenGlobalTable(gobjGlobalSettingsSqlConn)
        UserSettingsSQL.SetValueForKey(gobjGlobalSettingsSqlConn, 0L, UserSettings.ShowButtonBackColor, gblnShowButtonBackColorSetting)
        UserSettingsSQL.SetValueForKey(gobjGlobalSettingsSqlConn, 0L, UserSettings.ShowTabBackColor, gblnShowTabBackColorSetting)
        UserSettingsSQL.SetValueForKey(gobjGlobalSettingsSqlConn, 0L, UserSettings.ShowFormBackColor, gblnShowFormBackColorSetting)
    End Sub
End Module
End Namespace
