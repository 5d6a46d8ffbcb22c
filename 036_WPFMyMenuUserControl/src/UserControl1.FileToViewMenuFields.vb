' Declares the WithEvents fields through which the rest of UserControl1 reaches its ribbon, quick
' access toolbar, header label, quick buttons and application menu entries. Each field is Nothing
' until some code assigns a control to it, and only after that assignment do handlers wired with
' Handles on that field receive events. The fields are grouped: each split menu item field comes
' first, and the plain menu item fields of that section follow it. Being Friend, they can be read
' or replaced by any code in the same assembly, and replacing one moves its Handles handlers to
' the new control.
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Reassigning this field to another Ribbon detaches Handles-wired handlers from the old
    ''' instance and attaches them to the new one. Setting it to Nothing leaves those handlers with
    ''' no event source at all.
    ''' </summary>
    Friend WithEvents _mainRibbon As Microsoft.Windows.Controls.Ribbon.Ribbon
    ''' <summary>
    ''' A Handles clause on this field can only name events that RibbonQuickAccessToolBar exposes.
    ''' The quick buttons below are separate fields and need their own Handles clauses.
    ''' </summary>
    Friend WithEvents _quickAccessToolBar As Microsoft.Windows.Controls.Ribbon.RibbonQuickAccessToolBar
    ''' <summary>
    ''' This is the only field typed from System.Windows.Controls. The others use types from
    ''' Microsoft.Windows.Controls.Ribbon, which is a different namespace from
    ''' System.Windows.Controls.Ribbon, so those types cannot stand in for same-named framework
    ''' ribbon types.
    ''' </summary>
    Friend WithEvents _headerLabel As System.Windows.Controls.Label
    ''' <summary>
    ''' The quick-button fields all share the RibbonButton type. One handler can therefore serve
    ''' several of them by listing each in its Handles clause, then telling them apart through
    ''' sender.
    ''' </summary>
    Friend WithEvents _logoutQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _hideMenuButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _disconnectButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _reconnectQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    Friend WithEvents _lockQuickButton As Microsoft.Windows.Controls.Ribbon.RibbonButton
    ''' <summary>
    ''' Holds only the application menu itself. The split items and entries below are separate
    ''' fields, so assigning this one does not fill any of them in.
    ''' </summary>
    Friend WithEvents _applicationMenu As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenu
    ''' <summary>
    ''' This is the first split-item field. The RibbonApplicationMenuItem fields after it, up to the
    ''' next split item, form one group in this list.
    ''' </summary>
    Friend WithEvents _fileSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _fileLogoutMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileReconnectMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileLockMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileChangePasswordMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadMastersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadClientMasterMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileSyncToServerMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMessageLogMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileFreezeMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileExitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMyHomepageMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileMultipleMarketWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _fileDownloadTouchLineScriptsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' The market eye group holds a nested split item of its own for the auction entries. A handler
    ''' on this field and one on that nested field are wired separately.
    ''' </summary>
    Friend WithEvents _marketEyeSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketEyeMarketWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketWatchProMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketWatchFormulaMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeActionWatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeAuctionDetailsSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketEyeZalvitroAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeZalvitroEgrAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeNseAuctionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeAuctionMbpMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Unlike its neighbours, this field has no section prefix. Handles clauses must use the name
    ''' exactly as written.
    ''' </summary>
    Friend WithEvents _zalvitroEgrAuctionMbpMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeMarketDepthMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeCombinedMarketDepthMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeChartsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeIndicesBoardMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeSecurityContractMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeSpanMarginMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketEyeOptionChainMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' The order of these declarations does not set the order of entries in the menu, because the
    ''' fields do not build the visual tree. Grouping them by menu section here only keeps related
    ''' entries together for reading.
    ''' </summary>
    Friend WithEvents _marketReportSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketReportMostActiveByVolumeMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportMostActiveByValueMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportTopGainersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportTopLosersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportMarketMovementMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportIndicesByQuarterMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportNew52WeekHighLowMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportMarketStatisticsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportAlertDetailsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketReportCorporateInfoAnalysisMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' The analytics group has six entries before the order entry split item begins.
    ''' </summary>
    Friend WithEvents _marketAnalyticsSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _marketAnalyticsStockGainingMomentumMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketAnalyticsStockLoosingMomentumMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketAnalyticsGappingUpTodayMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketAnalyticsGappingDownTodayMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketAnalyticsBullishBarReversalMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _marketAnalyticsBearishBarReversalMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Market eye and order entry are the only groups here that contain a nested split item.
    ''' </summary>
    Friend WithEvents _orderEntrySplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _orderEntryBuyMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntrySellMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryBuyDerivativesMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntrySellDerivativesMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryBatchMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryMultiLegOrderMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryOddLotsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' This split item is declared as a field like the leaf entries. A handler for the basket group
    ''' itself can therefore be wired with Handles, independently of the two basket entries that
    ''' follow.
    ''' </summary>
    Friend WithEvents _orderEntryBasketOrderSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _orderEntryCreateBasketMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryPlaceBasketOrderMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryOfsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Handles clauses refer to fields by name as written. Renaming any field here must be matched
    ''' in every handler clause that names it, or those clauses stop compiling.
    ''' </summary>
    Friend WithEvents _orderEntry6A7AMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryManualQuoteEntryMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _orderEntryExerciseMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' The view group is the last group, and its eleven entries run to the end of the class.
    ''' </summary>
    Friend WithEvents _viewSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents _viewOrderBookMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewTradeBookMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewNetPositionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewTradeNetPositionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewOfsOrderBulkModificationBookMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewOrderExecutionSummaryMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewActivityLogMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewShowTradeTickerMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewMtmUserMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents _viewMarginsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Any new entry field needs the same WithEvents form, because a Handles clause can only name a
    ''' WithEvents variable.
    ''' </summary>
    Friend WithEvents _viewUserStockMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
End Class
