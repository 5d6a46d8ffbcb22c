' Declares, inside the partial WPF user control UserControl1, a long set of public delegate types
' that fix the callback signatures the control's consumers must match, together with a settings
' class that hands out one shared instance. The delegates only describe shapes: nothing in this
' part raises, stores or subscribes to them. Most are parameterless Subs, while a handful carry
' strings or an integer. The settings class builds its single instance once, when it is first
' used, and every caller reads and writes that same object through Default. The Imports lets the
' unqualified UserControl base resolve.
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits UserControl

#Region "RoutedEvents"

    ''' <summary>
    ''' Despite the region label, these are plain CLR delegate types rather than WPF RoutedEvent
    ''' registrations, so no routing, bubbling or Handled flag applies. Being Public and nested,
    ''' each one is named from outside as UserControl1.About_ClickedEventHandler and so on. A
    ''' parameterless Sub delegate gives its target neither a sender nor event arguments, so a
    ''' handler can tell what happened only by which delegate or event it was bound to. Invoking an
    ''' instance that holds several targets runs them in the order they were combined, and an
    ''' exception stops the rest.
    ''' </summary>
    Public Delegate Sub About_ClickedEventHandler()
    Public Delegate Sub ActionWatch_ClickedEventHandler()
    Public Delegate Sub ActivityLog_ClickedEventHandler()
    Public Delegate Sub Add6A7A_ClickedEventHandler()
    Public Delegate Sub AddZALVITROCurrencyContract_ClickedEventHandler()
    Public Delegate Sub AddContract_ClickedEventHandler()
    Public Delegate Sub AddDMATAccountNumber_ClickedEventHandler()
    Public Delegate Sub AddGBOTContracts_ClickedEventHandler()
    Public Delegate Sub AddLimits_ClickedEventHandler()
    Public Delegate Sub AddMCXContract_ClickedEventHandler()
    Public Delegate Sub AddNCDEXContract_ClickedEventHandler()
    Public Delegate Sub AddNMCEContract_ClickedEventHandler()
    Public Delegate Sub AddNSECurrencyContract_ClickedEventHandler()
    Public Delegate Sub AddNewLink_ClickedEventHandler()
    Public Delegate Sub AddScript_ClickedEventHandler()
    Public Delegate Sub AddUserBankDetails_ClickedEventHandler()
    Public Delegate Sub AdminMessages_ClickedEventHandler()
    Public Delegate Sub AdminReport_ClickedEventHandler()
    Public Delegate Sub Admin_ClickedEventHandler()
    Public Delegate Sub AllOrdersandTradeMessages_ClickedEventHandler()
    ''' <summary>
    ''' One of the few signatures that carries data: a single String the handler receives as
    ''' lstrString. Under Visual Basic relaxed delegate conversion, a method with no parameters can
    ''' still be bound here with AddressOf, and the string is then dropped silently.
    ''' </summary>
    Public Delegate Sub ApplyTheme_ClickedEventHandler(ByVal lstrString As String)
    Public Delegate Sub ArbitragePortfolio_ClickedEventHandler()
    Public Delegate Sub AuctionMbp_ClickedEventHandler()
    Public Delegate Sub AutoOrderSlicing_ClickedEventHandler()
    Public Delegate Sub AutoQuoteEntry_ClickedEventHandler()
    Public Delegate Sub ZALVITROAuctions_ClickedEventHandler()
    Public Delegate Sub ZALVITROCharts_ClickedEventHandler()
    Public Delegate Sub ZALVITROContracts_ClickedEventHandler()
    Public Delegate Sub ZALVITROCurrencyContracts_ClickedEventHandler()
    Public Delegate Sub BSEEGRAuctions_ClickedEventHandler()
    Public Delegate Sub ZALVITROStarMF_ClickedEventHandler()
    Public Delegate Sub ZALVITROSurveillance_ClickedEventHandler()
    ''' <summary>
    ''' Odd names are kept exactly as written here. Renaming any of these types breaks every
    ''' declaration or AddressOf binding elsewhere that names it, because binding is by type name
    ''' and signature.
    ''' </summary>
    Public Delegate Sub ZALVITRO_ClickedEventHandler()
    Public Delegate Sub Batch_ClickedEventHandler()
    Public Delegate Sub BearishBarReversal_ClickedEventHandler()
    Public Delegate Sub BhavCopy_ClickedEventHandler()
    Public Delegate Sub Branch_ClickedEventHandler()
    Public Delegate Sub BroadcastMessages_ClickedEventHandler()
    Public Delegate Sub BullishBarReversal_ClickedEventHandler()
    Public Delegate Sub ButterflyOrder_ClickedEventHandler()
    Public Delegate Sub BuyOrderCM_ClickedEventHandler()
    Public Delegate Sub BuyOrderFNO_ClickedEventHandler()
    Public Delegate Sub BuyOrderMCX_ClickedEventHandler()
    Public Delegate Sub BuyOrderNMCE_ClickedEventHandler()
    ''' <summary>
    ''' Buy_ClickedEventHandler, Buy_FNOClickedEventHandler and Buy_FastClickedEventHandler share an
    ''' identical empty signature but are still distinct types. An instance of one cannot be
    ''' assigned to a variable of another without wrapping it in a new delegate, for example New
    ''' Buy_ClickedEventHandler(AddressOf fastInstance.Invoke).
    ''' </summary>
    Public Delegate Sub Buy_ClickedEventHandler()
    ''' <summary>
    ''' This name and Buy_FastClickedEventHandler below lack the underscore before Clicked, and
    ''' CheckedforClickedEventHandler has none at all. A search for the _ClickedEventHandler suffix
    ''' therefore misses them.
    ''' </summary>
    Public Delegate Sub Buy_FNOClickedEventHandler()
    Public Delegate Sub Buy_FastClickedEventHandler()
    Public Delegate Sub CancelUnsentOrders_ClickedEventHandler()
    Public Delegate Sub Cascade_ClickedEventHandler()
    Public Delegate Sub ChangeAuthenticationImage_ClickedEventHandler()
    Public Delegate Sub ChangePassword_ClickedEventHandler()
    Public Delegate Sub ChangeTransactionPassword_ClickedEventHandler()
    Public Delegate Sub Charts_ClickedEventHandler()
    Public Delegate Sub Chat_ClickedEventHandler()
    ''' <summary>
    ''' Named without the usual underscore pattern, yet it has the same empty signature as the
    ''' others, so only its name sets it apart.
    ''' </summary>
    Public Delegate Sub CheckedforClickedEventHandler()
    Public Delegate Sub ClientReport_ClickedEventHandler()
    Public Delegate Sub Close_ClickedEventHandler()
    Public Delegate Sub CombinedMarketDepth_ClickedEventHandler()
    Public Delegate Sub ContactUs_ClickedEventHandler()
    Public Delegate Sub ContractMarginFile_ClickedEventHandler()
    Public Delegate Sub Contracts_ClickedEventHandler()
    Public Delegate Sub CorporateInfoAnalysis_ClickedEventHandler()
    Public Delegate Sub CorporateInformation_ClickedEventHandler()
    Public Delegate Sub CreateProductBasket_ClickedEventHandler()
    Public Delegate Sub Createbasket_ClickedEventHandler()
    Public Delegate Sub DPTransfer_ClickedEventHandler()
    Public Delegate Sub DP_ClickedEventHandler()
    Public Delegate Sub DealerTerminalHelp_ClickedEventHandler()
    Public Delegate Sub DefaultExchange_ClickedEventHandler()
    Public Delegate Sub DeleteScrip_ClickedEventHandler()
    Public Delegate Sub DetailsSecurityContract_ClickedEventHandler()
    Public Delegate Sub DisConnect_ClickedEventHandler()
    Public Delegate Sub DownloadBankTransaction_ClickedEventHandler()
    Public Delegate Sub DownloadClientMasters_ClickedEventHandler()
    Public Delegate Sub DownloadDPRelease_ClickedEventHandler()
    Public Delegate Sub DownloadDepositTransactions_ClickedEventHandler()
    Public Delegate Sub DownloadMasters_ClickedEventHandler()
    Public Delegate Sub DownloadOrders_ClickedEventHandler()
    Public Delegate Sub DownloadPaymentRelease_ClickedEventHandler()
    Public Delegate Sub DownloadTouchLineScripts_ClickedEventHandler()
    Public Delegate Sub DownloadTrades_ClickedEventHandler()
    Public Delegate Sub DownloadUpdates_ClickedEventHandler()
    Public Delegate Sub DownloadUserPayoutTransaction_ClickedEventHandler()
    Public Delegate Sub EmployeeUsers_ClickedEventHandler()
    Public Delegate Sub Employee_ClickedEventHandler()
    Public Delegate Sub ErrorRectification_ClickedEventHandler()
    Public Delegate Sub ExchangeLimit_ClickedEventHandler()
    Public Delegate Sub ExchangeReport_ClickedEventHandler()
    Public Delegate Sub ExchangeStatus_ClickedEventHandler()
    Public Delegate Sub ExchangeTime_ClickedEventHandler()
    Public Delegate Sub ExerciseDeliveryNCDEX_ClickedEventHandler()
    Public Delegate Sub Exercise_ClickedEventHandler()
    Public Delegate Sub Exit_ClickedEventHandler()
    Public Delegate Sub ExportToExcel_ClickedEventHandler()
    Public Delegate Sub Feedback_ClickedEventHandler()
    Public Delegate Sub File_ClickedEventHandler()
    Public Delegate Sub FixedDepositReport_ClickedEventHandler()
    Public Delegate Sub FontColorSetting_ClickedEventHandler()
    Public Delegate Sub Freeze_ClickedEventHandler()
    Public Delegate Sub GBOTContracts_ClickedEventHandler()
    Public Delegate Sub GBOT_ClickedEventHandler()
    Public Delegate Sub GappingDownToday_ClickedEventHandler()
    Public Delegate Sub GappingUpToday_ClickedEventHandler()
    ''' <summary>
    ''' Two strings arrive in the order lstrLinkName, lstrUrlToOpen. Both are String, so the
    ''' compiler cannot catch a caller that swaps them, and a swapped call still compiles and runs.
    ''' </summary>
    Public Delegate Sub HandleUsefullMenuClicksEventHandler(ByVal lstrLinkName As String, ByVal lstrUrlToOpen As String)
    ''' <summary>
    ''' Like the link delegate above, this one takes two String parameters, lstrWindowName then
    ''' lstrHeader, and their order is kept only by convention at each call site.
    ''' </summary>
    Public Delegate Sub HandleWindowActivateEventHandler(ByVal lstrWindowName As String, ByVal lstrHeader As String)
    Public Delegate Sub Help_ClickedEventHandler()
    ''' <summary>
    ''' The only delegate here with a numeric argument: an Integer named Height. Integer allows zero
    ''' and negative values, so any range a handler needs must be checked by that handler. The name
    ''' ends in _ClickEventHandler, not _ClickedEventHandler.
    ''' </summary>
    Public Delegate Sub HideMenu_ClickEventHandler(ByVal Height As Integer)
    Public Delegate Sub ICDM_ClickedEventHandler()
    Public Delegate Sub IPAddress_ClickedEventHandler()
    Public Delegate Sub IndicesBoard_ClickedEventHandler()
    Public Delegate Sub IndicesByQuarter_ClickedEventHandler()
    Public Delegate Sub InsuranceReport_ClickedEventHandler()
    Public Delegate Sub KeyMapping_ClickedEventHandler()
    Public Delegate Sub ZALROROSummary_ClickedEventHandler()
    Public Delegate Sub LatestReports_ClickedEventHandler()
    Public Delegate Sub LimitsSummary_ClickedEventHandler()
    Public Delegate Sub Limits_ClickedEventHandler()
    Public Delegate Sub ListExercise_ClickedEventHandler()
    Public Delegate Sub ListFormula_ClickedEventHandler()
    Public Delegate Sub ListLoginInfo_ClickedEventHandler()
    Public Delegate Sub LoadLayout_ClickedEventHandler()
    Public Delegate Sub LockTerminal_ClickedEventHandler()
    Public Delegate Sub LogOut_ClickedEventHandler()
    Public Delegate Sub Logins_ClickedEventHandler()
    Public Delegate Sub MCXContracts_ClickedEventHandler()
    Public Delegate Sub MCX_ClickedEventHandler()
    Public Delegate Sub MTMUser_ClickedEventHandler()
    Public Delegate Sub MaintainBankAccount_ClickedEventHandler()
    Public Delegate Sub MaintainDPAccount_ClickedEventHandler()
    Public Delegate Sub ManualQuoteEntry_ClickedEventHandler()
    Public Delegate Sub MarginSummary_ClickedEventHandler()
    Public Delegate Sub Margins_ClickedEventHandler()
    Public Delegate Sub MarkToMarket_ClickedEventHandler()
    Public Delegate Sub MarketDepth_ClickedEventHandler()
    Public Delegate Sub MarketMovement_ClickedEventHandler()
    Public Delegate Sub MarketStatistics_ClickedEventHandler()
    Public Delegate Sub MarketWatchTest_ClickedEventHandler()
    Public Delegate Sub MessageLog_ClickedEventHandler()
    Public Delegate Sub Messages_ClickedEventHandler()
    Public Delegate Sub Minimize_ClickedEventHandler()
    Public Delegate Sub MostActiveByValue_ClickedEventHandler()
    Public Delegate Sub MostActiveByVolume_ClickedEventHandler()
    Public Delegate Sub MultiLegOrder_ClickedEventHandler()
    Public Delegate Sub MultipleMarketWatch_ClickedEventHandler()
    Public Delegate Sub MutualFund_ClickedEventHandler()
    Public Delegate Sub MyDP_ClickedEventHandler()
    Public Delegate Sub MyHistory_ClickedEventHandler()
    Public Delegate Sub MyInstitutionalTrades_ClickedEventHandler()
    Public Delegate Sub MyMargins_ClickedEventHandler()
    Public Delegate Sub MyMarketWatchDef_ClickedEventHandler()
    Public Delegate Sub MyMarketWatch_ClickedEventHandler()
    Public Delegate Sub MyNetPosition_ClickedEventHandler()
    Public Delegate Sub MyOrderBook_ClickedEventHandler()
    Public Delegate Sub MyPayOut_ClickedEventHandler()
    Public Delegate Sub MyPaymentsBook_ClickedEventHandler()
    Public Delegate Sub MyPortFolio_ClickedEventHandler()
    Public Delegate Sub MySLBMktData_ClickedEventHandler()
    Public Delegate Sub MySLBNEWTRADEDWD_ClickedEventHandler()
    Public Delegate Sub MySLBOIData_ClickedEventHandler()
    Public Delegate Sub MySLBOI_ClickedEventHandler()
    Public Delegate Sub MySLBTrades_ClickedEventHandler()
    Public Delegate Sub MyTradeBook_ClickedEventHandler()
    Public Delegate Sub MyTradeNetPosition_ClickedEventHandler()
    Public Delegate Sub Myhome_ClickedEventHandler()
    Public Delegate Sub NCDEXContracts_ClickedEventHandler()
    Public Delegate Sub NCDEXWarehouseDetails_ClickedEventHandler()
    Public Delegate Sub NCDEX_ClickedEventHandler()
    Public Delegate Sub NMCEContracts_ClickedEventHandler()
    Public Delegate Sub NMCEWarehouseDetails_ClickedEventHandler()
    Public Delegate Sub NMCE_ClickedEventHandler()
    Public Delegate Sub NSEAuctions_ClickedEventHandler()
    Public Delegate Sub NSE_ClickedEventHandler()
    Public Delegate Sub New52WeekHighLow_ClickedEventHandler()
    Public Delegate Sub NewAlert_ClickedEventHandler()
    Public Delegate Sub NewMarketWatch_ClickedEventHandler()
    Public Delegate Sub NewReleaseChanges_ClickedEventHandler()
    Public Delegate Sub NewUserDeposit_ClickedEventHandler()
    Public Delegate Sub NewsPlus_ClickedEventHandler()
    Public Delegate Sub NseCurrencyContracts_ClickedEventHandler()
    Public Delegate Sub OFSOrderBulkModificationBook_ClickedEventHandler()
    Public Delegate Sub OFS_ClickedEventHandler()
    Public Delegate Sub OddLots_ClickedEventHandler()
    Public Delegate Sub OpenAdminMessages_ClickedEventHandler()
    Public Delegate Sub OpenAlertMessages_ClickedEventHandler()
    Public Delegate Sub OpenBroadcastMessages_ClickedEventHandler()
    Public Delegate Sub OpenKeyMap_ClickedEventHandler()
    Public Delegate Sub OptionChain_ClickedEventHandler()
    Public Delegate Sub OptionsCalculator_ClickedEventHandler()
    Public Delegate Sub OrderExecutionSummary_ClickedEventHandler()
    Public Delegate Sub OrderTradeSummary_ClickedEventHandler()
    Public Delegate Sub Orders_ClickedEventHandler()
    Public Delegate Sub OtherServices_ClickedEventHandler()
    Public Delegate Sub ELRANIXFunds_ClickedEventHandler()
    Public Delegate Sub ELRANIXStocks_ClickedEventHandler()
    Public Delegate Sub PlaceBasketOrder_ClickedEventHandler()
    Public Delegate Sub Place_ClickedEventHandler()
    Public Delegate Sub PortfolioMapping_ClickedEventHandler()
    Public Delegate Sub Portfolio_ClickedEventHandler()
    Public Delegate Sub ProductBasketMapping_ClickedEventHandler()
    Public Delegate Sub ProductHelp_ClickedEventHandler()
    Public Delegate Sub Profiles_ClickedEventHandler()
    Public Delegate Sub ReConnect_ClickedEventHandler()
    Public Delegate Sub ReleaseNote_ClickedEventHandler()
    ''' <summary>
    ''' The parameter is typed String even though it is named lstrStringBuilder. A caller holding a
    ''' System.Text.StringBuilder must pass its ToString result.
    ''' </summary>
    Public Delegate Sub RemoveSelectedLink_ClickedEventHandler(ByVal lstrStringBuilder As String)
    Public Delegate Sub RolesAndActions_ClickedEventHandler()
    Public Delegate Sub RolesAndUsers_ClickedEventHandler()
    Public Delegate Sub RollBack_ClickedEventHandler()
    Public Delegate Sub SIP_ClickedEventHandler()
    Public Delegate Sub SPHolding_ClickedEventHandler()
    Public Delegate Sub SaveLayout_ClickedEventHandler()
    Public Delegate Sub Securities_ClickedEventHandler()
    Public Delegate Sub SecurityDetails_ClickedEventHandler()
    Public Delegate Sub SecurityGroupDetails_ClickedEventHandler()
    Public Delegate Sub SecurityLevel_ClickedEventHandler()
    Public Delegate Sub SellOrderCM_ClickedEventHandler()
    Public Delegate Sub SellOrderFNO_ClickedEventHandler()
    Public Delegate Sub SellOrderMCX_ClickedEventHandler()
    Public Delegate Sub SellOrderNMCE_ClickedEventHandler()
    ''' <summary>
    ''' The Sell delegates mirror the Buy delegates one for one: same empty signature, same naming
    ''' variations, Sell_FNOClickedEventHandler and Sell_FastClickedEventHandler.
    ''' </summary>
    Public Delegate Sub Sell_ClickedEventHandler()
    Public Delegate Sub Sell_FNOClickedEventHandler()
    Public Delegate Sub Sell_FastClickedEventHandler()
    Public Delegate Sub SendMessages_ClickedEventHandler()
    Public Delegate Sub SetParameters_ClickedEventHandler()
    Public Delegate Sub Settings_ClickedEventHandler()
    Public Delegate Sub ShowTradeTicker_ClickedEventHandler()
    Public Delegate Sub SingleSingOn_ClickedEventHandler()
    Public Delegate Sub SpanMargin_ClickedEventHandler()
    Public Delegate Sub SpotPrice_ClickedEventHandler()
    Public Delegate Sub SpreadHelp_ClickedEventHandler()
    Public Delegate Sub SpreadOrder_ClickedEventHandler()
    Public Delegate Sub Status_ClickedEventHandler()
    Public Delegate Sub StockGainingMomentum_ClickedEventHandler()
    Public Delegate Sub StockLoosingMomentum_ClickedEventHandler()
    Public Delegate Sub SyncToServer_ClickedEventHandler()
    Public Delegate Sub TellAFriend_ClickedEventHandler()
    Public Delegate Sub ThreeLeggedOrder_ClickedEventHandler()
    Public Delegate Sub TileHorizontal_ClickedEventHandler()
    Public Delegate Sub TileVertical_ClickedEventHandler()
    Public Delegate Sub Tools_ClickedEventHandler()
    Public Delegate Sub Top20_ClickedEventHandler()
    Public Delegate Sub TopGainers_ClickedEventHandler()
    Public Delegate Sub TopLosers_ClickedEventHandler()
    Public Delegate Sub Trades_ClickedEventHandler()
    Public Delegate Sub TradingRights_ClickedEventHandler()
    Public Delegate Sub TransferFunds_ClickedEventHandler()
    Public Delegate Sub TurnOverSummary_ClickedEventHandler()
    Public Delegate Sub TwoLeggedOrder_ClickedEventHandler()
    Public Delegate Sub UploadBulkOrder_ClickedEventHandler()
    Public Delegate Sub UsefullLinks_ClickedEventHandler()
    Public Delegate Sub UserAlertDetails_ClickedEventHandler()
    Public Delegate Sub UserConfigurations_ClickedEventHandler()
    Public Delegate Sub UserDeposit_ClickedEventHandler()
    Public Delegate Sub UserExchangeIdentifier_ClickedEventHandler()
    Public Delegate Sub UserGroupLevel_ClickedEventHandler()
    Public Delegate Sub UserLevel_ClickedEventHandler()
    Public Delegate Sub UserPrefExch_ClickedEventHandler()
    Public Delegate Sub UserRiskPreferences_ClickedEventHandler()
    Public Delegate Sub UserSettings_ClickedEventHandler()
    Public Delegate Sub Users_ClickedEventHandler()
    Public Delegate Sub ViewClientMasters_ClickedEventHandler()
    Public Delegate Sub View_ClickedEventHandler()
    Public Delegate Sub WelcomeLetter_ClickedEventHandler()
    Public Delegate Sub Window_ClickedEventHandler()
    ''' <summary>
    ''' The list runs in roughly alphabetical order by the name as written. Placement has no effect
    ''' on compilation, since each delegate stands alone.
    ''' </summary>
    Public Delegate Sub WindowsMDIChild_ClickedEventHandler()

#End Region

End Class


Namespace My
'''<summary>
'''options を厳密に型指定するためのクラス。
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    ''' <summary>
    ''' A Shared field initializer runs once, before the first use of the class, so exactly one
    ''' MySettings is built per application domain. Synchronized returns the object typed as
    ''' SettingsBase, and CType turns it back into MySettings. If the returned object were not a
    ''' MySettings, that cast would throw InvalidCastException during type initialization.
    ''' </summary>
    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

    ''' <summary>
    ''' Default is a Visual Basic keyword, so the property name must be bracketed where it is
    ''' declared. Callers write MySettings.Default or My.Settings. Being Shared and ReadOnly with no
    ''' setter, the shared instance can never be replaced, only changed through its properties.
    ''' </summary>
    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            ' This always returns the same object. A change made through Default is therefore seen
            ' by every other caller in the process, even before it is saved.
            Return defaultInstance
        End Get
    End Property
End Class
End Namespace
