' Saves the signed-in user's preferences, and declares small enums, delegates and a structure for
' the rest of the module. SaveUserSettings reads module-level setting fields and a few shared
' members of forms and settings classes. It turns each one into text and writes it under a
' UserSettings key for the current UserId through gobjUserSettingsSQLiteConn. The settings table
' is opened before any key is written. Window layout is written last, to its own table, and only
' when the save-window flag is set. An exception stops the run of writes, is logged and shown with
' a stack trace, and the method returns False.
Imports Infrastructure

Namespace 큕
    Partial Friend Module 퀭

        Partial Friend NotInheritable Class eu
            ''' <summary>
            ''' Takes no arguments, because every value comes from module state and the session
            ''' login, so callers must update the setting fields before calling. The Boolean result
            ''' is the only value handed back to the caller.
            ''' </summary>
            Friend Function SaveUserSettings() As Boolean
                ' The Try covers the guard, OpenTable, every key write and the window save, so one
                ' Catch handles a failure at any of these steps. No transaction is opened in this
                ' method.
                Try
                    ' With no signed-in user, or a UserId of 0, nothing is written and the caller
                    ' gets False, the same result as a failed save.
                    If gobjSessionLoginDetails Is Nothing OrElse gobjSessionLoginDetails.UserId = 0 Then
                        Return False
                    End If
                    ' The settings table for this user is opened once, before any SetValueForKey
                    ' call. Every write below uses the same gobjUserSettingsSQLiteConn and UserId pair.
                    UserSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                    ' Every value is stored as text. Readers must parse each key back into its own
                    ' type.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DelayInScripSearchInMW, CStr(glngDelayInScripSearchInMWSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowAdminPopUp, gblnShowAdminPopUpSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DisableConfirmationPopUp, gblnDisableConfirmationPopUpSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MultipleF6Allow, gblnMultipleF6AllowSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TruncatePolicyAvgPrc, gblnTruncatePolicyAvgPrcSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ThousandSeparator, gblnThousandSeparatorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowDownloadScriptsWarningOnLogin, gblnShowDownloadScriptsWarningOnLoginSetting.ToString())
                    ' String settings such as this prefix are passed with no conversion, and no
                    ' method is called on the field. A Nothing value therefore reaches
                    ' SetValueForKey as it is, instead of throwing on this line.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ReportAccountPrefix, gstrReportAccountPrefixSetting)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.RefreshBooksOnBroadcast, gblnRefreshBooksOnBroadcastSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.RefreshMTMInNetPostion, gblnRefreshMTMInNetPostionSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowOnlineMTMPL, gblnShowOnlineMTMPLSetting.ToString())
                    ' CStr on a Boolean gives the same "True" or "False" text as ToString, so the
                    ' two styles used in this list store identical values.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowSquareOffInNetPosition, CStr(gblnShowSquareOffInNetPositionSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowCancelAllInOrderBook, CStr(gblnShowCancelAllInOrderBookSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FloatingIndices, gblnFloatingIndicesSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowAdminOrderTradeMessage, gblnShowAdminOrderTradeMessageSetting.ToString())
                    ' Integer settings become their decimal text. For example, a BSECOMMDecimal of
                    ' 4 is written as "4".
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BSECOMMDecimal, gintBSECOMMDecimalSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DelayInUserSearch, CStr(glngDelayInUserSearchSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FilterTimeOutSetting, CStr(gintFilterTimeOutSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SearchByLoginID, CStr(gblnSearchByLoginIDSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SearchByFirstName, CStr(gblnSearchByFirstNameSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SearchByLastName, CStr(gblnSearchByLastNameSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MaxCacheUserCollectionCount, CStr(glngMaxCacheUserCollectionCountSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ImpVolIntrestRate, CStr(gintImpVolIntrestRateSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ImpVolDividentRate, CStr(gintImpVolDividentRateSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DisplaySelectedContractInAdd, gblnDisplaySelectedContractInAddSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DoNotCloseMWonLock, gblnDoNotCloseMWonLockSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SaveWindowLocationAndState, gblnSaveWindowLocationAndStateSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SetBlankBackOfficeId, gblnSetBlankBackOfficeIdSetting.ToString())
                    ' The three arbitrage values are strings passed unchanged, so an empty string
                    ' reaches SetValueForKey as empty text.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ArbitrageOrderPriceType, gstrArbitrageOrderPriceTypeSetting)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeType, gstrArbitrageOrderVolumeTypeSetting)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ArbitrageOrderVolumeValue, gstrArbitrageOrderVolumeValueSetting)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowSingleLineBroadCast, gblnShowSingleLineBroadCastSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SetSingleLineFontColourOnly, gblnSetSingleLineFontColourOnlySetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowExchangeMesages, gblnShowExchangeMesagesSetting.ToString())
                    ' Convert.ToString returns an empty string when gstrSelectedInteractiveMessageFontSetting is Nothing. Calling
                    ' ToString on Nothing, as the neighbouring lines do, would throw and send the
                    ' save into the catch.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SelectedInteractiveMessageFont, Convert.ToString(gstrSelectedInteractiveMessageFontSetting))
                    ' From here through the MBP colours each field gets ToString. A Nothing value
                    ' at any of them ends the save at that key.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SelectedIndicesFont, gstrSelectedIndicesFontSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BUYConfirmMsgColor, gstrBUYConfirmMsgColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SELLConfirmMsgColor, gstrSELLConfirmMsgColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BUYTradeMsgColor, gstrBUYTradeMsgColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SELLTradeMsgColor, gstrSELLTradeMsgColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPBuyFOREColor, gstrMBPBuyFOREColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPSellFOREColor, gstrMBPSellFOREColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPBuyBackGroundColor, gstrMBPBuyBackGroundColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPSellBackGroundColor, gstrMBPSellBackGroundColorSetting.ToString())
                    ' The two consolidated MBP colours come from Globals rather than from this
                    ' module's fields. The BSE key takes its value from Globals.ZALVITROBackColor.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ConsolidatedMBPBSEBackColor, Globals.ZALVITROBackColor)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ConsolidatedMBPNSEBackColor, Globals.NSEBackColor)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TimeInStatusStripDefault, gblnTimeInStatusStripDefaultSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TimeInStatusStripForeGroundColor, gstrTimeInStatusStripForeGroundColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TimeInStatusStripBackGroundColor, gstrTimeInStatusStripBackGroundColorSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DownloadClientMasterOnLogin, gblnDownloadClientMasterOnLoginSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BeepOnTrade, gblnBeepOnTradeSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DownloadTradesOnQuery, gblnDownloadTradesOnQuerySetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.RowSelectionChangeOnAR, gblnRowSelectionChangeOnARSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DefaultOpenSearchPanelInBooks, gblnDefaultOpenSearchPanelInBooksSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BeepOnOrder, gblnBeepOnOrderSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FastOrderEntry, gblnFastOrderEntrySetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BeepOnTrigger, gblnBeepOnTriggerSetting.ToString())
                    ' The next several values are read from shared members of other forms and
                    ' settings classes, not from this module's fields. A null member there throws
                    ' into the catch.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowHeader, CStr(frmMultiLegMW_1.SHOW_HEADER))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowTitleBar, CStr(frmMultiLegMW_1.SHOW_TITLE_BAR))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPConcise, CStr(frmMarketByPrice.ShowConciseMBP))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.MBPHideGridLines, CStr(frmMarketByPrice.HideGridLines))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowTradeTicker, TradeTickerSettings.ShowTradeTicker.ToString())
                    ' NoOfPanels, BuyColor and SellColor go to SetValueForKey without CStr or
                    ' ToString, unlike ShowTradeTicker on the line above.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TradeTickerNoOfPanels, TradeTickerSettings.NoOfPanels)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TradeTickerBuyColor, TradeTickerSettings.BuyColor)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.TradeTickerSellColor, TradeTickerSettings.SellColor)
                    ' This value is reached through the MWRef reference on MultiLegMW. If MWRef is
                    ' Nothing, this line throws into the catch and no key after it is written.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ShowSymbolColor, CStr(MultiLegMW.MWRef.ShowSymbolColor))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.UseColoredReports, CStr(gblnUseColoredReportsSetting))
                    ' The ListViewColor key is filled from gstrListViewFontSetting, passed as a
                    ' string with no conversion.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ListViewColor, gstrListViewFontSetting)
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FreezeOrderKeyBooks, CStr(gblnFreezeOrderKeyBooksSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FreezeTradeKeyBooks, CStr(gblnFreezeTradeKeyBooksSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FreezeNetPtnKeyBooks, CStr(gblnFreezeNetPtnKeyBooksSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FreezeKeyBooks, CStr(gblnFreezeKeyBooksSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FocusMWfrmBks, CStr(gblnFocusMWfrmBksSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.FilterTimeOutSetting, CStr(gintFilterTimeOutSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ResizeMainWindow, CStr(gblnResizeMainWindowSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.AutoShowExchangeTime, CStr(gblnAutoShowExchangeTimeSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DisableNetposRefreshOnMenuClk, CStr(gblnDisableNetposRefreshOnMenuClkSetting))
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DefaultKeymap, gstrDefaultKeymapSetting)
                    ' The indices list is built by a call at save time, so a failure inside
                    ' GetIndicesByTag aborts the save of every later key.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.DefaultIndices, gobjMDIWindow.GetIndicesByTag())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.OpenWindowsInTab, gblnOpenWindowsInTabSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.OpenWindowsInLogin, gblnOpenWindowsInLoginSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.BeepOnReject, gblnBeepOnRejectSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.SixLakhSeriesAlert, gblnSixLakhSeriesAlertSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.ScripCode5LakhPrefix, gblnScripCode5LakhPrefixSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.OADefFocusNo, gblnOADefFocusNoSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.CloseOnSubmit, gblnCloseOnSubmitSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.EnableDPRCheck, gblnEnableDPRCheckSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.AlwaysOpenAllInOrdEntry, gblnAlwaysOpenAllInOrdEntrySetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.AlwaysOpenAllInNetPos, gblnAlwaysOpenAllInNetPosSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.IsOrdBkOwnOnF3, gblnIsOrdBkOwnOnF3Setting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.IsTrdBkOwnOnF8, gblnIsTrdBkOwnOnF8Setting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.IsDefProInAuction, gblnIsDefProInAuctionSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.IsDisableSymInOrdEntry, gblnIsDisableSymInOrdEntrySetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.IsOrderQtyBlnkOnOpen, gblnIsOrderQtyBlnkOnOpenSetting.ToString())
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.AvgPrcDec, CStr(gintAvgPrcDecSetting))
                    ' This is the last preference key. Every key up to here is written whether or
                    ' not window layout is saved afterwards.
                    UserSettings.SetValueForKey(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId, UserSettings.RetainLastOrdDetailsOnSubmit, gblnRetainLastOrdDetailsOnSubmitSetting.ToString())
                    ' Window positions are saved only when gblnSaveWindowLocationAndStateSetting is True, the same flag stored above
                    ' under SaveWindowLocationAndState. When it is False, earlier saved positions
                    ' are left as they were.
                    If gblnSaveWindowLocationAndStateSetting Then
                        ' Window layout goes to a separate table, opened for the same gobjUserSettingsSQLiteConn and
                        ' UserId as the preferences.
                        UserWindowSettings.OpenTable(gobjUserSettingsSQLiteConn, gobjSessionLoginDetails.UserId)
                        ' This call passes no UserId. The user is given only to the OpenTable call
                        ' just before it, and the True argument is passed on as given.
                        UserWindowSettings.SaveWindowsLocationAndSize(gobjUserSettingsSQLiteConn, GUI.FormDetails.WindowsLocationAndSize, True)
                    End If
                    ' True is reached only after every write above has run. A throw part-way
                    ' through skips every later key in this call and returns False.
                    Return True
                Catch ex As Exception
                    ' This is a fresh trace of the current call stack, built here in the handler.
                    ' The same text is appended to both the log entry and the message box.
                    Dim trace As New StackTrace()
                    Logger.WriteLog(a.fn.퀽큒() + trace.ToString())
                    ' The message box is modal, so False is returned only after the user dismisses
                    ' it.
                    MessageBox.Show(a.fn.퀽퀇() + trace.ToString())
                    ' This False looks the same to the caller as the no-user False at the top. The
                    ' difference is that this path has also logged and shown a message.
                    Return False
                End Try
            End Function
        End Class

#Region "Enums"
        ''' <summary>
        ''' Each member's value equals the number in its name, covering 0 to 14, so casting an
        ''' Integer index to this enum maps directly.
        ''' </summary>
        Public Enum ItemIndex As Integer
            ''' <summary>
            ''' Item0 is also the value of an unset ItemIndex field, unlike LevelKind and SideKind,
            ''' whose zero names nothing.
            ''' </summary>
            Item0 = 0
            Item1 = 1
            Item2 = 2
            Item3 = 3
            Item4 = 4
            Item5 = 5
            Item6 = 6
            Item7 = 7
            Item8 = 8
            Item9 = 9
            Item10 = 10
            Item11 = 11
            Item12 = 12
            Item13 = 13
            ''' <summary>
            ''' Item14 is the highest member. Casting 15 still compiles and yields an unnamed value,
            ''' because VB does not check enum ranges on conversion.
            ''' </summary>
            Item14 = 14
        End Enum
        ''' <summary>
        ''' Values run 0 to 13, one fewer than ItemIndex.
        ''' </summary>
        Public Enum SlotIndex As Integer
            ''' <summary>
            ''' Slot0 is the default of an unset SlotIndex field.
            ''' </summary>
            Slot0 = 0
            Slot1 = 1
            Slot2 = 2
            Slot3 = 3
            Slot4 = 4
            Slot5 = 5
            Slot6 = 6
            Slot7 = 7
            Slot8 = 8
            Slot9 = 9
            Slot10 = 10
            Slot11 = 11
            Slot12 = 12
            ''' <summary>
            ''' ItemIndex.Item14 has no matching SlotIndex member. Converting it here gives the
            ''' unnamed value 14 without error.
            ''' </summary>
            Slot13 = 13
        End Enum


        ''' <summary>
        ''' Numbering starts at 1, so an unset field of this type, which defaults to 0, matches no
        ''' named member.
        ''' </summary>
        Public Enum LevelKind As Integer
            ''' <summary>
            ''' Casting 0, or a number above 4, still succeeds and yields an unnamed LevelKind.
            ''' Enum.IsDefined tells such values apart from the four named ones.
            ''' </summary>
            Level1 = 1
            Level2 = 2
            Level3 = 3
            Level4 = 4
        End Enum
        ''' <summary>
        ''' Starts at 0, so an unset StatusKind field reads as Status0 rather than as an unnamed
        ''' value.
        ''' </summary>
        Public Enum StatusKind As Integer
            Status0 = 0
            Status1 = 1
            Status2 = 2
            Status3 = 3
        End Enum

        ''' <summary>
        ''' Values match DateTime.Month, for example 3 for March, so a month number casts straight
        ''' to this enum. An unset value of 0 matches no member.
        ''' </summary>
        Public Enum MonthNumber As Integer
            January = 1
            February = 2
            March = 3
            April = 4
            May = 5
            June = 6
            July = 7
            August = 8
            September = 9
            October = 10
            November = 11
            ''' <summary>
            ''' Arithmetic on months must wrap on the Integer before casting, since December plus
            ''' one gives 13, which names no member.
            ''' </summary>
            December = 12
        End Enum

        ''' <summary>
        ''' Only 1 and 2 are named. The default 0 of an unset field matches neither side.
        ''' </summary>
        Public Enum SideKind As Integer
            ''' <summary>
            ''' Side1 and Side2 are the only named values. A cast of 3 gives an unnamed SideKind
            ''' without error.
            ''' </summary>
            Side1 = 1
            Side2 = 2
        End Enum
