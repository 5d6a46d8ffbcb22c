''' <summary>
''' Members that the files of frmUserSettings use and no file declares.
''' </summary>
Partial Public Class frmUserSettings

    Friend _blnDarkTheme As Object

    Friend _blnNewtheme As Object

    Friend AllowOrderInIndicesChart As Object

    Friend AllowZoom As Object

    Friend AlternateMarketCaptionBackColor As Object

    Friend AlternateWatchlistBackColor As Object

    Friend AppCommon As Object

    Friend AppCore As Object

    Friend AppMsg_Settings As Object

    Friend autoHideNotification As Object

    Friend AutoHideWatch As Object

    Friend AutoSelectFirstSymbol As Object

    Friend AutoSuggestionToQuote As Object

    Friend BackupRestoreClientsOrder_Watchlist As Object

    Friend Sub BindFormList(ByVal ParamArray args() As Object)
    End Sub

    Friend bln_SearchFeedInMw As Object

    Friend BOLT As Object

    Friend CallExNo As Object

    Friend CAposBackColor As Object

    Friend CascadeWatchlist As Object

    Friend cbActivateScripAlert As Object

    Friend cbScripAlertAudible As Object

    Friend chcDefaultOrderType As Object

    Friend Sub chcExchange(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub chcInstruments(ByVal ParamArray args() As Object)
    End Sub

    Friend CheckSufficientFund As Object

    Friend chkallowzoom As Object

    Friend chkboxEnableScripSuggestion As Object

    Friend chkbrcGeneralColor As Object

    Friend chkdisplaynotification As Object

    Friend chkenablettsetting As Object

    Friend chkshowallsymbols As Object

    Friend chksortacending As Object

    Friend CircuitBackColor As Object

    Friend ClientFont As Object

    Friend cmbfont As Object

    Friend cmbstartupexchangeCombo As Object

    Friend cmpDefaultState As Object

    Friend cmpInstrumentType As Object

    Friend cmpLoginId As Object

    Friend cmpMnuSequence As Object

    Friend colDia As Object

    Friend CollapseMWChartOrder As Object

    Friend CommonGUI As Object

    Friend CurrentUser As Object

    Friend DefaultExchange As Object

    Friend DefaultExFromLst As Object

    Friend DefaultEXTo As Object

    Friend DefaultOrderSettingsKey As Object

    Friend DisableAutoExCheckForGTTOrder As Object

    Friend DisableAutoExCheckForIntdayOrder As Object

    Friend DisableExchangeIndices As Object

    Friend DisableGTTDateDuration As Object

    Friend DisableMarketStatus As Object

    Friend DisableRiskMgmtColor As Object

    Friend DisableTradeTicker As Object

    Friend DisableVirtualTradeButton As Object

    Friend DisplayNotification As Object

    Friend DisplayWatchlistDate As Object

    Friend DividendRate As Object

    Friend DoNotCheckSufficientMargin As Object

    Friend enableBook As Object

    Friend EnableDarkTheme As Object

    Friend EnableMutiLegOrder As Object

    Friend enablePortfolio As Object

    Friend EnableScripBarSuggestion As Object

    Friend EnableScrollingInMessageBox As Object

    Friend ExchangeWithFO As Object

    Friend Sub FillCommonOrdSettingsUC(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillDefaultHideTradeQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillDefaultOrdType(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillDefaultPrice(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillDefaultQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillDefaultStateCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillKeyMapCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillMultiLegAltKeyCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillMultiLegHotKeyCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub fillOrdSettingComboforCOP(ByVal ParamArray args() As Object)
    End Sub

    Friend Function FillOrdSettingsForExchange(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Sub FillSelectedOrderSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillStartupExchangeCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub FillVsColorCombobox(ByVal ParamArray args() As Object)
    End Sub

    Friend FontColor As Object

    Friend frmHomeContainer As Object

    Friend frmMarketWatch As Object

    Friend gblnAddMarketWatchDirectly As Object

    Friend gblnAllOrderScreens As Object

    Friend gblnAlwaysDefaultOrderType As Object

    Friend gblnArrangeGrid As Object

    Friend gblnAutoLoginIfCredentialsStored As Object

    Friend gblnAutoSquareOffCase As Object

    Friend gblnCCDefaultsPriceQty As Object

    Friend gblnCmbUsersSearchDelay As Object

    Friend gblnDefaultHideQty As Object

    Friend gblnDefaultOrdType As Object

    Friend gblnDefaultPrice As Object

    Friend gblnDefaultSetting As Object

    Friend gblnDefaultState As Object

    Friend gblnDefaultTradeQty As Object

    Friend gblnDirBuy As Object

    Friend gblnDirCnfOrd As Object

    Friend gblnDirOrdEntry As Object

    Friend gblnDirOrdOption As Object

    Friend gblnDirQtyLock As Object

    Friend gblndisableorefetching As Object

    Friend gblnDisplayConfirmationMsg As Object

    Friend gblnDisplayOrdMsgAfterPlace As Object

    Friend gblnEnableMultiLegMWShortcurt As Object

    Friend gblnGeneralOption1 As Object

    Friend gblnGeneralOption10 As Object

    Friend gblnGeneralOption11 As Object

    Friend gblnGeneralOption12 As Object

    Friend gblnGeneralOption13 As Object

    Friend gblnGeneralOption14 As Object

    Friend gblnGeneralOption15 As Object

    Friend gblnGeneralOption16 As Object

    Friend gblnGeneralOption17 As Object

    Friend gblnGeneralOption18 As Object

    Friend gblnGeneralOption19 As Object

    Friend gblnGeneralOption2 As Object

    Friend gblnGeneralOption20 As Object

    Friend gblnGeneralOption3 As Object

    Friend gblnGeneralOption4 As Object

    Friend gblnGeneralOption5 As Object

    Friend gblnGeneralOption6 As Object

    Friend gblnGeneralOption7 As Object

    Friend gblnGeneralOption8 As Object

    Friend gblnGeneralOption9 As Object

    Friend gblnGroupNamePortfolio As Object

    Friend gblnloadSchIntoMarketWatch As Object

    Friend gblnMessageCount As Object

    Friend gblnMoveOneClickToTrdTicket As Object

    Friend gblnNewTab As Object

    Friend gblnNewWindowFocus As Object

    Friend gblnSaveLoginIDToCombo As Object

    Friend gblnSavePasswordToControls As Object

    Friend gblnScripSearchDuration As Object

    Friend gblnSearchbarInTMC As Object

    Friend gblnSearchFeed As Object

    Friend gblnSearchFeedEX As Object

    Friend gblnSearchIntoMarketWatch As Object

    Friend gblnSearchIntoMarketWatchMW As Object

    Friend gblnShowAllFieldOFS As Object

    Friend gblnShowConfirmation As Object

    Friend gblnShowMsgForExchangeSegment As Object

    Friend gblnShowNetGrossPnL As Object

    Friend gblnShowPopUpWindow As Object

    Friend gblnShowQuote As Object

    Friend gblnStartupExchange As Object

    Friend gblnTickerSubscribedInMarketWatch As Object

    Friend gblnUserFullName As Object

    Friend gblnUserLogin As Object

    Friend gdecMinLotForEQ As Object

    Friend Sub GenerateUserSettingsFile(ByVal ParamArray args() As Object)
    End Sub

    Friend GetCurrentExchange As Object

    Friend gintChildRowColor As Object

    Friend gintColorMapping As Object

    Friend gintGridBackColor As Object

    Friend gintGridForeColor As Object

    Friend gintGroupRowColor As Object

    Friend gintKeyMappingsIntegerType As Object

    Friend gintNegativeColor As Object

    Friend gintPositiveColor As Object

    Friend gintSymbolForeColor As Object

    Friend gobjLoginUser As Object

    Friend gs_strSeriesOrder As Object

    Friend gstrAddMwNoOfExpiry As Object

    Friend gstrAddmwNoOfStrikePrice As Object

    Friend gstrCorrectionPriceInterval As Object

    Friend gstrCorrectionPriceTick As Object

    Friend gstrDefaultHeaderFont As Object

    Friend gstrGridEditableButtonColor As Object

    Friend gstrGridLockedButtonColor As Object

    Friend gstrMarketWatchContainerHeaderFont As Object

    Friend gstrMarketWatchHeaderFont As Object

    Friend gstrOrdSettingsMap As Object() = New Object(99) {}

    Friend gstrPortfolioHeaderFont As Object

    Friend gstrRiskMgmntBuyValueColor As Object

    Friend gstrRiskMgmntNetValueColor As Object

    Friend gstrRiskMgmntProfitColor As Object

    Friend gstrRiskMgmntSaleValueColor As Object

    Friend gstrSubUserId As Object

    Friend gv_strMsgBoardFont As Object

    Friend HideChartIndices As Object

    Friend HideFunctionButtons As Object

    Friend HideStaticNotifications As Object

    Friend HideStatusBar As Object

    Friend HideSymbolCodeOnChart As Object

    Friend HighContrastTheme As Object

    Friend highlightgroupbox As Object

    Friend HoverColorB As Object

    Friend HoverColorG As Object

    Friend HoverColorR As Object

    Friend IncludeIntradayOrderSquareOffTime As Object

    Friend Sub InitializeComponent(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub InitializeSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend InstantSeachDuration As Object

    Friend InstantSearchEnabled As Object

    Friend InterestRate As Object

    Friend IsLTPandChangeFromExchange As Object

    Friend IsSettingsSaved As Object

    Friend IsShoSelBut As Object

    Friend Function isSupportedFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend IsTransPop As Object

    Friend IsTransPopDOM As Object

    Friend Function isValidFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend KeepTradeTickerSetting As Object

    Friend ListFont As Object

    Friend ListLayout As Object

    Friend listMultiLegMW As Object

    Friend MargingPlusBackColor As Object

    Friend MarketCaptionBackColor As Object

    Friend MaxOrderQuantity As Object

    Friend MaxOrderValue As Object

    Friend MessageBoxFontSize As Object

    Friend Sub mn_LoadUserIDsAndPasswords(ByVal ParamArray args() As Object)
    End Sub

    Friend Const MSG_CSTM As String = "MSG_CSTM"

    Friend MultiLegMWCount As Object

    Friend nmbInstnSearchDuration As Object

    Friend nmbUserSearchDelay As Object

    Friend Sub NotifyErrorToUser(ByVal ParamArray args() As Object)
    End Sub

    Friend numScripSearchIntervalInMilliSeconds As Object

    Friend numUserSearchIntervalInMilliSeconds As Object

    Friend objBackOffice As Object

    Friend OpenInNewWindow As Object

    Friend OpenWatchListInNewTab As Object

    Friend OrderSettings As Object

    Friend rdoGTCOptnDminCnfgOutsd_Mkt_WrnngMsg As Object

    Friend rdoMrktWtchMqt As Object

    Friend rdoMrktWtchPltfrm As Object

    Friend rdoMrktWtchUsr As Object

    Friend rdoOpenInNewWindow As Object

    Friend Sub refreshColorSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend RefreshWatchlistSetting As Object

    Friend RenmeRioListview As Object

    Friend Sub ResetEventListWindowSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub ResetUserSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend ResourceCommon As Object

    Friend rowDataSample1 As Object

    Friend rowDataSample2 As Object

    Friend rowDataSample3 As Object

    Friend rowDataSample4 As Object

    Friend Sub SaveBookSpreadsheetSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SaveLoginDefaultPortfolio(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SaveNotification(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SaveOrderSetting(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SavePortfolioSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SaveWatchListSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend SaveWindowLayout As Object

    Friend SearchBarcolor As Object

    Friend SearchByFirstName As Object

    Friend SearchByLastName As Object

    Friend SearchByLoginId As Object

    Friend SearchResultColor As Object

    Friend Sub SetClientBuyBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetClientPriceBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetClientQtyBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetClientSellBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Sub SetDetachIconVisibility(ByVal ParamArray args() As Object)
    End Sub

    Friend SetStatusMessage As Object

    Friend ShowAlertToUser As Object

    Friend ShowAllSymbols As Object

    Friend showBlotter As Object

    Friend ShowBuySellToggle As Object

    Friend ShowChartInWindow As Object

    Friend ShowDetachIcon As Object

    Friend ShowFloatingIntradayOrderAlert As Object

    Friend ShowIntradayOrderProfitLoss As Object

    Friend ShowListImages As Object

    Friend ShowOrderConfirmationPopupForWebTrading As Object

    Friend showOrderGroup As Object

    Friend ShowRoutingExchange As Object

    Friend ShowSubmittedGTTPopup As Object

    Friend ShowVolumeInShares As Object

    Friend SortAscending As Object

    Friend strColorUserSettings As Object

    Friend strNOTIFICATION_CONTROL_NAME As Object

    Friend tabpagesettings As Object

    Friend tcUserSettings As Object

    Friend tltSearchBarHelpText As Object

    Friend TTSEnabled As Object

    Friend txtmaxqty As Object

    Friend TxtMessageCount As Object

    Friend UCCon As Object

    Friend ucConParamUC As Object

    Friend UseListColors As Object

    Friend UserSearchDuration As Object

    Friend WatchlistBackColor As Object

    Friend WatchlistFont As Object

    Friend ZoomWindow As Object

End Class
