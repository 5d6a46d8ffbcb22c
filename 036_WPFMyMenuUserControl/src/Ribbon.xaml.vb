' Turns ribbon and application-menu commands into ordinary .NET events, so the host window can
' react to them without handling ribbon elements itself. Nearly every method is a one-line relay
' that calls RaiseEvent on one matching event. None of them passes data, apart from the link
' address sent with RemoveSelectedLink_Clicked. Public relays let the host raise an event from its
' own code, while private ones can be called only from inside the control. The only state is
' _clickedItem: LinkButton_GotFocus writes it, and mnuRemoveQuickLink_Click reads and clears it. A
' link must therefore gain focus before its Remove entry can act on it.
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "fields"

    ''' <summary>
    ''' These events carry no arguments, so the event name alone tells the host which command was
    ''' chosen. RaiseEvent does nothing when no one has subscribed, so no handler check is needed
    ''' before raising.
    ''' </summary>
    Public Event IndicesBoard_Clicked As IndicesBoard_ClickedEventHandler
    Public Event AuctionMbp_Clicked As AuctionMbp_ClickedEventHandler
    ''' <summary>
    ''' ActionWatch_Clicked is raised by the private ActionWatch_OnExcute. This file gives the host
    ''' no public method for it, unlike AuctionMbp_Clicked and IndicesBoard_Clicked above and below
    ''' it.
    ''' </summary>
    Public Event ActionWatch_Clicked As ActionWatch_ClickedEventHandler
    Public Event CorporateInfoAnalysis_Clicked As CorporateInfoAnalysis_ClickedEventHandler
    ''' <summary>
    ''' GappingUpToday_Clicked and GappingDownToday_Clicked are separate events with no direction
    ''' argument, so a host that treats both alike must attach a handler to each.
    ''' </summary>
    Public Event GappingUpToday_Clicked As GappingUpToday_ClickedEventHandler
    Public Event GappingDownToday_Clicked As GappingDownToday_ClickedEventHandler
    Public Event BullishBarReversal_Clicked As BullishBarReversal_ClickedEventHandler
    Public Event BearishBarReversal_Clicked As BearishBarReversal_ClickedEventHandler
    Public Event MarketStatistics_Clicked As MarketStatistics_ClickedEventHandler
    Public Event New52WeekHighLow_Clicked As New52WeekHighLow_ClickedEventHandler
    Public Event StockLoosingMomentum_Clicked As StockLoosingMomentum_ClickedEventHandler
    Public Event StockGainingMomentum_Clicked As StockGainingMomentum_ClickedEventHandler
    Public Event ApplyTheme_Clicked As ApplyTheme_ClickedEventHandler
    Public Event MultiLegOrder_Clicked As MultiLegOrder_ClickedEventHandler
    ''' <summary>
    ''' Raised from the command handler ZALVITROStarMF_Executed rather than from an onClicked relay,
    ''' so it fires every time that handler runs, whatever invoked the command.
    ''' </summary>
    Public Event ZALVITROStarMF_Clicked As ZALVITROStarMF_ClickedEventHandler


    ''' <summary>
    ''' The signature matches ExecutedRoutedEventHandler, so it can serve as a command binding's
    ''' Executed handler. Sender and e are dropped, so subscribers cannot tell which element or
    ''' command parameter invoked it.
    ''' </summary>
    Private Sub ZALVITROStarMF_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ZALVITROStarMF_Clicked()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as ZALVITROStarMF_Executed, and the command's sender and arguments are
    ''' not passed on.
    ''' </summary>
    Private Sub SIP_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent SIP_Clicked()
    End Sub

    Private Sub ProductHelp_Executed(sender As Object, e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ProductHelp_Clicked()
    End Sub


#End Region
#Region "methods"
    ''' <summary>
    ''' Public, so the host can raise this event from code just as a menu click would. Handlers run
    ''' synchronously in subscription order. An exception in one handler propagates to the caller
    ''' and skips the handlers after it.
    ''' </summary>
    Public Sub StockLoosingMomentum_onClicked()
        RaiseEvent StockLoosingMomentum_Clicked()
    End Sub

    ''' <summary>
    ''' Because no data is passed, a subscriber cannot tell a call from host code apart from any
    ''' other raise of StockGainingMomentum_Clicked.
    ''' </summary>
    Public Sub StockGainingMomentum_onClicked()
        RaiseEvent StockGainingMomentum_Clicked()
    End Sub

    ''' <summary>
    ''' One event covers new highs and new lows alike, with no flag to tell them apart, so any split
    ''' between the two is left to the subscriber.
    ''' </summary>
    Public Sub New52WeekHighLow_onClicked()
        RaiseEvent New52WeekHighLow_Clicked()
    End Sub

    ''' <summary>
    ''' Capitalised as OnClicked, unlike the onClicked methods above. Visual Basic names are
    ''' case-insensitive, so callers may write either spelling.
    ''' </summary>
    Public Sub GappingUpToday_OnClicked()
        RaiseEvent GappingUpToday_Clicked()
    End Sub

    Public Sub GappingDownToday_OnClicked()
        RaiseEvent GappingDownToday_Clicked()
    End Sub
    ''' <summary>
    ''' BullishBarReversal_OnClicked and BearishBarReversal_OnClicked each raise only their own
    ''' event, so calling one never notifies subscribers of the other.
    ''' </summary>
    Public Sub BullishBarReversal_OnClicked()
        RaiseEvent BullishBarReversal_Clicked()
    End Sub

    Public Sub BearishBarReversal_OnClicked()
        RaiseEvent BearishBarReversal_Clicked()
    End Sub

    Public Sub MarketStatistics_OnClicked()
        RaiseEvent MarketStatistics_Clicked()
    End Sub