#End Region
        ''' <summary>
        ''' This delegate is Private, so it can be used only inside this module.
        ''' </summary>
        Private Delegate Sub UserAlertHitHandler(ByVal notification As UserAlertHitNotification)
        ''' <summary>
        ''' Any Sub taking one String can be bound to this delegate with AddressOf. Being Public
        ''' inside a Friend module, it is reachable only within this assembly.
        ''' </summary>
        Public Delegate Sub TextHandler(ByVal text As String)

        ''' <summary>
        ''' Fields declared with Dim in a Structure are Public. Being a value type, each assignment
        ''' or argument pass copies all five fields.
        ''' </summary>
        Public Structure TradeTickerPostBack
            ''' <summary>
            ''' The callback is named by a string, with up to three string parameters, rather than
            ''' held as a delegate.
            ''' </summary>
            Dim callBackFun As String
            ''' <summary>
            ''' Like callBackFun, the three parameter strings stay Nothing in a new
            ''' TradeTickerPostBack until they are assigned.
            ''' </summary>
            Dim callBackFunParam1 As String
            Dim callBackFunParam2 As String
            Dim callBackFunParam3 As String
            ''' <summary>
            ''' This field defaults to False in a new or default-initialised TradeTickerPostBack.
            ''' </summary>
            Dim isExchangeTrd As Boolean
        End Structure

    End Module
End Namespace
