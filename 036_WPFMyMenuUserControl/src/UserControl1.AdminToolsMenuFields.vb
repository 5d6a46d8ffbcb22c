' Declares the ribbon application-menu entries of UserControl1 as WithEvents fields, so that
' Handles clauses in other parts of this partial class can bind click handlers to them by field
' name. Plain entries are typed RibbonApplicationMenuItem, and the entries that are both clickable
' and able to host a submenu are typed RibbonApplicationSplitMenuItem. The file holds no logic of
' its own. Each field is Nothing until some code assigns it, so reading a member through a field
' before then throws a NullReferenceException. Any other part of UserControl1 that names a base
' class must name this same UserControl base.
Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Private Properties"
    ''' <summary>
    ''' Each field is Friend, so any code in the same assembly can read or replace it. Because each
    ''' is declared WithEvents, a Handles clause follows the field, not the object. Assigning
    ''' another item moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents adminProductBasketMappingMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' A Handles clause names its field at compile time, so renaming any field here means renaming
    ''' it in every Handles clause that uses it; otherwise the build fails rather than the handler
    ''' silently going quiet.
    ''' </summary>
    Friend WithEvents adminProfilesMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Click on ribbon menu items is a routed event in WPF, so a click on a child item can also
    ''' reach a Handles method on its parent split item. Where both parent and child are handled,
    ''' check the event source, or mark the event handled in the child handler, so one click does
    ''' not run two actions.
    ''' </summary>
    Friend WithEvents adminSurveillanceReportSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' Declaration order in this list has no effect on where an item shows up in the menu or which
    ''' split item it sits under. Placement comes from the item's parent in the ribbon, not from the
    ''' order of these fields.
    ''' </summary>
    Friend WithEvents adminMarginSummaryMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminTurnOverSummaryMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminLimitsSummaryMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminReportMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminListLoginInfoMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminMessagesSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents adminGroupUsersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminSendMessagesMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminExchangeReportsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminZalvitroExchangeSurveillanceMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminRolesAndActionsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminRolesAndUsersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Like the other split items, this one raises its own Click when its main part is pressed,
    ''' separately from clicks on the items shown in its submenu.
    ''' </summary>
    Friend WithEvents adminDownloadReportsSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents adminBankTransactionsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminDepositTransactionsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminUserPayoutMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminDpReleaseMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminPaymentReleaseMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminAddDmatAccountNumberMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminAddUserBankDetailsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminMaintainBankAccountMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminMaintainDpAccountMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminViewClientMastersMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminStatusMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminExchangeLimitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents adminWelcomeLetterMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' Changing a field between RibbonApplicationSplitMenuItem and RibbonApplicationMenuItem
    ''' changes the declared type seen by every part of the class, so code that uses split-item
    ''' members through it stops compiling.
    ''' </summary>
    Friend WithEvents toolsSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents toolsUserSettingsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsExchangeStatusMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsKeyMappingSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents toolsAddMappingMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsListMappingMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsVersionSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    Friend WithEvents toolsDownloadUpdatesMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsRollBackVersionMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsThemeSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' Declaring these four items next to each other does not link them. Any one-at-a-time
    ''' behaviour among them exists only if their handlers code it.
    ''' </summary>
    Friend WithEvents toolsGreyMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsAquaMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsGreenMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsStandardMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsOptionsAidMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsNewsPlusMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsExchangeTimeMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsDpTransferMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsExportMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    ''' <summary>
    ''' toolsElranixFundsMenuItem and toolsElranixStocksMenuItem are separate fields, so each needs
    ''' its own Handles clause, or a single handler whose Handles clause lists both fields.
    ''' </summary>
    Friend WithEvents toolsElranixFundsMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents toolsElranixStocksMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
    Friend WithEvents mutualFundSplitMenuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem
    ''' <summary>
    ''' This field name lacks the MenuItem suffix the others carry, but its type matches theirs.
    ''' Handles clauses and other references must use the name exactly as written.
    ''' </summary>
    Friend WithEvents mutualFundZalvitroStarItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
#End Region

End Class