#End Region

#Region "Main Screen"
    ''' <summary>
    ''' Private, so only this control can raise this event and the host can only subscribe to it.
    ''' </summary>
    Private Sub ActionWatch_OnExcute()
        RaiseEvent ActionWatch_Clicked()
    End Sub

    ''' <summary>
    ''' MutualFund_onClicked is public, while ActionWatch_OnExcute just above is private. In this
    ''' region the host can therefore trigger some events from code but only subscribe to others.
    ''' </summary>
    Public Sub MutualFund_onClicked()
        RaiseEvent MutualFund_Clicked()
    End Sub

    Public Sub OFS_onClicked()
        RaiseEvent OFS_Clicked()
    End Sub

    Public Sub MultiLegOrder_onClicked()
        RaiseEvent MultiLegOrder_Clicked()
    End Sub
    Public Sub AuctionMbp_onClicked()
        RaiseEvent AuctionMbp_Clicked()
    End Sub

    Public Sub IndicesBoard_onClicked()
        RaiseEvent IndicesBoard_Clicked()
    End Sub

    Public Sub WelcomeLetter_onClicked()
        RaiseEvent WelcomeLetter_Clicked()
    End Sub

    ''' <summary>
    ''' Nothing in this method touches a connection. With no subscriber, calling it has no effect at
    ''' all.
    ''' </summary>
    Public Sub DisConnect_onClicked()
        RaiseEvent DisConnect_Clicked()
    End Sub

    Public Sub CorporateInfoAnalysis_onClicked()
        RaiseEvent CorporateInfoAnalysis_Clicked()

    End Sub
    ''' <summary>
    ''' No data goes out with the event, so the subscriber must find on its own side whatever is to
    ''' be exported.
    ''' </summary>
    Public Sub ExportToExcel_onClicked()
        RaiseEvent ExportToExcel_Clicked()
    End Sub


    ''' <summary>
    ''' ExchangeTime_Clicked passes no time value. Any time shown or adjusted comes from the
    ''' subscriber.
    ''' </summary>
    Public Sub ExchangeTime_onClicked()
        RaiseEvent ExchangeTime_Clicked()
    End Sub

    ''' <summary>
    ''' This raises SingleSingOn_Clicked, not an event named after this method, so subscribers must
    ''' attach to that name.
    ''' </summary>
    Public Sub SingleSign_onClicked()
        RaiseEvent SingleSingOn_Clicked()
    End Sub

    Public Sub ICDM_onClicked()
        RaiseEvent ICDM_Clicked()
    End Sub

#End Region

#Region "User"
    ''' <summary>
    ''' Every method in this region is private, so the host can subscribe to these events but has no
    ''' method here with which to raise them.
    ''' </summary>
    Private Sub DP_OnExcute()
        RaiseEvent DP_Clicked()
    End Sub

    Private Sub ExchangeReport_OnExcute()
        RaiseEvent ExchangeReport_Clicked()
    End Sub

    Private Sub ExchangeLimit_OnExcute()
        RaiseEvent ExchangeLimit_Clicked()
    End Sub

    Private Sub SpreadHelp_OnExcute()
        RaiseEvent SpreadHelp_Clicked()
    End Sub

    ''' <summary>
    ''' DownloadClientMasters_Clicked is separate from DownloadMasters_Clicked in the menu-items
    ''' region, so subscribing to one does not catch the other.
    ''' </summary>
    Private Sub DownloadClientMasters_OnExcute()
        RaiseEvent DownloadClientMasters_Clicked()
    End Sub

    ''' <summary>
    ''' This starts no transfer here. If no handler is attached, the request is dropped without any
    ''' error.
    ''' </summary>
    Private Sub SyncToServer_OnExcute()
        RaiseEvent SyncToServer_Clicked()
    End Sub

    Private Sub ContactUs_OnExcute()
        RaiseEvent ContactUs_Clicked()
    End Sub

    Private Sub MTMUser_OnExcute()
        RaiseEvent MTMUser_Clicked()
    End Sub

#End Region

#Region "Report"

    ''' <summary>
    ''' The three report relays are private and take no parameters, so any report options must be
    ''' gathered by the subscriber.
    ''' </summary>
    Private Sub OrderTradeSummary_OnExcute()
        RaiseEvent OrderTradeSummary_Clicked()
    End Sub

    Private Sub OFSOrderBulkModificationBook_OnExcute()
        RaiseEvent OFSOrderBulkModificationBook_Clicked()
    End Sub

    Private Sub OrderExecutionSummary_OnExcute()
        RaiseEvent OrderExecutionSummary_Clicked()
    End Sub


#End Region

#Region "OrderEntry"


    ''' <summary>
    ''' This region mixes private OnExcute relays with two public onClicked methods, MyMarketWatch
    ''' and MyMarketWatchDef, which are the only ones here the host can call.
    ''' </summary>
    Private Sub File_OnExcute()
        RaiseEvent File_Clicked()
    End Sub

    Private Sub AutoQuoteEntry_OnExcute()
        RaiseEvent AutoQuoteEntry_Clicked()
    End Sub

    ''' <summary>
    ''' MyMarketWatch_Clicked and MyMarketWatchDef_Clicked are distinct events, so a subscriber to
    ''' one is not called for the other.
    ''' </summary>
    Public Sub MyMarketWatch_onClicked()
        RaiseEvent MyMarketWatch_Clicked()
    End Sub

    Public Sub MyMarketWatchDef_onClicked()
        RaiseEvent MyMarketWatchDef_Clicked()
    End Sub

    ''' <summary>
    ''' Handlers run inside this call, so a slow handler holds up the ribbon until it returns.
    ''' </summary>
    Private Sub Buy_OnExcute()
        RaiseEvent Buy_Clicked()
    End Sub

    ''' <summary>
    ''' Buy and Sell are separate events with no side argument. A host that reuses one order form
    ''' learns the side only from which event it subscribed to.
    ''' </summary>
    Private Sub Sell_OnExcute()
        RaiseEvent Sell_Clicked()
    End Sub

    ''' <summary>
    ''' Raises Buy_FNOClicked, which has no underscore before Clicked, unlike Buy_Clicked.
    ''' Subscribers must use that exact name.
    ''' </summary>
    Private Sub Buy_FNO_OnExcute()
        RaiseEvent Buy_FNOClicked()
    End Sub

    Private Sub Sell_FNO_OnExcute()
        RaiseEvent Sell_FNOClicked()
    End Sub

    ''' <summary>
    ''' Buy_FastClicked and Sell_FastClicked below follow the same naming as the FNO events, with no
    ''' underscore before Clicked.
    ''' </summary>
    Private Sub Buy_Fast_OnExcute()
        RaiseEvent Buy_FastClicked()
    End Sub

    Private Sub Sell_Fast_OnExcute()
        RaiseEvent Sell_FastClicked()
    End Sub

    ''' <summary>
    ''' Creating a basket and placing a basket order are separate events. Nothing here checks that
    ''' Createbasket_Clicked was raised before PlaceBasketOrder_Clicked.
    ''' </summary>
    Private Sub Createbasket_OnExcute()
        RaiseEvent Createbasket_Clicked()
    End Sub

    Private Sub PlaceBasketOrder_OnExcute()
        RaiseEvent PlaceBasketOrder_Clicked()
    End Sub

    Private Sub OddLots_OnExcute()
        RaiseEvent OddLots_Clicked()
    End Sub

    Private Sub Add6A7A_OnExcute()
        RaiseEvent Add6A7A_Clicked()
    End Sub

    Private Sub Batch_OnExcute()
        RaiseEvent Batch_Clicked()
    End Sub

