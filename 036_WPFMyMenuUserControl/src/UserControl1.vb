' Declares the public event surface of a WPF user control: one CLR event per command, each typed
' by its own named delegate, plus a private slot that can hold any object. The class is Partial,
' so these members join every other Partial declaration of UserControl1 in the same namespace and
' assembly to form one type that derives from UserControl and implements IComponentConnector. The
' Imports at the top apply only to this source file. Consumers attach handlers to the events they
' need, and only code inside UserControl1 can fire them with RaiseEvent. Apart from that private
' slot, the events share no state: each keeps its own list of handlers.
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Windows.Controls.Ribbon
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

    ''' <summary>
    ''' Each event uses the As DelegateType form, so the compiler generates no nested handler
    ''' delegate here. The parameters a handler must accept, and the arguments RaiseEvent must pass,
    ''' come entirely from the named delegate type, so changing that delegate's signature changes
    ''' what every subscriber must accept.
    ''' </summary>
    Public Event ProductHelp_Clicked As ProductHelp_ClickedEventHandler
    Public Event DealerTerminalHelp_Clicked As DealerTerminalHelp_ClickedEventHandler
    Public Event SIP_Clicked As SIP_ClickedEventHandler

    ''' <summary>
    ''' RaiseEvent on an event with no handlers attached does nothing and throws nothing. A command
    ''' with no subscriber in the host therefore simply has no effect, and no Nothing check is
    ''' needed around RaiseEvent.
    ''' </summary>
    Public Event ExchangeReport_Clicked As ExchangeReport_ClickedEventHandler
    Public Event ExchangeLimit_Clicked As ExchangeLimit_ClickedEventHandler
    Public Event ContactUs_Clicked As ContactUs_ClickedEventHandler
    Public Event DP_Clicked As DP_ClickedEventHandler
    Public Event SpreadHelp_Clicked As SpreadHelp_ClickedEventHandler
    Public Event DownloadClientMasters_Clicked As DownloadClientMasters_ClickedEventHandler
    Public Event SyncToServer_Clicked As SyncToServer_ClickedEventHandler

    ''' <summary>
    ''' An event may have several handlers. RaiseEvent calls them one after another, in the order
    ''' they were attached, on the thread that raises it. If one handler throws, the later ones are
    ''' skipped and the exception surfaces at the RaiseEvent call, so one failing subscriber can
    ''' keep the others from seeing the same click.
    ''' </summary>
    Public Event MTMUser_Clicked As MTMUser_ClickedEventHandler
    Public Event File_Clicked As File_ClickedEventHandler
    Public Event Batch_Clicked As Batch_ClickedEventHandler
    Public Event MyMarketWatch_Clicked As MyMarketWatch_ClickedEventHandler
    Public Event MyMarketWatchDef_Clicked As MyMarketWatchDef_ClickedEventHandler
    Public Event NewMarketWatch_Clicked As NewMarketWatch_ClickedEventHandler
    Public Event MultipleMarketWatch_Clicked As MultipleMarketWatch_ClickedEventHandler
    Public Event Myhome_Clicked As Myhome_ClickedEventHandler

    ''' <summary>
    ''' ManualQuoteEntry_Clicked and AutoQuoteEntry_Clicked below are independent events, so a host
    ''' that reacts to both must subscribe to each.
    ''' </summary>
    Public Event ManualQuoteEntry_Clicked As ManualQuoteEntry_ClickedEventHandler

    Public Event AutoQuoteEntry_Clicked As AutoQuoteEntry_ClickedEventHandler
    Public Event AutoOrderSlicing_Clicked As AutoOrderSlicing_ClickedEventHandler
    ''' <summary>
    ''' Buy_Clicked and Sell_Clicked are separate from the per-suffix BuyOrder and SellOrder events
    ''' further down. Attaching a handler to one of them never delivers the others.
    ''' </summary>
    Public Event Buy_Clicked As Buy_ClickedEventHandler
    Public Event Sell_Clicked As Sell_ClickedEventHandler


    Public Event OpenAdminMessages_Clicked As OpenAdminMessages_ClickedEventHandler
    Public Event OpenAlertMessages_Clicked As OpenAlertMessages_ClickedEventHandler
    Public Event OpenBroadcastMessages_Clicked As OpenBroadcastMessages_ClickedEventHandler

    ''' <summary>
    ''' These are plain CLR events, not WPF routed events. They do not bubble or tunnel through the
    ''' element tree and cannot be handled on a parent element in XAML, so a handler must be
    ''' attached to this exact UserControl1 instance.
    ''' </summary>
    Public Event ReConnect_Clicked As ReConnect_ClickedEventHandler
    Public Event LogOut_Clicked As LogOut_ClickedEventHandler
    Public Event Exit_Clicked As Exit_ClickedEventHandler
    Public Event Freeze_Clicked As Freeze_ClickedEventHandler

    Public Event Place_Clicked As Place_ClickedEventHandler

    ''' <summary>
    ''' Buy and sell events come in pairs for each suffix (CM, FNO, NMCE, MCX). Adding another
    ''' suffix in the same shape needs two events, each with its own delegate type.
    ''' </summary>
    Public Event BuyOrderCM_Clicked As BuyOrderCM_ClickedEventHandler
    Public Event SellOrderCM_Clicked As SellOrderCM_ClickedEventHandler
    Public Event BuyOrderFNO_Clicked As BuyOrderFNO_ClickedEventHandler
    Public Event SellOrderFNO_Clicked As SellOrderFNO_ClickedEventHandler
    Public Event BuyOrderNMCE_Clicked As BuyOrderNMCE_ClickedEventHandler
    Public Event SellOrderNMCE_Clicked As SellOrderNMCE_ClickedEventHandler
    Public Event BuyOrderMCX_Clicked As BuyOrderMCX_ClickedEventHandler
    Public Event SellOrderMCX_Clicked As SellOrderMCX_ClickedEventHandler
    ''' <summary>
    ''' The spread, two-legged, three-legged and butterfly order events are four distinct events.
    ''' None of them is raised as a side effect of another.
    ''' </summary>
    Public Event SpreadOrder_Clicked As SpreadOrder_ClickedEventHandler
    Public Event TwoLeggedOrder_Clicked As TwoLeggedOrder_ClickedEventHandler
    Public Event ThreeLeggedOrder_Clicked As ThreeLeggedOrder_ClickedEventHandler
    Public Event ButterflyOrder_Clicked As ButterflyOrder_ClickedEventHandler

    Public Event View_Clicked As View_ClickedEventHandler

    Public Event MyMargins_Clicked As MyMargins_ClickedEventHandler

    ''' <summary>
    ''' For every Public Event the compiler adds a hidden private field named after the event plus
    ''' an Event suffix, such as MyOrderBook_ClickedEvent, which holds its delegate list. No other
    ''' member of UserControl1 may use one of those names, and each instance carries one such field
    ''' per event.
    ''' </summary>
    Public Event MyOrderBook_Clicked As MyOrderBook_ClickedEventHandler
    Public Event MyTradeBook_Clicked As MyTradeBook_ClickedEventHandler
    Public Event MyNetPosition_Clicked As MyNetPosition_ClickedEventHandler
    Public Event MyTradeNetPosition_Clicked As MyTradeNetPosition_ClickedEventHandler
    Public Event MyInstitutionalTrades_Clicked As MyInstitutionalTrades_ClickedEventHandler
    Public Event MySLBTrades_Clicked As MySLBTrades_ClickedEventHandler
    Public Event MySLBOI_Clicked As MySLBOI_ClickedEventHandler
    Public Event MySLBMktData_Clicked As MySLBMktData_ClickedEventHandler
    Public Event MySLBOIData_Clicked As MySLBOIData_ClickedEventHandler
    Public Event MySLBNEWTRADEDWD_Clicked As MySLBNEWTRADEDWD_ClickedEventHandler
    Public Event MyDP_Clicked As MyDP_ClickedEventHandler
    Public Event DPTransfer_Clicked As DPTransfer_ClickedEventHandler
    Public Event ZALVITROAuctions_Clicked As ZALVITROAuctions_ClickedEventHandler
    Public Event NSEAuctions_Clicked As NSEAuctions_ClickedEventHandler
    Public Event BSEEGRAuctions_Clicked As BSEEGRAuctions_ClickedEventHandler
    Public Event ListExercise_Clicked As ListExercise_ClickedEventHandler
    Public Event BroadcastMessages_Clicked As BroadcastMessages_ClickedEventHandler
    Public Event AdminMessages_Clicked As AdminMessages_ClickedEventHandler
    Public Event SecurityDetails_Clicked As SecurityDetails_ClickedEventHandler
    Public Event ActivityLog_Clicked As ActivityLog_ClickedEventHandler
    Public Event MessageLog_Clicked As MessageLog_ClickedEventHandler
    Public Event BhavCopy_Clicked As BhavCopy_ClickedEventHandler
    Public Event DetailsSecurityContract_Clicked As DetailsSecurityContract_ClickedEventHandler

    ''' <summary>
    ''' Top20_Clicked is distinct from the six ranking and movement events that follow, and each of
    ''' those has its own handler list.
    ''' </summary>
    Public Event Top20_Clicked As Top20_ClickedEventHandler

    Public Event MostActiveByVolume_Clicked As MostActiveByVolume_ClickedEventHandler
    Public Event MostActiveByValue_Clicked As MostActiveByValue_ClickedEventHandler
    Public Event TopGainers_Clicked As TopGainers_ClickedEventHandler
    Public Event TopLosers_Clicked As TopLosers_ClickedEventHandler
    Public Event MarketMovement_Clicked As MarketMovement_ClickedEventHandler
    Public Event IndicesByQuarter_Clicked As IndicesByQuarter_ClickedEventHandler

    Public Event MarketDepth_Clicked As MarketDepth_ClickedEventHandler
    Public Event CombinedMarketDepth_Clicked As CombinedMarketDepth_ClickedEventHandler
    Public Event DownloadTouchLineScripts_Clicked As DownloadTouchLineScripts_ClickedEventHandler

    Public Event AllOrdersandTradeMessages_Clicked As AllOrdersandTradeMessages_ClickedEventHandler
    Public Event NCDEXWarehouseDetails_Clicked As NCDEXWarehouseDetails_ClickedEventHandler
    Public Event NMCEWarehouseDetails_Clicked As NMCEWarehouseDetails_ClickedEventHandler

    Public Event OptionsCalculator_Clicked As OptionsCalculator_ClickedEventHandler

    Public Event ClientReport_Clicked As ClientReport_ClickedEventHandler
    Public Event ShowTradeTicker_Clicked As ShowTradeTicker_ClickedEventHandler

    Public Event FixedDepositReport_Clicked As FixedDepositReport_ClickedEventHandler
    Public Event InsuranceReport_Clicked As InsuranceReport_ClickedEventHandler

    Public Event ListFormula_Clicked As ListFormula_ClickedEventHandler
    Public Event ArbitragePortfolio_Clicked As ArbitragePortfolio_ClickedEventHandler
    Public Event Portfolio_Clicked As Portfolio_ClickedEventHandler
    Public Event PortfolioMapping_Clicked As PortfolioMapping_ClickedEventHandler
    Public Event UploadBulkOrder_Clicked As UploadBulkOrder_ClickedEventHandler

    Public Event SpotPrice_Clicked As SpotPrice_ClickedEventHandler
    Public Event SpanMargin_Clicked As SpanMargin_ClickedEventHandler
    Public Event OptionChain_Clicked As OptionChain_ClickedEventHandler
    ''' <summary>
    ''' Admin_Clicked, Users_Clicked and the administrative events after them are independent of one
    ''' another. A handler attached to one is unaffected by whether or how the others are raised.
    ''' </summary>
    Public Event Admin_Clicked As Admin_ClickedEventHandler
    Public Event Users_Clicked As Users_ClickedEventHandler
    Public Event ZALVITROSurveillance_Clicked As ZALVITROSurveillance_ClickedEventHandler
    Public Event Securities_Clicked As Securities_ClickedEventHandler
    Public Event Contracts_Clicked As Contracts_ClickedEventHandler
    ''' <summary>
    ''' ZALVITROContracts_Clicked and the other per-exchange Contracts events are separate from
    ''' Contracts_Clicked and from the AddXxxContract events.
    ''' </summary>
    Public Event ZALVITROContracts_Clicked As ZALVITROContracts_ClickedEventHandler
    Public Event ZALVITROCurrencyContracts_Clicked As ZALVITROCurrencyContracts_ClickedEventHandler
    Public Event NseCurrencyContracts_Clicked As NseCurrencyContracts_ClickedEventHandler
    Public Event NCDEXContracts_Clicked As NCDEXContracts_ClickedEventHandler
    Public Event NMCEContracts_Clicked As NMCEContracts_ClickedEventHandler
    Public Event MCXContracts_Clicked As MCXContracts_ClickedEventHandler
    Public Event GBOTContracts_Clicked As GBOTContracts_ClickedEventHandler
    ''' <summary>
    ''' Messages_Clicked is separate from OpenAdminMessages_Clicked, AdminMessages_Clicked,
    ''' BroadcastMessages_Clicked and SendMessages_Clicked. Each message-related name is its own
    ''' event with its own handlers.
    ''' </summary>
    Public Event Messages_Clicked As Messages_ClickedEventHandler
    Public Event Trades_Clicked As Trades_ClickedEventHandler


    Public Event Orders_Clicked As Orders_ClickedEventHandler

    Public Event Logins_Clicked As Logins_ClickedEventHandler
    Public Event Branch_Clicked As Branch_ClickedEventHandler
    Public Event IPAddress_Clicked As IPAddress_ClickedEventHandler
    Public Event Limits_Clicked As Limits_ClickedEventHandler
    Public Event Margins_Clicked As Margins_ClickedEventHandler
    Public Event UserDeposit_Clicked As UserDeposit_ClickedEventHandler
    Public Event NewUserDeposit_Clicked As NewUserDeposit_ClickedEventHandler
    Public Event AddLimits_Clicked As AddLimits_ClickedEventHandler
    ''' <summary>
    ''' CheckedforClicked does not follow the Name_Clicked pattern of its neighbours, so subscribers
    ''' must refer to it by exactly this name. Its delegate type is CheckedforClickedEventHandler.
    ''' </summary>
    Public Event CheckedforClicked As CheckedforClickedEventHandler
    Public Event UserLevel_Clicked As UserLevel_ClickedEventHandler
    Public Event UserGroupLevel_Clicked As UserGroupLevel_ClickedEventHandler
    Public Event SecurityLevel_Clicked As SecurityLevel_ClickedEventHandler
    Public Event TradingRights_Clicked As TradingRights_ClickedEventHandler
    Public Event MarketWatchTest_Clicked As MarketWatchTest_ClickedEventHandler
    Public Event ListLoginInfo_Clicked As ListLoginInfo_ClickedEventHandler

    Public Event UserPrefExch_Clicked As UserPrefExch_ClickedEventHandler
    Public Event SendMessages_Clicked As SendMessages_ClickedEventHandler

    Public Event MarginSummary_Clicked As MarginSummary_ClickedEventHandler
    Public Event TurnOverSummary_Clicked As TurnOverSummary_ClickedEventHandler
    Public Event LimitsSummary_Clicked As LimitsSummary_ClickedEventHandler

    Public Event UserExchangeIdentifier_Clicked As UserExchangeIdentifier_ClickedEventHandler

    Public Event EmployeeUsers_Clicked As EmployeeUsers_ClickedEventHandler
    Public Event RolesAndActions_Clicked As RolesAndActions_ClickedEventHandler
    Public Event RolesAndUsers_Clicked As RolesAndUsers_ClickedEventHandler

    Public Event DownloadBankTransaction_Clicked As DownloadBankTransaction_ClickedEventHandler
    Public Event Profiles_Clicked As Profiles_ClickedEventHandler
    Public Event MarkToMarket_Clicked As MarkToMarket_ClickedEventHandler

    Public Event DownloadDepositTransactions_Clicked As DownloadDepositTransactions_ClickedEventHandler
    Public Event DownloadUserPayoutTransaction_Clicked As DownloadUserPayoutTransaction_ClickedEventHandler
    Public Event AddDMATAccountNumber_Clicked As AddDMATAccountNumber_ClickedEventHandler
    Public Event AddUserBankDetails_Clicked As AddUserBankDetails_ClickedEventHandler
    Public Event CancelUnsentOrders_Clicked As CancelUnsentOrders_ClickedEventHandler

    Public Event SecurityGroupDetails_Clicked As SecurityGroupDetails_ClickedEventHandler
    Public Event UserAlertDetails_Clicked As UserAlertDetails_ClickedEventHandler
    Public Event Status_Clicked As Status_ClickedEventHandler

    Public Event AdminReport_Clicked As AdminReport_ClickedEventHandler
    Public Event UserConfigurations_Clicked As UserConfigurations_ClickedEventHandler
    Public Event ViewClientMasters_Clicked As ViewClientMasters_ClickedEventHandler
    Public Event ErrorRectification_Clicked As ErrorRectification_ClickedEventHandler

    Public Event MaintainBankAccount_Clicked As MaintainBankAccount_ClickedEventHandler
    Public Event MaintainDPAccount_Clicked As MaintainDPAccount_ClickedEventHandler

    Public Event DownloadDPRelease_Clicked As DownloadDPRelease_ClickedEventHandler
    Public Event DownloadPaymentRelease_Clicked As DownloadPaymentRelease_ClickedEventHandler

    ''' <summary>
    ''' Employee_Clicked is a different event from EmployeeUsers_Clicked above. Sharing a prefix
    ''' does not link their handler lists.
    ''' </summary>
    Public Event Employee_Clicked As Employee_ClickedEventHandler

    Public Event Tools_Clicked As Tools_ClickedEventHandler

    Public Event TransferFunds_Clicked As TransferFunds_ClickedEventHandler
    Public Event FontColorSetting_Clicked As FontColorSetting_ClickedEventHandler
    Public Event Charts_Clicked As Charts_ClickedEventHandler
    Public Event NewsPlus_Clicked As NewsPlus_ClickedEventHandler
    Public Event Chat_Clicked As Chat_ClickedEventHandler

    Public Event SetParameters_Clicked As SetParameters_ClickedEventHandler
    Public Event OpenKeyMap_Clicked As OpenKeyMap_ClickedEventHandler
    Public Event ChangeTransactionPassword_Clicked As ChangeTransactionPassword_ClickedEventHandler
    Public Event ContractMarginFile_Clicked As ContractMarginFile_ClickedEventHandler
    Public Event Settings_Clicked As Settings_ClickedEventHandler
    ''' <summary>
    ''' DefaultExchange_Clicked and the events named after individual exchanges below are all
    ''' independent. Raising one never raises another.
    ''' </summary>
    Public Event DefaultExchange_Clicked As DefaultExchange_ClickedEventHandler

    Public Event NSE_Clicked As NSE_ClickedEventHandler
    Public Event ZALVITRO_Clicked As ZALVITRO_ClickedEventHandler
    Public Event NCDEX_Clicked As NCDEX_ClickedEventHandler
    Public Event NMCE_Clicked As NMCE_ClickedEventHandler

    Public Event MCX_Clicked As MCX_ClickedEventHandler
    Public Event GBOT_Clicked As GBOT_ClickedEventHandler
    Public Event WindowsMDIChild_Clicked As WindowsMDIChild_ClickedEventHandler

    Public Event MyHistory_Clicked As MyHistory_ClickedEventHandler
    Public Event MyPortFolio_Clicked As MyPortFolio_ClickedEventHandler
    Public Event MyPayOut_Clicked As MyPayOut_ClickedEventHandler
    Public Event ELRANIXFunds_Clicked As ELRANIXFunds_ClickedEventHandler
    Public Event ELRANIXStocks_Clicked As ELRANIXStocks_ClickedEventHandler

    Public Event DownloadOrders_Clicked As DownloadOrders_ClickedEventHandler
    Public Event DownloadTrades_Clicked As DownloadTrades_ClickedEventHandler
    Public Event ChangePassword_Clicked As ChangePassword_ClickedEventHandler
    Public Event ChangeAuthenticationImage_Clicked As ChangeAuthenticationImage_ClickedEventHandler
    Public Event LockTerminal_Clicked As LockTerminal_ClickedEventHandler
    Public Event UserSettings_Clicked As UserSettings_ClickedEventHandler
    Public Event ExchangeStatus_Clicked As ExchangeStatus_ClickedEventHandler
    Public Event ZALROROSummary_Clicked As ZALROROSummary_ClickedEventHandler
    Public Event OtherServices_Clicked As OtherServices_ClickedEventHandler
    ''' <summary>
    ''' DownloadMasters_Clicked is separate from DownloadClientMasters_Clicked near the top, and
    ''' each download event here has its own subscribers.
    ''' </summary>
    Public Event DownloadMasters_Clicked As DownloadMasters_ClickedEventHandler
    Public Event DownloadUpdates_Clicked As DownloadUpdates_ClickedEventHandler
    Public Event KeyMapping_Clicked As KeyMapping_ClickedEventHandler
    Public Event UsefullLinks_Clicked As UsefullLinks_ClickedEventHandler
    Public Event CorporateInformation_Clicked As CorporateInformation_ClickedEventHandler
    Public Event AddNewLink_Clicked As AddNewLink_ClickedEventHandler
    Public Event RemoveSelectedLink_Clicked As RemoveSelectedLink_ClickedEventHandler

    ''' <summary>
    ''' Window_Clicked and the tiling, cascade and layout events that follow each keep their own
    ''' handler list.
    ''' </summary>
    Public Event Window_Clicked As Window_ClickedEventHandler
    Public Event TileHorizontal_Clicked As TileHorizontal_ClickedEventHandler
    Public Event TileVertical_Clicked As TileVertical_ClickedEventHandler
    Public Event Cascade_Clicked As Cascade_ClickedEventHandler
    Public Event SaveLayout_Clicked As SaveLayout_ClickedEventHandler
    Public Event LoadLayout_Clicked As LoadLayout_ClickedEventHandler
    Public Event Help_Clicked As Help_ClickedEventHandler
    Public Event About_Clicked As About_ClickedEventHandler
    Public Event NewReleaseChanges_Clicked As NewReleaseChanges_ClickedEventHandler
    Public Event Feedback_Clicked As Feedback_ClickedEventHandler
    Public Event TellAFriend_Clicked As TellAFriend_ClickedEventHandler
    Public Event ReleaseNote_Clicked As ReleaseNote_ClickedEventHandler

    Public Event OrderTradeSummary_Clicked As OrderTradeSummary_ClickedEventHandler
    Public Event OrderExecutionSummary_Clicked As OrderExecutionSummary_ClickedEventHandler
    Public Event OFSOrderBulkModificationBook_Clicked As OFSOrderBulkModificationBook_ClickedEventHandler
    Public Event MyPaymentsBook_Clicked As MyPaymentsBook_ClickedEventHandler
    Public Event UserRiskPreferences_Clicked As UserRiskPreferences_ClickedEventHandler
    Public Event CreateProductBasket_Clicked As CreateProductBasket_ClickedEventHandler
    Public Event ProductBasketMapping_Clicked As ProductBasketMapping_ClickedEventHandler
    Public Event SPHolding_Clicked As SPHolding_ClickedEventHandler


    ''' <summary>
    ''' HandleUsefullMenuClicks, HandleWindowActivate and HideMenu_Click do not end in _Clicked, so
    ''' a search for that suffix misses them. Like every other event here, they can be raised only
    ''' from inside UserControl1.
    ''' </summary>
    Public Event HandleUsefullMenuClicks As HandleUsefullMenuClicksEventHandler
    Public Event HandleWindowActivate As HandleWindowActivateEventHandler
    Public Event HideMenu_Click As HideMenu_ClickEventHandler

    ''' <summary>
    ''' A host that holds this control in a WithEvents variable can handle any of these events with
    ''' Handles clauses. Reassigning that variable moves those Handles subscriptions to the new
    ''' instance automatically.
    ''' </summary>
    Public Event RollBack_Clicked As RollBack_ClickedEventHandler
    Public Event MutualFund_Clicked As MutualFund_ClickedEventHandler

    Public Event OFS_Clicked As OFS_ClickedEventHandler
    Public Event ExchangeTime_Clicked As ExchangeTime_ClickedEventHandler

    Public Event SingleSingOn_Clicked As SingleSingOn_ClickedEventHandler
    Public Event ICDM_Clicked As ICDM_ClickedEventHandler
    Public Event ExportToExcel_Clicked As ExportToExcel_ClickedEventHandler
    ''' <summary>
    ''' An attached handler keeps its target object reachable for as long as this control is
    ''' reachable. RemoveHandler detaches a subscriber, and removing a handler that was never
    ''' attached does nothing.
    ''' </summary>
    Public Event DisConnect_Clicked As DisConnect_ClickedEventHandler

    Public Event ZALVITROCharts_Clicked As ZALVITROCharts_ClickedEventHandler
    Public Event WelcomeLetter_Clicked As WelcomeLetter_ClickedEventHandler


    ''' <summary>
    ''' _clickedItem is typed Object, so it accepts any reference and starts as Nothing. A reader
    ''' must test it for Nothing and cast it before use. Being Private, it is visible to every
    ''' partial declaration of UserControl1 and to no other type.
    ''' </summary>
    Private _clickedItem As Object

End Class
