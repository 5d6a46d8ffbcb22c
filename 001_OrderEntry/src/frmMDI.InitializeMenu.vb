' Connects each click event raised by the hosted WPF menu control to a handler on the MDI parent
' form, and exports the list view shown in a child window through the export dialog.
' InitializeMenu needs ucMenu to be assigned first, because every AddHandler line dereferences it.
' It should run only once, since AddHandler adds a new subscription each time it runs, and a
' second call would make every menu item fire its handler twice. Export2Xls is the handler bound
' to the menu's export item. It searches the active MDI child with Look4ListView, can fall back to
' the form stored under cmForm in ls_Forms, and then gives at most two non-empty InheritedList
' controls to clsExport. Exceptions raised inside its Try block are written to the log instead of
' being shown.
Imports System.Runtime.InteropServices
Imports MiteVia
Imports GUI
Imports Search
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.DataVisualization
Imports ExportData
Imports Ticker

Partial Public Class frmMDI

    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Holds the menu instance whose events get bound. Handlers are attached to this particular
    ''' instance, so if it is replaced after InitializeMenu runs, the new instance has no handlers
    ''' until the method runs again.
    ''' </summary>
    Friend ucMenu As WPFMyMenuUserControl.UserControl1


    ''' <summary>
    ''' Most lines map one menu event to a handler with a similar name, but several targets have
    ''' unrelated names, such as Exit_Clicked to GUI001_07_01_Click, Freeze_Clicked to
    ''' GUI001_02_10_Click and Minimize_Clicked to GUI001_10_02_2. To find what a menu item does,
    ''' read this list rather than relying on the event name.
    ''' </summary>
    Private Sub InitializeMenu()

        AddHandler ucMenu.ZALVITROStarMF_Clicked, AddressOf mntZALVITROStarMF_Click
        AddHandler ucMenu.MultiLegOrder_Clicked, AddressOf OpenMultiLegOrder
        AddHandler ucMenu.ProductHelp_Clicked, AddressOf mntProductHelp_Click
        AddHandler ucMenu.StockLoosingMomentum_Clicked, AddressOf mntStockLoosingMomentum_Click
        AddHandler ucMenu.StockGainingMomentum_Clicked, AddressOf mntStockGainingMomentum_Click
        AddHandler ucMenu.New52WeekHighLow_Clicked, AddressOf mntNew52WeekHighLow_Click
        AddHandler ucMenu.GappingUpToday_Clicked, AddressOf mntGappingUpToday_Click
        AddHandler ucMenu.GappingDownToday_Clicked, AddressOf mntGappingDownToday_Click
        AddHandler ucMenu.BullishBarReversal_Clicked, AddressOf mntBullishBarReversal_Click
        AddHandler ucMenu.BearishBarReversal_Clicked, AddressOf mntBearishBarReversal_Click
        AddHandler ucMenu.MarketStatistics_Clicked, AddressOf mntMarketStatistics_Click
        AddHandler ucMenu.CorporateInfoAnalysis_Clicked, AddressOf CorporateInfoAnalysis_Clicked
        AddHandler ucMenu.ActionWatch_Clicked, AddressOf ActionWatch_Clicked
        AddHandler ucMenu.MutualFund_Clicked, AddressOf mntMutualFund_Click
        AddHandler ucMenu.SIP_Clicked, AddressOf mntSIP_Click
        AddHandler ucMenu.OFS_Clicked, AddressOf OFS_Clicked
        AddHandler ucMenu.HideMenu_Click, AddressOf HideMenu
        AddHandler ucMenu.IndicesBoard_Clicked, AddressOf IndicesBoard_Clicked
        AddHandler ucMenu.WelcomeLetter_Clicked, AddressOf mntWelcomeLetter_Click
        AddHandler ucMenu.MTMUser_Clicked, AddressOf OpenListBlockedMTMUsers
        AddHandler ucMenu.HandleWindowActivate, AddressOf DoWindowActivate
        AddHandler ucMenu.DisConnect_Clicked, AddressOf mntDisConnect_Click
        AddHandler ucMenu.Feedback_Clicked, AddressOf mntFeedback_Click
        AddHandler ucMenu.TellAFriend_Clicked, AddressOf mntTellAFriend_Click
        AddHandler ucMenu.ReleaseNote_Clicked, AddressOf mntReleaseNote_Click
        AddHandler ucMenu.About_Clicked, AddressOf mntAbout_Click
        AddHandler ucMenu.NewReleaseChanges_Clicked, AddressOf mntNewReleaseChanges_Click
        ' Export2Xls takes no parameters, so any arguments the event passes are dropped. The
        ' export works only from the current form state.
        AddHandler ucMenu.ExportToExcel_Clicked, AddressOf Export2Xls
        AddHandler ucMenu.ExchangeTime_Clicked, AddressOf ExchangeTime_Clicked
        AddHandler ucMenu.SingleSingOn_Clicked, AddressOf mntSingleSignOn_Click
        AddHandler ucMenu.ICDM_Clicked, AddressOf mntICDM_Click
        AddHandler ucMenu.ExchangeLimit_Clicked, AddressOf mntExchangeLimit_Click
        AddHandler ucMenu.Exit_Clicked, AddressOf GUI001_07_01_Click
        AddHandler ucMenu.Freeze_Clicked, AddressOf GUI001_02_10_Click
        AddHandler ucMenu.DP_Clicked, AddressOf OpenDefaultDPWindow
        AddHandler ucMenu.LogOut_Clicked, AddressOf LogOut
        AddHandler ucMenu.Minimize_Clicked, AddressOf GUI001_10_02_2
        AddHandler ucMenu.MyMarketWatch_Clicked, AddressOf mntMyMarketWatch_Click
        AddHandler ucMenu.MyMarketWatchDef_Clicked, AddressOf mntMyMarketWatchDef_Click
        AddHandler ucMenu.Myhome_Clicked, AddressOf mntMyHome_Click
        AddHandler ucMenu.MultipleMarketWatch_Clicked, AddressOf mntMultipleMw_Click
        AddHandler ucMenu.AddContract_Clicked, AddressOf mntAddContract_Click
        AddHandler ucMenu.AddScript_Clicked, AddressOf mntAddScript_Click
        AddHandler ucMenu.DownloadTouchLineScripts_Clicked, AddressOf mntDownloadTouchLineScripts_Click
        AddHandler ucMenu.RollBack_Clicked, AddressOf mntRollBack_Click
        AddHandler ucMenu.ListFormula_Clicked, AddressOf mntListFormula_Click
        AddHandler ucMenu.Buy_Clicked, AddressOf mntBuy_Click
        AddHandler ucMenu.Sell_Clicked, AddressOf mntSell_Click
        AddHandler ucMenu.Buy_FNOClicked, AddressOf mntBuyFNO_Click
        AddHandler ucMenu.Sell_FNOClicked, AddressOf mntSellFNO_Click
        AddHandler ucMenu.Buy_FastClicked, AddressOf mntBuyFast_Click
        AddHandler ucMenu.Sell_FastClicked, AddressOf mntSellFast_Click
        AddHandler ucMenu.Createbasket_Clicked, AddressOf mntCreateBasket_Click
        AddHandler ucMenu.PlaceBasketOrder_Clicked, AddressOf mntPlaceBasketOrder_Click
        ' The lambda discards the event arguments and always opens odd-lot entry in Add mode, with
        ' Nothing as the second argument. Each run creates a new delegate instance, so a
        ' RemoveHandler written with another lambda would not detach this subscription.
        AddHandler ucMenu.OddLots_Clicked, Sub() mntOddLots_Clicked(OrderEntry.CashOrderEntry.MODES.Add, Nothing)
        AddHandler ucMenu.Add6A7A_Clicked, AddressOf mntAdd6A7A_Click
        AddHandler ucMenu.Batch_Clicked, AddressOf mntUploadBulkOrder_Click
        AddHandler ucMenu.Exercise_Clicked, AddressOf Exercisemenuitem_Click
        AddHandler ucMenu.ReConnect_Clicked, AddressOf GUI001_02_14_Click
        AddHandler ucMenu.LockTerminal_Clicked, AddressOf winLockTerminal_Click
        AddHandler ucMenu.MyMargins_Clicked, AddressOf MarginToolStripMenuItem_Click_1
        AddHandler ucMenu.MyOrderBook_Clicked, AddressOf mntOrders_Click
        AddHandler ucMenu.MyTradeBook_Clicked, AddressOf mntTrades_Click
        AddHandler ucMenu.MyNetPosition_Clicked, AddressOf mntNetPosition_Click
        AddHandler ucMenu.MyTradeNetPosition_Clicked, AddressOf mntTradeNetPosition_Click
        AddHandler ucMenu.OrderTradeSummary_Clicked, AddressOf mntOrdertrades_click
        AddHandler ucMenu.OrderExecutionSummary_Clicked, AddressOf mntOrderExecution_click
        AddHandler ucMenu.OFSOrderBulkModificationBook_Clicked, AddressOf mntOFSOrderBulkModification_Click
        AddHandler ucMenu.AllOrdersandTradeMessages_Clicked, AddressOf mntOrderMessage_Click
        AddHandler ucMenu.DPTransfer_Clicked, AddressOf DPTransferToolStripMenuItem_Click_2
        AddHandler ucMenu.MarketDepth_Clicked, AddressOf mntMBP_Click
        AddHandler ucMenu.CombinedMarketDepth_Clicked, AddressOf mntCombinedMarketDepth_Click
        AddHandler ucMenu.ZALVITROAuctions_Clicked, AddressOf ZALVITROOrderMatching_Click
        AddHandler ucMenu.NSEAuctions_Clicked, AddressOf NSEOrderMatching_Click
        AddHandler ucMenu.BSEEGRAuctions_Clicked, AddressOf EGROrderMatching_Click
        AddHandler ucMenu.ListExercise_Clicked, AddressOf ListExercisemenuitem_Click
        AddHandler ucMenu.ActivityLog_Clicked, AddressOf mntActivityLog_Click
        AddHandler ucMenu.MessageLog_Clicked, AddressOf mntMessageLog_click
        AddHandler ucMenu.DetailsSecurityContract_Clicked, AddressOf SecurityAndContractsAnalysisToolStripMenuItem_Click
        AddHandler ucMenu.MostActiveByVolume_Clicked, AddressOf mostActiveByVolumeToolStripMenuItem_Click
        AddHandler ucMenu.MostActiveByValue_Clicked, AddressOf mnuMostActiveByValue_Click
        AddHandler ucMenu.TopGainers_Clicked, AddressOf mnuTopGainers_Click
        AddHandler ucMenu.TopLosers_Clicked, AddressOf TopLosersToolStripMenuItemClick
        AddHandler ucMenu.MarketMovement_Clicked, AddressOf mntMarketMovement_Click
        AddHandler ucMenu.IndicesByQuarter_Clicked, AddressOf mntIndicesbyQuarter_Click
        AddHandler ucMenu.NCDEXWarehouseDetails_Clicked, AddressOf NCDEXWarehouseDetailsToolStripMenuItem_Click
        AddHandler ucMenu.NMCEWarehouseDetails_Clicked, AddressOf MCXWarehouseDetailsToolStripMenuItem_Click
        AddHandler ucMenu.BhavCopy_Clicked, AddressOf downloadBhavCopy_Click
        AddHandler ucMenu.OptionsCalculator_Clicked, AddressOf mntOptionsCalculator_Click
        AddHandler ucMenu.ClientReport_Clicked, AddressOf mntClientReport_Click
        AddHandler ucMenu.ShowTradeTicker_Clicked, AddressOf mntShowTradeTicker_Click
        AddHandler ucMenu.FixedDepositReport_Clicked, AddressOf mntFixedDepositReport_Click
        AddHandler ucMenu.InsuranceReport_Clicked, AddressOf InsuranceReportToolStripMenuItem_Click
        AddHandler ucMenu.SpotPrice_Clicked, AddressOf mntDSPPreference_Click
        AddHandler ucMenu.SpanMargin_Clicked, AddressOf mntOptionsSpanMargins_Click
        AddHandler ucMenu.OptionChain_Clicked, AddressOf mntOptionChain_Click
        AddHandler ucMenu.Charts_Clicked, AddressOf mntCharts_Click
        AddHandler ucMenu.NewsPlus_Clicked, AddressOf mnuthomsonNews_Click
        AddHandler ucMenu.ZALVITROCharts_Clicked, AddressOf mnuChartofBSECO_Click
        AddHandler ucMenu.ManualQuoteEntry_Clicked, AddressOf ManualQuoteEntryToolStripMenuItem_Click
        AddHandler ucMenu.AutoQuoteEntry_Clicked, AddressOf AutoQuoteEntryToolStripMenuItem_Click
        AddHandler ucMenu.AutoOrderSlicing_Clicked, AddressOf mntATSAutoOrderSlicing_Click
        AddHandler ucMenu.ArbitragePortfolio_Clicked, AddressOf mntArbitragePortfolio_Click
        AddHandler ucMenu.Portfolio_Clicked, AddressOf mntPortfolio_Click
        AddHandler ucMenu.PortfolioMapping_Clicked, AddressOf mntPorfolioMapping_Click
        AddHandler ucMenu.MarginSummary_Clicked, AddressOf mntOptionsSummaryMargins_Click
        AddHandler ucMenu.TurnOverSummary_Clicked, AddressOf mntTurnOverSummary_Click
        AddHandler ucMenu.LimitsSummary_Clicked, AddressOf mntLimitsSummary_Click
        AddHandler ucMenu.SendMessages_Clicked, AddressOf mntMessages_Click
        ' ViewClientMasters_Clicked is bound a second time further down, to
        ' ViewClientMastersToolStripMenuItem_Click. One click on that menu item therefore runs
        ' both handlers.
        AddHandler ucMenu.ViewClientMasters_Clicked, AddressOf mnuViewClientMaster_Click
        AddHandler ucMenu.Users_Clicked, AddressOf mntusers_Click
        AddHandler ucMenu.UserDeposit_Clicked, AddressOf UserDepositToolStripMenuItem_Click
        AddHandler ucMenu.NewUserDeposit_Clicked, AddressOf mntNewUserDeposit_Click
        AddHandler ucMenu.IPAddress_Clicked, AddressOf mntUserIpAddress_Click
        AddHandler ucMenu.Limits_Clicked, AddressOf mntRightsLimits_Click
        AddHandler ucMenu.Margins_Clicked, AddressOf mntMargins_Click
        AddHandler ucMenu.TradingRights_Clicked, AddressOf mntTradingRights_Click
        AddHandler ucMenu.Profiles_Clicked, AddressOf mntProfiles_Click
        AddHandler ucMenu.MarkToMarket_Clicked, AddressOf menuMarkToMarket_click
        AddHandler ucMenu.UserConfigurations_Clicked, AddressOf mntUserConfigurations_Click
        AddHandler ucMenu.UserAlertDetails_Clicked, AddressOf mntUserAlertDetails_click
        AddHandler ucMenu.UserExchangeIdentifier_Clicked, AddressOf mntUserExchangeIdentifier_Click
        AddHandler ucMenu.AdminReport_Clicked, AddressOf mntAdminReport_Click
        AddHandler ucMenu.ListLoginInfo_Clicked, AddressOf mntLoginInfo_Click
        AddHandler ucMenu.UserPrefExch_Clicked, AddressOf mntUserPrefExch_Click
        AddHandler ucMenu.UserGroupLevel_Clicked, AddressOf mntUserGroupLevel_Click
        AddHandler ucMenu.EmployeeUsers_Clicked, AddressOf mntEmployeeUsers_Click
        AddHandler ucMenu.RolesAndActions_Clicked, AddressOf mntRolesAndActions_Click
        AddHandler ucMenu.RolesAndUsers_Clicked, AddressOf mntRolesAndUsers_Click
        AddHandler ucMenu.DownloadBankTransaction_Clicked, AddressOf DownloadBankTransactionsToolStripMenuItem_Click
        AddHandler ucMenu.DownloadDepositTransactions_Clicked, AddressOf DownloadDepositTransactionsToolStripMenuItem_Click
        AddHandler ucMenu.DownloadUserPayoutTransaction_Clicked, AddressOf DownloadUserPayoutTransactionsToolStripMenuItem_Click
        AddHandler ucMenu.DownloadDPRelease_Clicked, AddressOf DownloadDPReleaseToolStripMenuItem_Click
        AddHandler ucMenu.DownloadPaymentRelease_Clicked, AddressOf DownloadPaymentReleaseToolStripMenuItem_Click
        AddHandler ucMenu.AddDMATAccountNumber_Clicked, AddressOf AddDMATAccountNumberToolStripMenuItem_Click
        AddHandler ucMenu.AddUserBankDetails_Clicked, AddressOf AddUserBankDetailsToolStripMenuItem_Click
        AddHandler ucMenu.MaintainBankAccount_Clicked, AddressOf MaintainBankAccountToolStripMenuItem_Click
        AddHandler ucMenu.MaintainDPAccount_Clicked, AddressOf MaintainDPAccountToolStripMenuItem_Click
        ' This is the second subscriber for ViewClientMasters_Clicked, alongside the earlier
        ' binding to mnuViewClientMaster_Click.
        AddHandler ucMenu.ViewClientMasters_Clicked, AddressOf ViewClientMastersToolStripMenuItem_Click
        AddHandler ucMenu.TransferFunds_Clicked, AddressOf TransferFundsToolStripMenuItem_Click
        AddHandler ucMenu.UserSettings_Clicked, AddressOf mntUserSettings_Click
        AddHandler ucMenu.ExchangeStatus_Clicked, AddressOf SPStatusToolStripMenuItem_Click
        AddHandler ucMenu.KeyMapping_Clicked, AddressOf KeyMappingToolStripMenuItem_Click
        AddHandler ucMenu.ChangePassword_Clicked, AddressOf ChangePasswordToolStripMenuItem_Click
        AddHandler ucMenu.ChangeAuthenticationImage_Clicked, AddressOf ChangeAuthenticationImageToolStripMenuItem_Click
        AddHandler ucMenu.ChangeTransactionPassword_Clicked, AddressOf ChangeTransactionPasswordToolStripMenuItem_Click
        ' OpenKeyMap_Click is bound here, then removed and bound again further down. The net
        ' result of this method is a single subscription.
        AddHandler ucMenu.OpenKeyMap_Clicked, AddressOf OpenKeyMap_Click
        AddHandler ucMenu.DownloadOrders_Clicked, AddressOf DownloadOrdersToolStripMenuItem_Click
        AddHandler ucMenu.DownloadTrades_Clicked, AddressOf DownloadTradesToolStripMenuItem_Click
        AddHandler ucMenu.DownloadMasters_Clicked, AddressOf DownloadMastersToolStripMenuItem_Click
        AddHandler ucMenu.DownloadUpdates_Clicked, AddressOf DownloadUpdatesToolStripMenuItem_Click
        AddHandler ucMenu.ZALROROSummary_Clicked, AddressOf ZALROROSummaryToolStripMenuItem_Click
        AddHandler ucMenu.ELRANIXFunds_Clicked, AddressOf ELRANIXFundsToolStripMenuItem_Click
        AddHandler ucMenu.ELRANIXStocks_Clicked, AddressOf ELRANIXStocksToolStripMenuItem_Click
        AddHandler ucMenu.Status_Clicked, AddressOf mntStatus_Click
        AddHandler ucMenu.CorporateInformation_Clicked, AddressOf mntCorporateInfo_Click
        AddHandler ucMenu.AddNewLink_Clicked, AddressOf mntAddNewLink_Click
        AddHandler ucMenu.TileHorizontal_Clicked, AddressOf mntTileHorizontal_Click
        AddHandler ucMenu.TileVertical_Clicked, AddressOf mntTileVertical_Click
        AddHandler ucMenu.Cascade_Clicked, AddressOf mntCascade_Click
        AddHandler ucMenu.ContactUs_Clicked, AddressOf mntNContact_Us_Click
        AddHandler ucMenu.SpreadHelp_Clicked, AddressOf ProdHelpMenuFiveDotTwelve_Click
        AddHandler ucMenu.Help_Clicked, AddressOf ProdHelpMenuFiveDotTwoPoint
        AddHandler ucMenu.DownloadClientMasters_Clicked, AddressOf mntDownloadClientMasters_Click
        AddHandler ucMenu.SyncToServer_Clicked, AddressOf mntSyncToServer_Click
        AddHandler ucMenu.MyInstitutionalTrades_Clicked, AddressOf mnuMyInstitutionalTrades_Click
        AddHandler ucMenu.MySLBTrades_Clicked, AddressOf mnuMySLBTrades_Click
        AddHandler ucMenu.MySLBOI_Clicked, AddressOf mnuMySLBOI_Click
        AddHandler ucMenu.MySLBMktData_Clicked, AddressOf mnuMySLBMktData_Click
        AddHandler ucMenu.MySLBOIData_Clicked, AddressOf mnuMySLBOIData_Click
        AddHandler ucMenu.MySLBNEWTRADEDWD_Clicked, AddressOf mnuMySLBNewTradeDWD_Click
        AddHandler ucMenu.ExchangeReport_Clicked, AddressOf mnuExchangeReport_Click
        AddHandler ucMenu.HandleUsefullMenuClicks, AddressOf DoUsefullMenuClicks
        AddHandler ucMenu.RemoveSelectedLink_Clicked, AddressOf RemoveLink_Click
        ' RemoveHandler detaches the OpenKeyMap_Click subscription added earlier in this method,
        ' and the next line adds it back. The pair leaves exactly one OpenKeyMap_Click subscriber
        ' instead of two, so the key map opens once per click.
        RemoveHandler ucMenu.OpenKeyMap_Clicked, AddressOf OpenKeyMap_Click
        AddHandler ucMenu.OpenKeyMap_Clicked, AddressOf OpenKeyMap_Click
        AddHandler ucMenu.AuctionMbp_Clicked, AddressOf MnuAuctionMbp_Click
        AddHandler ucMenu.MyPaymentsBook_Clicked, AddressOf mntPayments_Click
        AddHandler ucMenu.UserRiskPreferences_Clicked, AddressOf mntUserRiskPreferences_Click
        AddHandler ucMenu.CreateProductBasket_Clicked, AddressOf mntCreateProductBasket_Click
        AddHandler ucMenu.ProductBasketMapping_Clicked, AddressOf mntProductBasketMapping_Click
        AddHandler ucMenu.SPHolding_Clicked, AddressOf mntViewSpHolding_Click
        AddHandler ucMenu.ApplyTheme_Clicked, AddressOf ApplyTheme_Click
    End Sub

    ''' <summary>
    ''' export to excel variable 
    ''' </summary>
    Private Sub Export2Xls()
        ' The window whose list gets exported defaults to MDIForm's active child. Further down it
        ' is replaced by the cmForm entry from ls_Forms when the list has to come from there.
        Dim FrmActiveChild As Form
        FrmActiveChild = MDIForm.ActiveMdiChild

        ' lv1 holds the single list returned by the latest Look4ListView call. LVParam is passed
        ' into each call and its count is checked afterwards, so it can carry up to two lists.
        ' When lv1 is found it takes priority over whatever LVParam holds.
        Dim lv1 As Control = Nothing
        Dim LVParam As New ArrayList

        Dim ctlListView1 As Control = Nothing
        Dim ctlListView2 As Control = Nothing
        If Not FrmActiveChild Is Nothing Then
            ' Multi-leg market watch children are not searched. For them lv1 stays Nothing, and
            ' only the cmForm fallback can supply a list.
            If Not FrmActiveChild.GetType() Is GetType(frmMultiLegMW_1) Then

                ' Only the form's direct child controls are passed in, and any deeper search is
                ' left to Look4ListView. Each call overwrites lv1, so after the loop lv1 holds the
                ' result for the last control visited.
                For Each qec As Control In FrmActiveChild.Controls
                    lv1 = Look4ListView(qec, LVParam)

                    ' AndAlso binds tighter than OrElse, so this condition reads as "an
                    ' InheritedList was returned" OrElse "LVParam now holds two entries". Either
                    ' case stops the search at the current top-level control.
                    If (Not lv1 Is Nothing) AndAlso lv1.GetType Is GetType(InheritedList.InheritedList) OrElse LVParam.Count = 2 Then
                        Exit For
                    End If
                Next
            End If
        End If
        Try
            ' The fallback applies only when cmForm differs from what GetActiveMDIForm returns and
            ' the active child yielded no list. The empty Then branch keeps the list that was
            ' already found.
            If Not cmForm = GetActiveMDIForm Then
                If (Not lv1 Is Nothing) Then
                Else
                    ' The ls_Forms entry for cmForm is cast to cmpForm and becomes the form named
                    ' in the export and in the log. A hidden form is not searched, so lv1 stays
                    ' Nothing in that case.
                    FrmActiveChild = CType(ls_Forms(cmForm), cmpForm)
                    If FrmActiveChild.Visible Then
                        lv1 = Look4ListView(FrmActiveChild, LVParam)
                    End If
                End If
            End If
            ' A single found list takes priority: LVParam is reset to hold only lv1. This also
            ' rules out the second-list export below, because the count becomes 1.
            If Not lv1 Is Nothing Then
                LVParam.Clear()
                LVParam.Add(lv1)
            End If
            ' If nothing was found, LVParam is empty, so reading LVParam(0) throws
            ' ArgumentOutOfRangeException and the Catch logs it; no export window appears. An
            ' entry that is not an InheritedList fails the DirectCast and ends up in the same
            ' place. A list with zero items is treated as absent.
            If Not LVParam(0) Is Nothing AndAlso DirectCast(LVParam(0), InheritedList.InheritedList).Items.Count > 0 Then
                ctlListView1 = LVParam(0)
            End If
            ' A second list is used only when Look4ListView left exactly two entries and lv1 was
            ' Nothing. For example, two lists with 3 and 0 rows yield only ctlListView1, while 3
            ' and 5 rows yield both. Lists with 0 and 5 rows yield only ctlListView2.
            If LVParam.Count = 2 AndAlso Not LVParam(1) Is Nothing AndAlso DirectCast(LVParam(1), InheritedList.InheritedList).Items.Count > 0 Then
                ctlListView2 = LVParam(1)
            End If
            ' The export opens if at least one of the two lists has rows. When both are empty or
            ' missing, nothing is shown and nothing is logged.
            If Not ctlListView1 Is Nothing OrElse Not ctlListView2 Is Nothing Then
                Dim showExport As ExportData.clsExport
                showExport = New clsExport()
                ' FormName is taken from cmpForm.MyText, so the window must be a cmpForm.
                ' Otherwise DirectCast throws and the Catch logs it before ShowForm is ever
                ' reached.
                showExport.FormName = DirectCast(FrmActiveChild, cmpForm).MyText
                ' UserName is set through frmExport rather than on showExport, using the login id
                ' held in gobjUtilityLoginDetails.
                ExportData.frmExport.UserName = gobjUtilityLoginDetails.UserLoginId
                showExport.CtlListView1 = ctlListView1
                showExport.CtlListView2 = ctlListView2
                showExport.ShowForm()
                showExport = Nothing
            End If
            ' References are released and a full garbage collection is forced after every pass
            ' that reaches this point. A thrown exception skips straight to the Catch, so none of
            ' this cleanup runs in that case.
            FrmActiveChild = Nothing
            LVParam.Clear()
            LVParam = Nothing
            GC.Collect()
        Catch ex As Exception
            ' The log entry is C_ERR_EXP, followed by the window's Text when a window is set,
            ' followed by the exception message. At this point FrmActiveChild may be either the
            ' active child or the cmForm fallback form, depending on how far the code got.
            Infrastructure.Logger.WriteLog(C_ERR_EXP & If(FrmActiveChild Is Nothing, String.Empty, CType(FrmActiveChild, cmpForm).Text) & ex.Message.ToString)
        End Try
    End Sub
End Class