#End Region

#Region "CurrencyDerivative"
    ''' <summary>
    ''' Exercise_Clicked and ExerciseDeliveryNCDEX_Clicked come from different relays, so a host
    ''' that handles both must subscribe twice.
    ''' </summary>
    Private Sub Exercise_OnExcute()
        RaiseEvent Exercise_Clicked()
    End Sub

    Private Sub ExerciseDeliveryNCDEX_OnExcute()
        RaiseEvent ExerciseDeliveryNCDEX_Clicked()
    End Sub



    ''' <summary>
    ''' LatestReports_Clicked carries no report identifier, so the subscriber decides which reports
    ''' count as latest.
    ''' </summary>
    Private Sub LatestReports_OnExcute()
        RaiseEvent LatestReports_Clicked()
    End Sub


#End Region

#Region "Toolbox"

    ''' <summary>
    ''' The event carries no script, so the subscriber chooses what is added and where.
    ''' </summary>
    Private Sub AddScript_OnExcute()
        RaiseEvent AddScript_Clicked()
    End Sub

#End Region

#Region "Contract"

    ''' <summary>
    ''' Each contract source has its own event and relay. Adding another source means a new event
    ''' here and a new subscription in the host.
    ''' </summary>
    Private Sub AddContract_OnExcute()
        RaiseEvent AddContract_Clicked()
    End Sub
    Private Sub AddNSECurrencyContract_OnExcute()
        RaiseEvent AddNSECurrencyContract_Clicked()
    End Sub

    Private Sub AddNCDEXContract_OnExcute()
        RaiseEvent AddNCDEXContract_Clicked()
    End Sub

    Private Sub AddNMCEContract_OnExcute()
        RaiseEvent AddNMCEContract_Clicked()
    End Sub

    Private Sub AddGBOTContracts_OnExcute()
        RaiseEvent AddGBOTContracts_Clicked()
    End Sub
    ''' <summary>
    ''' DeleteScrip_Clicked passes no scrip, so the subscriber must work out which one is selected
    ''' before deleting.
    ''' </summary>
    Private Sub DeleteScrip_OnExcute()
        RaiseEvent DeleteScrip_Clicked()
    End Sub

#End Region

#Region "Window"
    ''' <summary>
    ''' The control changes no window itself. Which window to minimize or close is left to the
    ''' subscriber.
    ''' </summary>
    Private Sub Minimize_OnExcute()
        RaiseEvent Minimize_Clicked()
    End Sub

    ''' <summary>
    ''' NewAlert_Clicked is unrelated to OpenAlertMessages_Clicked below; raising one does not raise
    ''' the other.
    ''' </summary>
    Private Sub NewAlert_OnExcute()
        RaiseEvent NewAlert_Clicked()
    End Sub

    Private Sub Close_OnExcute()
        RaiseEvent Close_Clicked()
    End Sub

    ''' <summary>
    ''' Admin, alert and broadcast messages each raise their own event, so one shared viewer in the
    ''' host would need three subscriptions.
    ''' </summary>
    Private Sub OpenAdminMessages_OnExcute()
        RaiseEvent OpenAdminMessages_Clicked()
    End Sub

    Private Sub OpenAlertMessages_OnExcute()
        RaiseEvent OpenAlertMessages_Clicked()
    End Sub

    Private Sub OpenBroadcastMessages_OnExcute()
        RaiseEvent OpenBroadcastMessages_Clicked()
    End Sub


    ''' <summary>
    ''' ReConnect_OnExcute is private, while DisConnect_onClicked is public. The host can request a
    ''' disconnect from code but has no method here to request a reconnect.
    ''' </summary>
    Private Sub ReConnect_OnExcute()
        RaiseEvent ReConnect_Clicked()
    End Sub

    ''' <summary>
    ''' Raising this only notifies subscribers. Logging out, reconnecting or exiting happens only if
    ''' the host acts on the event.
    ''' </summary>
    Private Sub LogOut_OnExcute()
        RaiseEvent LogOut_Clicked()
    End Sub

    ''' <summary>
    ''' Raising Exit_Clicked does not raise LogOut_Clicked. A host that must log out before exiting
    ''' has to do so in its Exit handler.
    ''' </summary>
    Private Sub Exit_OnExcute()
        RaiseEvent Exit_Clicked()
    End Sub

#End Region

#Region "Menu Items"
    ''' <summary>
    ''' Each item of the application menu in UserControl1.xaml raises its event through one of these,
    ''' in the same way as the handlers above.
    ''' </summary>
    Private Sub LockTerminal_onClicked()
        RaiseEvent LockTerminal_Clicked()
    End Sub

    ''' <summary>
    ''' ChangePassword_Clicked and ChangeTransactionPassword_Clicked are separate, so each password
    ''' form needs its own subscription.
    ''' </summary>
    Private Sub ChangePassword_onClicked()
        RaiseEvent ChangePassword_Clicked()
    End Sub

    Private Sub ChangeTransactionPassword_onClicked()
        RaiseEvent ChangeTransactionPassword_Clicked()
    End Sub

    Private Sub ChangeAuthenticationImage_onClicked()
        RaiseEvent ChangeAuthenticationImage_Clicked()
    End Sub

    Private Sub DownloadMasters_onClicked()
        RaiseEvent DownloadMasters_Clicked()
    End Sub

    Private Sub MessageLog_onClicked()
        RaiseEvent MessageLog_Clicked()
    End Sub

    Private Sub Freeze_onClicked()
        RaiseEvent Freeze_Clicked()
    End Sub

    Private Sub Myhome_onClicked()
        RaiseEvent Myhome_Clicked()
    End Sub

    ''' <summary>
    ''' MultipleMarketWatch_Clicked is a different event from MyMarketWatch_Clicked and
    ''' MyMarketWatchDef_Clicked in the OrderEntry region.
    ''' </summary>
    Private Sub MultipleMarketWatch_onClicked()
        RaiseEvent MultipleMarketWatch_Clicked()
    End Sub

    Private Sub DownloadTouchLineScripts_onClicked()
        RaiseEvent DownloadTouchLineScripts_Clicked()
    End Sub

    Private Sub ListFormula_onClicked()
        RaiseEvent ListFormula_Clicked()
    End Sub

    ''' <summary>
    ''' Each auction source raises its own event, and none of these three relays passes an exchange
    ''' code.
    ''' </summary>
    Private Sub ZALVITROAuctions_onClicked()
        RaiseEvent ZALVITROAuctions_Clicked()
    End Sub

    Private Sub BSEEGRAuctions_onClicked()
        RaiseEvent BSEEGRAuctions_Clicked()
    End Sub

    Private Sub NSEAuctions_onClicked()
        RaiseEvent NSEAuctions_Clicked()
    End Sub

    ''' <summary>
    ''' MarketDepth_Clicked and CombinedMarketDepth_Clicked are independent. The subscriber, not
    ''' this control, decides which securities each view covers.
    ''' </summary>
    Private Sub MarketDepth_onClicked()
        RaiseEvent MarketDepth_Clicked()
    End Sub

    Private Sub CombinedMarketDepth_onClicked()
        RaiseEvent CombinedMarketDepth_Clicked()
    End Sub

    Private Sub Charts_onClicked()
        RaiseEvent Charts_Clicked()
    End Sub

    Private Sub ZALVITROCharts_onClicked()
        RaiseEvent ZALVITROCharts_Clicked()
    End Sub

    Private Sub DetailsSecurityContract_onClicked()
        RaiseEvent DetailsSecurityContract_Clicked()
    End Sub

    Private Sub SpanMargin_onClicked()
        RaiseEvent SpanMargin_Clicked()
    End Sub

    Private Sub OptionChain_onClicked()
        RaiseEvent OptionChain_Clicked()
    End Sub

    ''' <summary>
    ''' Ranking by volume and ranking by value are separate events rather than one event with a sort
    ''' argument, so the subscriber knows the order from which event fired.
    ''' </summary>
    Private Sub MostActiveByVolume_onClicked()
        RaiseEvent MostActiveByVolume_Clicked()
    End Sub

    Private Sub MostActiveByValue_onClicked()
        RaiseEvent MostActiveByValue_Clicked()
    End Sub

    ''' <summary>
    ''' TopGainers_Clicked and TopLosers_Clicked likewise differ only by event, with no count or
    ''' threshold passed.
    ''' </summary>
    Private Sub TopGainers_onClicked()
        RaiseEvent TopGainers_Clicked()
    End Sub

    Private Sub TopLosers_onClicked()
        RaiseEvent TopLosers_Clicked()
    End Sub

    Private Sub MarketMovement_onClicked()
        RaiseEvent MarketMovement_Clicked()
    End Sub

    Private Sub IndicesByQuarter_onClicked()
        RaiseEvent IndicesByQuarter_Clicked()
    End Sub

    Private Sub UserAlertDetails_onClicked()
        RaiseEvent UserAlertDetails_Clicked()
    End Sub

    Private Sub ManualQuoteEntry_onClicked()
        RaiseEvent ManualQuoteEntry_Clicked()
    End Sub

    ''' <summary>
    ''' The order, trade and net-position book relays below each raise a distinct event, so one
    ''' handler for all of them must be attached to each event.
    ''' </summary>
    Private Sub MyOrderBook_onClicked()
        RaiseEvent MyOrderBook_Clicked()
    End Sub

    Private Sub MyTradeBook_onClicked()
        RaiseEvent MyTradeBook_Clicked()
    End Sub

    Private Sub MyNetPosition_onClicked()
        RaiseEvent MyNetPosition_Clicked()
    End Sub

    Private Sub MyTradeNetPosition_onClicked()
        RaiseEvent MyTradeNetPosition_Clicked()
    End Sub

    Private Sub ActivityLog_onClicked()
        RaiseEvent ActivityLog_Clicked()
    End Sub

    Private Sub ShowTradeTicker_onClicked()
        RaiseEvent ShowTradeTicker_Clicked()
    End Sub

    Private Sub MyMargins_onClicked()
        RaiseEvent MyMargins_Clicked()
    End Sub

    Private Sub SPHolding_onClicked()
        RaiseEvent SPHolding_Clicked()
    End Sub

    Private Sub ClientReport_onClicked()
        RaiseEvent ClientReport_Clicked()
    End Sub

    Private Sub DownloadOrders_onClicked()
        RaiseEvent DownloadOrders_Clicked()
    End Sub

    Private Sub DownloadTrades_onClicked()
        RaiseEvent DownloadTrades_Clicked()
    End Sub

    Private Sub ZALROROSummary_onClicked()
        RaiseEvent ZALROROSummary_Clicked()
    End Sub

    ''' <summary>
    ''' The five MySLB relays that follow each raise their own event. None of them passes a filter.
    ''' </summary>
    Private Sub MySLBTrades_onClicked()
        RaiseEvent MySLBTrades_Clicked()
    End Sub

    Private Sub MySLBOI_onClicked()
        RaiseEvent MySLBOI_Clicked()
    End Sub

    Private Sub MySLBMktData_onClicked()
        RaiseEvent MySLBMktData_Clicked()
    End Sub

    Private Sub MySLBOIData_onClicked()
        RaiseEvent MySLBOIData_Clicked()
    End Sub

    Private Sub MySLBNEWTRADEDWD_onClicked()
        RaiseEvent MySLBNEWTRADEDWD_Clicked()
    End Sub

    Private Sub MyInstitutionalTrades_onClicked()
        RaiseEvent MyInstitutionalTrades_Clicked()
    End Sub

    Private Sub ListExercise_onClicked()
        RaiseEvent ListExercise_Clicked()
    End Sub

    Private Sub BhavCopy_onClicked()
        RaiseEvent BhavCopy_Clicked()
    End Sub

    Private Sub SpotPrice_onClicked()
        RaiseEvent SpotPrice_Clicked()
    End Sub

    Private Sub NCDEXWarehouseDetails_onClicked()
        RaiseEvent NCDEXWarehouseDetails_Clicked()
    End Sub

    Private Sub NMCEWarehouseDetails_onClicked()
        RaiseEvent NMCEWarehouseDetails_Clicked()
    End Sub

    Private Sub AllOrdersandTradeMessages_onClicked()
        RaiseEvent AllOrdersandTradeMessages_Clicked()
    End Sub

    Private Sub AutoOrderSlicing_onClicked()
        RaiseEvent AutoOrderSlicing_Clicked()
    End Sub

    Private Sub ArbitragePortfolio_onClicked()
        RaiseEvent ArbitragePortfolio_Clicked()
    End Sub

    Private Sub Portfolio_onClicked()
        RaiseEvent Portfolio_Clicked()
    End Sub

    Private Sub PortfolioMapping_onClicked()
        RaiseEvent PortfolioMapping_Clicked()
    End Sub

    Private Sub MarginSummary_onClicked()
        RaiseEvent MarginSummary_Clicked()
    End Sub

    Private Sub TurnOverSummary_onClicked()
        RaiseEvent TurnOverSummary_Clicked()
    End Sub

    Private Sub LimitsSummary_onClicked()
        RaiseEvent LimitsSummary_Clicked()
    End Sub

    Private Sub AdminReport_onClicked()
        RaiseEvent AdminReport_Clicked()
    End Sub

    Private Sub SendMessages_onClicked()
        RaiseEvent SendMessages_Clicked()
    End Sub

    Private Sub ViewClientMasters_onClicked()
        RaiseEvent ViewClientMasters_Clicked()
    End Sub

    Private Sub Admin_onClicked()
        RaiseEvent Admin_Clicked()
    End Sub

    Private Sub Users_onClicked()
        RaiseEvent Users_Clicked()
    End Sub

    Private Sub IPAddress_onClicked()
        RaiseEvent IPAddress_Clicked()
    End Sub

    Private Sub UserExchangeIdentifier_onClicked()
        RaiseEvent UserExchangeIdentifier_Clicked()
    End Sub

    Private Sub UserPrefExch_onClicked()
        RaiseEvent UserPrefExch_Clicked()
    End Sub

    Private Sub EmployeeUsers_onClicked()
        RaiseEvent EmployeeUsers_Clicked()
    End Sub

    Private Sub TradingRights_onClicked()
        RaiseEvent TradingRights_Clicked()
    End Sub

    ''' <summary>
    ''' UserDeposit_Clicked and NewUserDeposit_Clicked are distinct, so subscribing to one does not
    ''' cover the other.
    ''' </summary>
    Private Sub UserDeposit_onClicked()
        RaiseEvent UserDeposit_Clicked()
    End Sub

    Private Sub NewUserDeposit_onClicked()
        RaiseEvent NewUserDeposit_Clicked()
    End Sub

    Private Sub Margins_onClicked()
        RaiseEvent Margins_Clicked()
    End Sub

    Private Sub Limits_onClicked()
        RaiseEvent Limits_Clicked()
    End Sub

    Private Sub MarkToMarket_onClicked()
        RaiseEvent MarkToMarket_Clicked()
    End Sub

    Private Sub UserRiskPreferences_onClicked()
        RaiseEvent UserRiskPreferences_Clicked()
    End Sub

    Private Sub CreateProductBasket_onClicked()
        RaiseEvent CreateProductBasket_Clicked()
    End Sub

    Private Sub ProductBasketMapping_onClicked()
        RaiseEvent ProductBasketMapping_Clicked()
    End Sub

    Private Sub Profiles_onClicked()
        RaiseEvent Profiles_Clicked()
    End Sub

    Private Sub Settings_onClicked()
        RaiseEvent Settings_Clicked()
    End Sub

    Private Sub ListLoginInfo_onClicked()
        RaiseEvent ListLoginInfo_Clicked()
    End Sub

    Private Sub UserGroupLevel_onClicked()
        RaiseEvent UserGroupLevel_Clicked()
    End Sub

    Private Sub ZALVITROSurveillance_onClicked()
        RaiseEvent ZALVITROSurveillance_Clicked()
    End Sub

    Private Sub RolesAndActions_onClicked()
        RaiseEvent RolesAndActions_Clicked()
    End Sub

    Private Sub RolesAndUsers_onClicked()
        RaiseEvent RolesAndUsers_Clicked()
    End Sub

    ''' <summary>
    ''' Each download below has its own event and passes no date range or account, so all such
    ''' choices are left to the subscriber.
    ''' </summary>
    Private Sub DownloadBankTransaction_onClicked()
        RaiseEvent DownloadBankTransaction_Clicked()
    End Sub

    Private Sub DownloadDepositTransactions_onClicked()
        RaiseEvent DownloadDepositTransactions_Clicked()
    End Sub

    Private Sub DownloadUserPayoutTransaction_onClicked()
        RaiseEvent DownloadUserPayoutTransaction_Clicked()
    End Sub

    Private Sub DownloadDPRelease_onClicked()
        RaiseEvent DownloadDPRelease_Clicked()
    End Sub

    Private Sub DownloadPaymentRelease_onClicked()
        RaiseEvent DownloadPaymentRelease_Clicked()
    End Sub

    Private Sub AddDMATAccountNumber_onClicked()
        RaiseEvent AddDMATAccountNumber_Clicked()
    End Sub

    Private Sub AddUserBankDetails_onClicked()
        RaiseEvent AddUserBankDetails_Clicked()
    End Sub

    Private Sub MaintainBankAccount_onClicked()
        RaiseEvent MaintainBankAccount_Clicked()
    End Sub

    Private Sub MaintainDPAccount_onClicked()
        RaiseEvent MaintainDPAccount_Clicked()
    End Sub

    Private Sub Status_onClicked()
        RaiseEvent Status_Clicked()
    End Sub

    Private Sub UserSettings_onClicked()
        RaiseEvent UserSettings_Clicked()
    End Sub

    Private Sub UserConfigurations_onClicked()
        RaiseEvent UserConfigurations_Clicked()
    End Sub

    Private Sub ExchangeStatus_onClicked()
        RaiseEvent ExchangeStatus_Clicked()
    End Sub

    Private Sub KeyMapping_onClicked()
        RaiseEvent KeyMapping_Clicked()
    End Sub

    Private Sub OpenKeyMap_onClicked()
        RaiseEvent OpenKeyMap_Clicked()
    End Sub

    Private Sub DownloadUpdates_onClicked()
        RaiseEvent DownloadUpdates_Clicked()
    End Sub

    ''' <summary>
    ''' RollBack_Clicked is independent of DownloadUpdates_Clicked. Nothing here tracks whether an
    ''' update was downloaded before a rollback is raised.
    ''' </summary>
    Private Sub RollBack_onClicked()
        RaiseEvent RollBack_Clicked()
    End Sub

    Private Sub OptionsCalculator_onClicked()
        RaiseEvent OptionsCalculator_Clicked()
    End Sub

    Private Sub NewsPlus_onClicked()
        RaiseEvent NewsPlus_Clicked()
    End Sub

    Private Sub DPTransfer_onClicked()
        RaiseEvent DPTransfer_Clicked()
    End Sub

    Private Sub ELRANIXFunds_onClicked()
        RaiseEvent ELRANIXFunds_Clicked()
    End Sub

    Private Sub ELRANIXStocks_onClicked()
        RaiseEvent ELRANIXStocks_Clicked()
    End Sub

    Private Sub FixedDepositReport_onClicked()
        RaiseEvent FixedDepositReport_Clicked()
    End Sub

    Private Sub InsuranceReport_onClicked()
        RaiseEvent InsuranceReport_Clicked()
    End Sub

    Private Sub MyPaymentsBook_onClicked()
        RaiseEvent MyPaymentsBook_Clicked()
    End Sub

    Private Sub TransferFunds_onClicked()
        RaiseEvent TransferFunds_Clicked()
    End Sub

    Private Sub CorporateInformation_onClicked()
        RaiseEvent CorporateInformation_Clicked()
    End Sub

    Private Sub AddNewLink_onClicked()
        RaiseEvent AddNewLink_Clicked()
    End Sub

    ''' <summary>
    ''' The three layout relays only notify. Arranging child windows is done by whichever handler
    ''' subscribes.
    ''' </summary>
    Private Sub TileHorizontal_onClicked()
        RaiseEvent TileHorizontal_Clicked()
    End Sub

    Private Sub TileVertical_onClicked()
        RaiseEvent TileVertical_Clicked()
    End Sub

    Private Sub Cascade_onClicked()
        RaiseEvent Cascade_Clicked()
    End Sub

    Private Sub About_onClicked()
        RaiseEvent About_Clicked()
    End Sub

    Private Sub NewReleaseChanges_onClicked()
        RaiseEvent NewReleaseChanges_Clicked()
    End Sub

    ''' <summary>
    ''' Help_Clicked differs from ProductHelp_Clicked, which is raised by the command handler
    ''' ProductHelp_Executed, so the two help entries reach different subscribers.
    ''' </summary>
    Private Sub Help_onClicked()
        RaiseEvent Help_Clicked()
    End Sub

    Private Sub ReleaseNote_onClicked()
        RaiseEvent ReleaseNote_Clicked()
    End Sub

    Private Sub TellAFriend_onClicked()
        RaiseEvent TellAFriend_Clicked()
    End Sub

    Private Sub Feedback_onClicked()
        RaiseEvent Feedback_Clicked()
    End Sub

