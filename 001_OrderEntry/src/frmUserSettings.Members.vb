''' <summary>
''' Members that the files of frmUserSettings use and no file declares.
''' </summary>
Partial Public Class frmUserSettings

    Friend Shared _blnDarkTheme As Object

    Friend Shared _blnNewtheme As Object

    Friend Shared AllowOrderInIndicesChart As Object

    Friend Shared AllowZoom As Object

    Friend Shared AlternateMarketCaptionBackColor As Object

    Friend Shared AlternateWatchlistBackColor As Object

    Friend Shared AppCommon As Object

    Friend Shared AppCore As Object

    Friend Shared AppMsg_Settings As Object

    Friend Shared autoHideNotification As Object

    Friend Shared AutoHideWatch As Object

    Friend Shared AutoSelectFirstSymbol As Object

    Friend Shared AutoSuggestionToQuote As Object

    Friend Shared BackupRestoreClientsOrder_Watchlist As Object

    Friend Shared Sub BindFormList(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared bln_SearchFeedInMw As Object

    Friend Shared BOLT As Object

    Friend Shared CallExNo As Object

    Friend Shared CAposBackColor As Object

    Friend Shared CascadeWatchlist As Object

    Friend Shared cbActivateScripAlert As Object

    Friend Shared cbScripAlertAudible As Object

    Friend Shared chcDefaultOrderType As Object

    Friend Shared Sub chcExchange(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub chcInstruments(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared CheckSufficientFund As Object

    Friend Shared chkallowzoom As Object

    Friend Shared chkboxEnableScripSuggestion As Object

    Friend Shared chkbrcGeneralColor As Object

    Friend Shared chkdisplaynotification As Object

    Friend Shared chkenablettsetting As Object

    Friend Shared chkshowallsymbols As Object

    Friend Shared chksortacending As Object

    Friend Shared CircuitBackColor As Object

    Friend Shared ClientFont As Object

    Friend Shared cmbfont As Object

    Friend Shared cmbstartupexchangeCombo As Object

    Friend Shared cmpDefaultState As Object

    Friend Shared cmpInstrumentType As Object

    Friend Shared cmpLoginId As Object

    Friend Shared cmpMnuSequence As Object

    Friend Shared colDia As Object

    Friend Shared CollapseMWChartOrder As Object

    Friend Shared CommonGUI As Object

    Friend Shared CurrentUser As Object

    Friend Shared DefaultExchange As Object

    Friend Shared DefaultExFromLst As Object

    Friend Shared DefaultEXTo As Object

    Friend Shared DefaultOrderSettingsKey As Object

    Friend Shared DisableAutoExCheckForGTTOrder As Object

    Friend Shared DisableAutoExCheckForIntdayOrder As Object

    Friend Shared DisableExchangeIndices As Object

    Friend Shared DisableGTTDateDuration As Object

    Friend Shared DisableMarketStatus As Object

    Friend Shared DisableRiskMgmtColor As Object

    Friend Shared DisableTradeTicker As Object

    Friend Shared DisableVirtualTradeButton As Object

    Friend Shared DisplayNotification As Object

    Friend Shared DisplayWatchlistDate As Object

    Friend Shared DividendRate As Object

    Friend Shared DoNotCheckSufficientMargin As Object

    Friend Shared enableBook As Object

    Friend Shared EnableDarkTheme As Object

    Friend Shared EnableMutiLegOrder As Object

    Friend Shared enablePortfolio As Object

    Friend Shared EnableScripBarSuggestion As Object

    Friend Shared EnableScrollingInMessageBox As Object

    Friend Shared ExchangeWithFO As Object

    Friend Shared Sub FillCommonOrdSettingsUC(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultHideTradeQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultOrdType(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultPrice(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultQty(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillDefaultStateCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillKeyMapCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillMultiLegAltKeyCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillMultiLegHotKeyCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub fillOrdSettingComboforCOP(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Function FillOrdSettingsForExchange(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared Sub FillSelectedOrderSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillStartupExchangeCombo(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub FillVsColorCombobox(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared FontColor As Object

    Friend Shared frmHomeContainer As Object

    Friend Shared frmMarketWatch As Object

    Friend Shared gblnAddMarketWatchDirectly As Object

    Friend Shared gblnAllOrderScreens As Object

    Friend Shared gblnAlwaysDefaultOrderType As Object

    Friend Shared gblnArrangeGrid As Object

    Friend Shared gblnAutoLoginIfCredentialsStored As Object

    Friend Shared gblnAutoSquareOffCase As Object

    Friend Shared gblnCCDefaultsPriceQty As Object

    Friend Shared gblnCmbUsersSearchDelay As Object

    Friend Shared gblnDefaultHideQty As Object

    Friend Shared gblnDefaultOrdType As Object

    Friend Shared gblnDefaultPrice As Object

    Friend Shared gblnDefaultSetting As Object

    Friend Shared gblnDefaultState As Object

    Friend Shared gblnDefaultTradeQty As Object

    Friend Shared gblnDirBuy As Object

    Friend Shared gblnDirCnfOrd As Object

    Friend Shared gblnDirOrdEntry As Object

    Friend Shared gblnDirOrdOption As Object

    Friend Shared gblnDirQtyLock As Object

    Friend Shared gblndisableorefetching As Object

    Friend Shared gblnDisplayConfirmationMsg As Object

    Friend Shared gblnDisplayOrdMsgAfterPlace As Object

    Friend Shared gblnEnableMultiLegMWShortcurt As Object

    Friend Shared gblnGeneralOption1 As Object

    Friend Shared gblnGeneralOption10 As Object

    Friend Shared gblnGeneralOption11 As Object

    Friend Shared gblnGeneralOption12 As Object

    Friend Shared gblnGeneralOption13 As Object

    Friend Shared gblnGeneralOption14 As Object

    Friend Shared gblnGeneralOption15 As Object

    Friend Shared gblnGeneralOption16 As Object

    Friend Shared gblnGeneralOption17 As Object

    Friend Shared gblnGeneralOption18 As Object

    Friend Shared gblnGeneralOption19 As Object

    Friend Shared gblnGeneralOption2 As Object

    Friend Shared gblnGeneralOption20 As Object

    Friend Shared gblnGeneralOption3 As Object

    Friend Shared gblnGeneralOption4 As Object

    Friend Shared gblnGeneralOption5 As Object

    Friend Shared gblnGeneralOption6 As Object

    Friend Shared gblnGeneralOption7 As Object

    Friend Shared gblnGeneralOption8 As Object

    Friend Shared gblnGeneralOption9 As Object

    Friend Shared gblnGroupNamePortfolio As Object

    Friend Shared gblnloadSchIntoMarketWatch As Object

    Friend Shared gblnMessageCount As Object

    Friend Shared gblnMoveOneClickToTrdTicket As Object

    Friend Shared gblnNewTab As Object

    Friend Shared gblnNewWindowFocus As Object

    Friend Shared gblnSaveLoginIDToCombo As Object

    Friend Shared gblnSavePasswordToControls As Object

    Friend Shared gblnScripSearchDuration As Object

    Friend Shared gblnSearchbarInTMC As Object

    Friend Shared gblnSearchFeed As Object

    Friend Shared gblnSearchFeedEX As Object

    Friend Shared gblnSearchIntoMarketWatch As Object

    Friend Shared gblnSearchIntoMarketWatchMW As Object

    Friend Shared gblnShowAllFieldOFS As Object

    Friend Shared gblnShowConfirmation As Object

    Friend Shared gblnShowMsgForExchangeSegment As Object

    Friend Shared gblnShowNetGrossPnL As Object

    Friend Shared gblnShowPopUpWindow As Object

    Friend Shared gblnShowQuote As Object

    Friend Shared gblnStartupExchange As Object

    Friend Shared gblnTickerSubscribedInMarketWatch As Object

    Friend Shared gblnUserFullName As Object

    Friend Shared gblnUserLogin As Object

    Friend Shared gdecMinLotForEQ As Object

    Friend Shared Sub GenerateUserSettingsFile(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared GetCurrentExchange As Object

    Friend Shared gintChildRowColor As Object

    Friend Shared gintColorMapping As Object

    Friend Shared gintGridBackColor As Object

    Friend Shared gintGridForeColor As Object

    Friend Shared gintGroupRowColor As Object

    Friend Shared gintKeyMappingsIntegerType As Object

    Friend Shared gintNegativeColor As Object

    Friend Shared gintPositiveColor As Object

    Friend Shared gintSymbolForeColor As Object

    Friend Shared gobjLoginUser As Object

    Friend Shared gs_strSeriesOrder As Object

    Friend Shared gstrAddMwNoOfExpiry As Object

    Friend Shared gstrAddmwNoOfStrikePrice As Object

    Friend Shared gstrCorrectionPriceInterval As Object

    Friend Shared gstrCorrectionPriceTick As Object

    Friend Shared gstrDefaultHeaderFont As Object

    Friend Shared gstrGridEditableButtonColor As Object

    Friend Shared gstrGridLockedButtonColor As Object

    Friend Shared gstrMarketWatchContainerHeaderFont As Object

    Friend Shared gstrMarketWatchHeaderFont As Object

    Friend Shared gstrOrdSettingsMap As Object() = New Object(99) {}

    Friend Shared gstrPortfolioHeaderFont As Object

    Friend Shared gstrRiskMgmntBuyValueColor As Object

    Friend Shared gstrRiskMgmntNetValueColor As Object

    Friend Shared gstrRiskMgmntProfitColor As Object

    Friend Shared gstrRiskMgmntSaleValueColor As Object

    Friend Shared gstrSubUserId As Object

    Friend Shared gv_strMsgBoardFont As String

    Friend Shared HideChartIndices As Object

    Friend Shared HideFunctionButtons As Object

    Friend Shared HideStaticNotifications As Object

    Friend Shared HideStatusBar As Object

    Friend Shared HideSymbolCodeOnChart As Object

    Friend Shared HighContrastTheme As Object

    Friend Shared highlightgroupbox As Object

    Friend Shared HoverColorB As Object

    Friend Shared HoverColorG As Object

    Friend Shared HoverColorR As Object

    Friend Shared IncludeIntradayOrderSquareOffTime As Object

    Friend Shared Sub InitializeComponent(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub InitializeSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared InstantSeachDuration As Object

    Friend Shared InstantSearchEnabled As Object

    Friend Shared InterestRate As Object

    Friend Shared IsLTPandChangeFromExchange As Object

    Friend Shared IsSettingsSaved As Object

    Friend Shared IsShoSelBut As Object

    Friend Shared Function isSupportedFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared IsTransPop As Object

    Friend Shared IsTransPopDOM As Object

    Friend Shared Function isValidFont(ByVal ParamArray args() As Object) As Object
        Return Nothing
    End Function

    Friend Shared KeepTradeTickerSetting As Object

    Friend Shared ListFont As Object

    Friend Shared ListLayout As Object

    Friend Shared listMultiLegMW As Object

    Friend Shared MargingPlusBackColor As Object

    Friend Shared MarketCaptionBackColor As Object

    Friend Shared MaxOrderQuantity As Object

    Friend Shared MaxOrderValue As Object

    Friend Shared MessageBoxFontSize As Object

    Friend Shared Sub mn_LoadUserIDsAndPasswords(ByVal ParamArray args() As Object)
    End Sub

    Friend Const MSG_CSTM As String = "MSG_CSTM"

    Friend Shared MultiLegMWCount As Object

    Friend Shared nmbInstnSearchDuration As Object

    Friend Shared nmbUserSearchDelay As Object

    Friend Shared Sub NotifyErrorToUser(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared numScripSearchIntervalInMilliSeconds As Object

    Friend Shared numUserSearchIntervalInMilliSeconds As Object

    Friend Shared objBackOffice As Object

    Friend Shared OpenInNewWindow As Object

    Friend Shared OpenWatchListInNewTab As Object

    Friend Shared OrderSettings As Object

    Friend Shared rdoGTCOptnDminCnfgOutsd_Mkt_WrnngMsg As Object

    Friend Shared rdoMrktWtchMqt As Object

    Friend Shared rdoMrktWtchPltfrm As Object

    Friend Shared rdoMrktWtchUsr As Object

    Friend Shared rdoOpenInNewWindow As Object

    Friend Shared Sub refreshColorSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared RefreshWatchlistSetting As Object

    Friend Shared RenmeRioListview As Object

    Friend Shared Sub ResetEventListWindowSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub ResetUserSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared ResourceCommon As Object

    Friend Shared rowDataSample1 As Object

    Friend Shared rowDataSample2 As Object

    Friend Shared rowDataSample3 As Object

    Friend Shared rowDataSample4 As Object

    Friend Shared Sub SaveBookSpreadsheetSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveLoginDefaultPortfolio(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveNotification(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveOrderSetting(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SavePortfolioSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SaveWatchListSettings(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared SaveWindowLayout As Object

    Friend Shared SearchBarcolor As Object

    Friend Shared SearchByFirstName As Object

    Friend Shared SearchByLastName As Object

    Friend Shared SearchByLoginId As Object

    Friend Shared SearchResultColor As Object

    Friend Shared Sub SetClientBuyBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetClientPriceBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetClientQtyBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetClientSellBackColor(ByVal ParamArray args() As Object)
    End Sub

    Friend Shared Sub SetDetachIconVisibility(ByVal ParamArray args() As Object)
    End Sub

    ''' <summary>Shows the text in the screen's status strip.</summary>
    Friend Sub SetStatusMessage(ByVal pstrMessage As String)
        sbarTotal.Text = pstrMessage
    End Sub

    Friend Shared ShowAlertToUser As Object

    Friend Shared ShowAllSymbols As Object

    Friend Shared showBlotter As Object

    Friend Shared ShowBuySellToggle As Object

    Friend Shared ShowChartInWindow As Object

    Friend Shared ShowDetachIcon As Object

    Friend Shared ShowFloatingIntradayOrderAlert As Object

    Friend Shared ShowIntradayOrderProfitLoss As Object

    Friend Shared ShowListImages As Object

    Friend Shared ShowOrderConfirmationPopupForWebTrading As Object

    Friend Shared showOrderGroup As Object

    Friend Shared ShowRoutingExchange As Object

    Friend Shared ShowSubmittedGTTPopup As Object

    Friend Shared ShowVolumeInShares As Object

    Friend Shared SortAscending As Object

    Friend Shared strColorUserSettings As String

    Friend Shared strNOTIFICATION_CONTROL_NAME As Object

    Friend Shared tabpagesettings As Object

    Friend Shared tcUserSettings As Object

    Friend Shared tltSearchBarHelpText As Object

    Friend Shared TTSEnabled As Object

    Friend Shared txtmaxqty As Object

    Friend WithEvents TxtMessageCount As New GUI.cmpTextbox

    Friend Shared UCCon As Object

    Friend Shared ucConParamUC As Object

    Friend Shared UseListColors As Object

    Friend Shared UserSearchDuration As Object

    Friend Shared WatchlistBackColor As Object

    Friend Shared WatchlistFont As Object

    Friend Shared ZoomWindow As Object

End Class
