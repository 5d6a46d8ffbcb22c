' Declares the ribbon application menu entries for the view, ATS, employee and admin menus as
' WithEvents fields of the user control, so that methods of the class can bind to their events
' with Handles clauses. None of the fields is created or filled here, so each stays Nothing until
' it is assigned, and a Handles-bound handler runs only once an instance is in its field. Each
' split field is followed by the plain fields named for its group.
Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Friend makes every field reachable from any code in the same assembly, not only from this
    ''' class, so renaming or removing one can break callers outside this class.
    ''' </summary>
    Friend WithEvents _viewSpHoldingMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewClientReportMenuItem As RibbonApplicationMenuItem
    ''' <summary>
    ''' This and the other split items are a clickable entry that also opens a submenu. Changing a
    ''' field between the split and plain item types also changes which members and events its
    ''' Handles clauses can use.
    ''' </summary>
    Friend WithEvents _viewDownloadSplitMenuItem As RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' Assigning a new item to a WithEvents field detaches Handles-bound handlers from the old item
    ''' and attaches them to the new one, so swapping an item keeps its handlers without AddHandler
    ''' calls.
    ''' </summary>
    Friend WithEvents _viewDownloadOrdersMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewDownloadTradesMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewZalroroSummaryMenuItem As RibbonApplicationMenuItem
    ''' <summary>
    ''' The order of these declarations has no effect on where the items appear; the layout comes
    ''' from how the items are added to the menu.
    ''' </summary>
    Friend WithEvents _viewSlbSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _viewSlbTradesMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewSlbOiMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewMktDataMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewOiDataMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewNewTradedWdMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewOrderTradeSummaryMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewInstitutionalTradesMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewListExerciseMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewBhavCopyMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewSpotPriceMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewWarehouseDetailsSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _viewNcdexWarehouseMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewNmceWarehouseMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _viewIcdmMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _atsSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _atsAutoQuoteEntryMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _atsAutoOrderSlicingMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _atsArbitragePortfolioMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _atsPortfolioMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _atsPortfolioMappingMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _employeeMarginSummaryMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeTurnOverSummaryMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeLimitSummaryMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeReportMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeSendMessagesMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _employeeViewClientMasterMenuItem As RibbonApplicationMenuItem
    ''' <summary>
    ''' Nothing in these declarations ties a child field to its split item; the grouping exists only
    ''' by name and in the menu the items are placed into.
    ''' </summary>
    Friend WithEvents _adminSplitMenuItem As RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' These split items are typed the same as the top-level groups, so a submenu can itself
    ''' contain further split items.
    ''' </summary>
    Friend WithEvents _adminUserManagementSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _adminUsersMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminIpAddressMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminNnfLocationIdMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminUserPrefExchMapMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminEmployeeUsersMenuItem As RibbonApplicationMenuItem
    ''' <summary>
    ''' The surveillance and product basket split items follow the same pattern as the user
    ''' management item, each followed by its own plain entries.
    ''' </summary>
    Friend WithEvents _adminSurveillanceSplitMenuItem As RibbonApplicationSplitMenuItem
    Friend WithEvents _adminTradingRightsMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminUserDepositMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminUserMarginsMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminUserLimitsMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminMarkToMarketMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminUserRiskPreferencesMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminProductBasketSplitMenuItem As RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' Setting any of these fields to Nothing detaches its Handles-bound handlers, so clearing a
    ''' reference also stops that item's events reaching the class.
    ''' </summary>
    Friend WithEvents _adminCreateProductBasketMenuItem As RibbonApplicationMenuItem
    Friend WithEvents _adminProductBasketMappingMenuItem As RibbonApplicationMenuItem
End Class