#End Region

#Region "Useful Links"
    ''' <summary>
    ''' A link added by AddUsefullLinks takes focus before its context menu opens, so the Remove
    ''' entry knows which link it belongs to.
    ''' </summary>
    Private Sub LinkButton_GotFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' GotFocus bubbles, so sender is the element this handler is attached to, not
        ' e.OriginalSource. A focused child inside a link still records the link itself. Each
        ' later focus overwrites the value, so it holds the most recently focused link.
        _clickedItem = sender
    End Sub

    ''' <summary>
    ''' Removes the link from the menu and hands its address to the host, which keeps the links.
    ''' </summary>
    Private Sub mnuRemoveQuickLink_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' TryCast yields Nothing when no link has taken focus yet, when the field was already
        ' cleared, or when the focused sender is another type. The next line then returns without
        ' removing anything or raising the event.
        Dim lobjMI As RibbonApplicationMenuItem = TryCast(_clickedItem, RibbonApplicationMenuItem)
        If lobjMI Is Nothing Then Return
        ' The order is: remove the link, clear the field, then raise. A handler that throws still
        ' leaves the link gone from the menu and the field empty.
        mntUsefulLinks.Items.Remove(lobjMI)
        ' Clearing the field makes a second Remove click without a fresh focus return early,
        ' instead of raising the event twice for one link.
        _clickedItem = Nothing
        ' CStr converts the Tag into the string sent to the host. A Tag of Nothing arrives as
        ' Nothing, and a Tag holding the Integer 5 would arrive as "5".
        RaiseEvent RemoveSelectedLink_Clicked(CStr(lobjMI.Tag))
    End Sub
#End Region

End Class
