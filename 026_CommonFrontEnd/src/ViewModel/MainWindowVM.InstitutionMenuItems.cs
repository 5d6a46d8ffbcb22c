/*
 * Works out which menus and menu items the main window shows for the current login, and what their
 * headers and shortcut texts say. The choice comes from the login session read through the
 * UserSession alias: its IsInstTerminal, IsLoggedIN and IsBowTerminal flags, and its Role,
 * compared without regard to case. For InstDealer users a second string, NewRole, picks a
 * sub-case. The first branch that matches sets its header, shortcut and Visible/Collapsed
 * properties from ConstantMessages. The method then raises property-change notifications for five
 * fixed names, whichever branch ran.
 */
using System.Windows;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using UserSession = MarketWatch.Shared.SessionData;
    public sealed partial class MainWindowVM:BaseViewModel,System.ComponentModel.INotifyPropertyChanged
    {
		/// <summary>
		/// Tests the branches in order, and the first match wins. Each Role test calls ToLower on
		/// both sides, so a stored role of "INSTADMIN" becomes "instadmin" and matches
		/// Enumerations.Role.InstAdmin. A null Role gives null through the ?. operator, matches no
		/// role test, and lands in the final else. A property that the chosen branch does not
		/// assign keeps the value it had before the call. After a switch of user, the menus can
		/// therefore mix values from the old and new branches.
		/// </summary>
		public void UpdateInstMenuItem()
		{
			// InstAdmin branch: needs an institution terminal, a session that is either logged in
			// or on a Bow terminal, and the InstAdmin role. An InstAdmin on an institution
			// terminal with both IsLoggedIN and IsBowTerminal false matches none of the six
			// conditions. That user falls to the final else and gets the general order, trade and
			// auction menus.
			if ((UserSession.GETInstance.IsInstTerminal) && (UserSession.GETInstance.IsLoggedIN || UserSession.GETInstance.IsBowTerminal) && UserSession.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstAdmin.ToString().ToLower())
			{
				// All four InstMenuheader slots get the InstBuilder submenu texts here. The other
				// branches reuse the same slots for admin, dealer or trader wording.
				InstMenuheader1 = ConstantMessages.InstBuilderSubMenu1Header;                
				InstMenuheader2 = ConstantMessages.InstBuilderSubMenu2Header;               
				InstMenuheader3 = ConstantMessages.InstBuilderSubMenu3Header;
				InstMenuheader4 = ConstantMessages.InstBuilderSubMenu4Header;
				
				// Some labels are string literals run through GETPerformLocalization, not
				// ConstantMessages constants. A change to their wording means editing the literal
				// here and in each other branch that uses the same text.
				BrokerEmpanelmentHeader = "Trader/Broker Empanelment".GETPerformLocalization();
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				// Only three of the four shortcut slots are set next to each other. The fourth
				// follows after the empanelment text.
				InstMenuheader1shortcut = ConstantMessages.RegisterUsers_InstitutionShortcut;
				InstMenuheader2shortcut = ConstantMessages.InstBuilderSubMenu2Shortcut;
				InstMenuheader3shortcut = ConstantMessages.ViewUsers_InstitutionShortcut;
				
				BrokerEmpanelemntText = "Empanelment".GETPerformLocalization();
				InstMenuheader4shortcut = ConstantMessages.InstBuilderSubMenu4Shortcut;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;
				
				// The admin/dealer password-reset item is shown and the Bow settings item is
				// hidden for institution admins. The trader branches and the non-institution Admin
				// branch with no login or Bow terminal do the reverse for Bow settings.
				AdminDealerpswdRstVisibility = ConstantMessages.Visible;
				BOWSettingsVisibility = ConstantMessages.Collapsed;
				
				// The user-management items (admin registration, add dealer/trader, dealer/trader,
				// all dealers/traders) are shown together with the other-terminal position item.
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Visible;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Visible;
				OtherTerminalPositionVisibility = ConstantMessages.Visible;

				OtherTerminalPosition = ConstantMessages.PositionOtherTerminalHeader;
				OtherTerminalPosition1 = ConstantMessages.PositionOtherTerminalHeader1;

				InstAccessRightsVisibility = ConstantMessages.Visible;
				BrokerEmpanelmentVisibility = ConstantMessages.Visible; 
				InstAccessRightsheader = "Access Rights".GETPerformLocalization();
				// BrokerEmpanelmentHeader gets the same localized text a second time. Its final
				// value matches the earlier assignment.
				BrokerEmpanelmentHeader = "Trader/Broker Empanelment".GETPerformLocalization();
				InstAccessRightsText = ConstantMessages.AccessLevelsText;

				// The expander is collapsed while the Get Started, Market, Info and Preference top
				// menus are shown. MenuVisibilityAfterTraderLogin stays collapsed for this role.
				MenuVisibility_Expander = ConstantMessages.Collapsed;
				expandervisibility = ConstantMessages.Collapsed;
				Getstartedmenuvisi = ConstantMessages.Visible;
				Marketmenuvisi = ConstantMessages.Visible;
				infomenuvisi = ConstantMessages.Visible;
				preferencemenuvisi = ConstantMessages.Visible;
				MenuVisibilityAfterTraderLogin = ConstantMessages.Collapsed;
				// In the profiling group, only Column and Setting profiling are visible to
				// institution admins. Order, scrip, email, colour, alert, function and
				// save-workspace profiling are collapsed.
				VisibilityOrderProfiling = ConstantMessages.Collapsed;
				VisibilityScripProfiling = ConstantMessages.Collapsed;
				VisibilityColumnProfiling = ConstantMessages.Visible;
				VisibilityEmailProfiling = ConstantMessages.Collapsed;
				VisibilityColorProfiling = ConstantMessages.Collapsed;
				VisibilityAlertProfiling = ConstantMessages.Collapsed;
				VisibilityFuctionProfiling = ConstantMessages.Collapsed;
				VisibilitySaveWorkSpaceProfiling =ConstantMessages.Collapsed;
				VisibilitySettingProfiling = ConstantMessages.Visible;
				
				// TESTING is one of the visibility properties switched per role. It is Visible for
				// the InstAdmin and InstDealer branches and Collapsed in the other five.
				INSTFileSettingsVisibility = ConstantMessages.Visible;
				TESTING = ConstantMessages.Visible;
				BowTradeLimitVisibility = ConstantMessages.Collapsed;

				// The parent/split instruction header pair is set here, but the split-instruction
				// item itself is collapsed below. Only the combined parent-split item and the
				// instruction report stay visible.
				ParentSplitInstructionheader = "Parent Split Instructions".GETPerformLocalization();
				ParentSplitInstructionheader3 = ConstantMessages.ParentSplitInstructionOffInstheader3;

				// The miscellaneous menu is hidden for this role.
				miscellousmenuvisi = ConstantMessages.Collapsed;
				SplitInstructionVisibility = ConstantMessages.Collapsed;
				ParentSplitInstrcutionVisibility = ConstantMessages.Visible;
				InstructionReportVisibility = ConstantMessages.Visible;

				AllocationReportVisibility = ConstantMessages.Collapsed;
				InstructionAcknowledementVisibility = ConstantMessages.Collapsed;
				InstructionVisibility = ConstantMessages.Collapsed;
				InstructionTradeVisibility = ConstantMessages.Visible;
				
				// The Trades submenu reuses the Tradeheader/TradeHeader3 slots with the localized
				// texts "Instructions" and "Trades".
				Tradeheader = "Instructions".GETPerformLocalization();
				TradeHeader3 = "Trades".GETPerformLocalization();
				// These two visibilities live in static fields of Global.Global, not on this view
				// model. Setting them here affects any reader of that shared state, not just this
				// window.
				Global.Global.ParentListVisibility = ConstantMessages.Visible;
				Global.Global.SplitListVisibility = ConstantMessages.Visible;
				BrokerLimitVisiblity = ConstantMessages.Visible;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Visible;
				MenuItemSummaryReportVisibility = ConstantMessages.Visible;

				// The order, trade-and-position, auction and tools top menus are collapsed for
				// institution admins. Only the final else branch turns them on.
				ordermenuvisi = ConstantMessages.Collapsed;
				Tradenposemenuvisi = ConstantMessages.Collapsed;
				auctionmenuvisi = ConstantMessages.Collapsed;
				toolsmenuvisi = ConstantMessages.Collapsed;
				TradesInstMenu = ConstantMessages.Visible;
				INSTInstructionsMenu = ConstantMessages.Visible;

				AdminTraderPasswordResetheader2 = ConstantMessages.ResetTraderPassword;

				corporateactvisi = ConstantMessages.Collapsed;
				scriphelpvisi = ConstantMessages.Collapsed;
				tradelimitvisi = ConstantMessages.Collapsed;

				// In every branch, ViewTransactionVisibility is taken from the session's
				// IsInstMenuVisisble flag, never from the role alone.
				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;

				// The digital clock is loaded only in the InstAdmin and InstDealer branches. Both
				// pass WindowStartupLocation.Manual, so placement is left to LoadDigitalClock
				// rather than to centring.
				WindowStartupLocation enumCenterO = WindowStartupLocation.Manual;
				// Position the Child Window(Digital Clock)
				LoadDigitalClock(enumCenterO);

			}
			else if ((!UserSession.GETInstance.IsInstTerminal) && (!UserSession.GETInstance.IsLoggedIN) && (!UserSession.GETInstance.IsBowTerminal) && (UserSession.GETInstance.Role?.ToLower()) == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString().ToLower())
			{
				// Admin branch with no institution terminal, no login and no Bow terminal. All
				// three flags must be false. Admin with either IsLoggedIN or IsBowTerminal true
				// goes to the next branch instead.
				InstMenuheader1 = ConstantMessages.AdminMenu1Header;
				InstMenuheader2 = ConstantMessages.AdminMenu2Header;
				InstMenuheader3 = ConstantMessages.AdminMenu3Header;
				InstMenuheader4 = ConstantMessages.AdminSubMenu4Header;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				InstMenuheader1shortcut = ConstantMessages.RegisterUsers_InstitutionShortcut;
				InstMenuheader2shortcut = ConstantMessages.AdminMenu2HeaderShortcut;
				InstMenuheader3shortcut = ConstantMessages.AdminMenu3HeaderShortcut;
				InstMenuheader4shortcut = ConstantMessages.InstBuilderSubMenu4Shortcut;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;

				// Registration, add-dealer and all-dealers items are hidden here. The single
				// dealer/trader item and Bow settings are shown, unlike the logged-in Admin
				// branch, which shows all of them.
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Collapsed;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Collapsed;
				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;

				InstAccessRightsVisibility = ConstantMessages.Collapsed;
				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;

				// Unlike the two institution branches, the expander is made visible for this role.
				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;

				ParentInstructionVisibility = ConstantMessages.Collapsed;

				BrokerLimitVisiblity = ConstantMessages.Collapsed;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;

				MenuItemSummaryReportVisibility = ConstantMessages.Collapsed;

				SplitInstructionVisibility = ConstantMessages.Collapsed;
				ParentSplitInstrcutionVisibility = ConstantMessages.Collapsed;
				InstructionReportVisibility = ConstantMessages.Collapsed;
				INSTFileSettingsVisibility = ConstantMessages.Collapsed;
				// The Bow trade limit is visible in this branch and in the three trader/general
				// branches. The logged-in Admin branch and both institution branches collapse it.
				BowTradeLimitVisibility = ConstantMessages.Visible;

				AllocationReportVisibility = ConstantMessages.Collapsed;
				InstructionAcknowledementVisibility = ConstantMessages.Collapsed;
				InstructionVisibility = ConstantMessages.Collapsed;
				InstructionTradeVisibility = ConstantMessages.Collapsed;

				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;
				TESTING = ConstantMessages.Collapsed;
				TradesInstMenu = ConstantMessages.Visible;
				INSTInstructionsMenu = ConstantMessages.Visible;

				// The Get Started, Market, Info, Preference and profiling properties are not
				// assigned in this branch, so they keep earlier values.
				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
			}
			else if ((!UserSession.GETInstance.IsInstTerminal && (UserSession.GETInstance.IsLoggedIN||UserSession.GETInstance.IsBowTerminal) && UserSession.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.Admin.ToString().ToLower()))
			{
				// Admin with IsLoggedIN or IsBowTerminal true on a non-institution terminal. It
				// shares its headers and shortcuts with the previous Admin branch, but the
				// visibilities differ.
				InstMenuheader1 = ConstantMessages.AdminMenu1Header;
				InstMenuheader2 = ConstantMessages.AdminMenu2Header;
				InstMenuheader3 = ConstantMessages.AdminMenu3Header;
				InstMenuheader4 = ConstantMessages.AdminSubMenu4Header;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				InstMenuheader1shortcut = ConstantMessages.RegisterUsers_InstitutionShortcut;
				InstMenuheader2shortcut = ConstantMessages.AdminMenu2HeaderShortcut;
				InstMenuheader3shortcut = ConstantMessages.AdminMenu3HeaderShortcut;
				InstMenuheader4shortcut = ConstantMessages.InstBuilderSubMenu4Shortcut;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;

				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
				// The broker-limit, do-not-show, broker-limit-setting and summary-report items are
				// collapsed, as in every branch except InstAdmin and InstDealer.
				BrokerLimitVisiblity = ConstantMessages.Collapsed;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;
				MenuItemSummaryReportVisibility = ConstantMessages.Collapsed;

				// All four user-management items are shown. BOWSettingsVisibility is assigned
				// Visible twice with no other write between, so the second write leaves it
				// unchanged.
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Visible;
				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Visible;
				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Visible;

				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;
				InstAccessRightsVisibility = ConstantMessages.Collapsed;
				ParentInstructionVisibility = ConstantMessages.Collapsed;
				SplitInstructionVisibility = ConstantMessages.Collapsed;
				ParentSplitInstrcutionVisibility = ConstantMessages.Collapsed;
				InstructionReportVisibility = ConstantMessages.Collapsed;
				INSTFileSettingsVisibility = ConstantMessages.Collapsed;
				BowTradeLimitVisibility = ConstantMessages.Collapsed;

				AllocationReportVisibility = ConstantMessages.Collapsed;
				InstructionAcknowledementVisibility = ConstantMessages.Collapsed;
				InstructionVisibility = ConstantMessages.Collapsed;
				InstructionTradeVisibility = ConstantMessages.Collapsed;

				InstAccessRightsVisibility = ConstantMessages.Collapsed;
				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;

				// The password-reset item is shown with ResetActiveAdminPasswod as its header. The
				// InstAdmin branch and the InstDealer "Admin" sub-case use ResetTraderPassword in
				// the same slot.
				AdminDealerpswdRstVisibility = ConstantMessages.Visible;
				AdminTraderPasswordResetheader2 = ConstantMessages.ResetActiveAdminPasswod;
				traderpassvisi = ConstantMessages.Collapsed;
				TESTING = ConstantMessages.Collapsed;
				// Both the Trades and Instructions institution menus are collapsed. This is the
				// only branch that hides both.
				TradesInstMenu = ConstantMessages.Collapsed;
				INSTInstructionsMenu = ConstantMessages.Collapsed;


			}
			else if (UserSession.GETInstance.IsInstTerminal && (UserSession.GETInstance.IsLoggedIN||UserSession.GETInstance.IsBowTerminal) && UserSession.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.InstDealer.ToString().ToLower())
			{
				// InstDealer branch: institution terminal, logged in or Bow, and the InstDealer
				// role. InstMenuheader1 and its shortcut are not set here, so they keep their
				// previous text.
				InstMenuheader2 = ConstantMessages.InstBuilderSubMenu2Header;
				InstMenuheader3 = ConstantMessages.DealerRoleHeader;

				BrokerLimitVisiblity = ConstantMessages.Visible;
				DoNotShowSettingVisibility = ConstantMessages.Visible;
				BrokerLimitSettingVisiblity = ConstantMessages.Visible;
				MenuItemSummaryReportVisibility = ConstantMessages.Visible;

				// Other-terminal position, dealer confirmation summary, and the PositionFile text
				// in the Trades header slot are dealer-specific labels.
				OtherTerminalPosition = ConstantMessages.PositionOtherTerminalHeader;
				InstructionSummaryReport2 = ConstantMessages.SummaryDealerConfirmation;
				Tradeheader = ConstantMessages.PositionFile;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				InstMenuheader2shortcut = ConstantMessages.InstBuilderSubMenu2Shortcut;
				InstMenuheader3shortcut = ConstantMessages.DealerSystemReport;

				TradeHeader3 = "Trades".GETPerformLocalization();

				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;
				OtherTerminalPosition1 = ConstantMessages.PositionOtherTerminalHeader1;

				// The expander is set Visible here and then Collapsed a few lines below. The later
				// assignment wins, so a dealer ends up with it collapsed.
				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				MenuItemAdminRegistrationvisiblity = ConstantMessages.Collapsed;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				BOWSettingsVisibility = ConstantMessages.Collapsed;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Collapsed;
				OtherTerminalPositionVisibility = ConstantMessages.Visible;

				InstAccessRightsVisibility = ConstantMessages.Collapsed;
				// This is the final value for both expander properties in this branch.
				MenuVisibility_Expander = ConstantMessages.Collapsed;
				expandervisibility = ConstantMessages.Collapsed;

				Getstartedmenuvisi = ConstantMessages.Visible;
				Marketmenuvisi = ConstantMessages.Visible;
				infomenuvisi = ConstantMessages.Visible;
				preferencemenuvisi = ConstantMessages.Visible;

				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;

				MenuVisibilityAfterTraderLogin = ConstantMessages.Collapsed;
				VisibilityOrderProfiling = ConstantMessages.Collapsed;
				VisibilityScripProfiling = ConstantMessages.Visible;
				VisibilityColumnProfiling = ConstantMessages.Visible;

				VisibilityEmailProfiling = ConstantMessages.Collapsed;
				VisibilityColorProfiling = ConstantMessages.Collapsed;
				VisibilityAlertProfiling = ConstantMessages.Collapsed;
				VisibilityFuctionProfiling = ConstantMessages.Collapsed;
				VisibilitySaveWorkSpaceProfiling = ConstantMessages.Collapsed;
				VisibilitySettingProfiling = ConstantMessages.Visible;
				miscellousmenuvisi = ConstantMessages.Collapsed;

				INSTFileSettingsVisibility = ConstantMessages.Visible;
				BowTradeLimitVisibility = ConstantMessages.Collapsed;
				TradesInstMenu = ConstantMessages.Visible;
				INSTInstructionsMenu = ConstantMessages.Visible;
				TESTING = ConstantMessages.Visible;
				// The sub-case is chosen from NewRole by exact, case-sensitive string comparison,
				// unlike the lowercased Role test above. A NewRole of "recon" or null falls to the
				// else part. "Recon" shows parent and parent-split instructions but hides split
				// instructions, allocation report, empanelment, password reset and add-dealer.
				if (UserSession.GETInstance.NewRole == "Recon")
				{
					ParentInstructionheader = ConstantMessages.ParentInstructionheader;
					parentinstructionheader1 = ConstantMessages.parentinstructionheader1;

					ParentInstructionVisibility = ConstantMessages.Visible;
					SplitInstructionVisibility = ConstantMessages.Collapsed;
					BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;
					ParentSplitInstructionheader = ConstantMessages.ParentSplitInstructionOffInstheader;
					ParentSplitInstructionheader3 = ConstantMessages.ParentSplitInstructionOffInstheader3;
					ParentSplitInstrcutionVisibility = ConstantMessages.Visible;
					INSTFileSettingsVisibility = ConstantMessages.Visible;
					BowTradeLimitVisibility = ConstantMessages.Collapsed;
					AllocationReportVisibility = ConstantMessages.Collapsed;
					AdminDealerpswdRstVisibility = ConstantMessages.Collapsed;
					MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				}
				else if (UserSession.GETInstance.NewRole == "Admin")
				{
					// NewRole "Admin" turns on the most dealer items. These are parent, split and
					// parent-split instructions, the allocation report, broker empanelment, the
					// all-dealers item and password reset, with the ResetTraderPassword header.
					ParentInstructionheader = ConstantMessages.ParentInstructionheader;
					parentinstructionheader1 = ConstantMessages.parentinstructionheader1;
					ParentInstructionVisibility = ConstantMessages.Visible;

					SplitInstructionheader = ConstantMessages.SplitInstructionheader;
					SplitInstructionheader2 = ConstantMessages.SplitInstructionheader2;
					SplitInstructionVisibility = ConstantMessages.Visible;
					ParentSplitInstructionheader = ConstantMessages.ParentSplitInstructionOffInstheader;
					ParentSplitInstructionheader3 = ConstantMessages.ParentSplitInstructionOffInstheader3;
					ParentSplitInstrcutionVisibility = ConstantMessages.Visible;
					AllocationReportheader = ConstantMessages.AllocationReportheader;
					AllocationReportheader1 = ConstantMessages.AllocationReportheader1;
					AllocationReportVisibility = ConstantMessages.Visible;
					BrokerEmpanelmentHeader = "Trader/Broker Empanelment".GETPerformLocalization();
					BrokerEmpanelemntText = "Empanelment".GETPerformLocalization();
					BrokerEmpanelmentVisibility = ConstantMessages.Visible;
					MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
					MenuItemAllDealerTraderVisibility = ConstantMessages.Visible;
					AdminTraderPasswordResetheader2 = ConstantMessages.ResetTraderPassword;
					AdminDealerpswdRstVisibility = ConstantMessages.Visible;
				}
				else
				{
					// Any other NewRole (including null) shows parent, split and parent-split
					// instructions and the allocation report. Empanelment is hidden, and the
					// password-reset and user-management items keep their earlier values.
					ParentInstructionheader = ConstantMessages.ParentInstructionheader;
					parentinstructionheader1 = ConstantMessages.parentinstructionheader1;
					ParentInstructionVisibility = ConstantMessages.Visible;

					SplitInstructionheader = ConstantMessages.SplitInstructionheader;
					SplitInstructionheader2 = ConstantMessages.SplitInstructionheader2;
					SplitInstructionVisibility = ConstantMessages.Visible;
					ParentSplitInstructionheader = ConstantMessages.ParentSplitInstructionOffInstheader;
					ParentSplitInstructionheader3 = ConstantMessages.ParentSplitInstructionOffInstheader3;
					ParentSplitInstrcutionVisibility = ConstantMessages.Visible;
					AllocationReportheader = ConstantMessages.AllocationReportheader;
					AllocationReportheader1 = ConstantMessages.AllocationReportheader1;
					AllocationReportVisibility = ConstantMessages.Visible;
					BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;

				}
				// Runs after every NewRole sub-case, so these values apply to all dealers. The
				// instruction report is shown and the trade-instruction item replaces
				// acknowledgement and instruction entry.
				InstructionReportVisibility = ConstantMessages.Visible;

				InstructionAcknowledementVisibility = ConstantMessages.Collapsed;
				InstructionVisibility = ConstantMessages.Collapsed;
				InstructionTradeVisibility = ConstantMessages.Visible;

				ordermenuvisi = ConstantMessages.Collapsed;
				Tradenposemenuvisi = ConstantMessages.Collapsed;
				auctionmenuvisi = ConstantMessages.Collapsed;
				toolsmenuvisi = ConstantMessages.Collapsed;
				corporateactvisi = ConstantMessages.Collapsed;
				// Scrip help is visible for dealers, unlike InstAdmin, where it is collapsed.
				scriphelpvisi = ConstantMessages.Visible;
				tradelimitvisi = ConstantMessages.Collapsed;

				// The clock load comes before the ViewTransactionVisibility step in this branch.
				// In the InstAdmin branch it comes after.
				WindowStartupLocation enumCenterO = WindowStartupLocation.Manual;
				// Position the Child Window(Digital Clock)
				LoadDigitalClock(enumCenterO);

				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
			}
			else if ((!UserSession.GETInstance.IsInstTerminal) && (!UserSession.GETInstance.IsLoggedIN) && (!UserSession.GETInstance.IsBowTerminal) && (UserSession.GETInstance.Role?.ToLower()) == CommonFrontEnd.Common.Enumerations.Role.Trader.ToString().ToLower())
			{
				// Trader branch with no institution terminal, no login and no Bow terminal. The
				// headers come from the TraderMenu constants. InstMenuheader3 is not set, but its
				// shortcut slot gets TraderMenu2Shortcut.
				InstMenuheader1 = ConstantMessages.TraderMenu1Header;
				InstMenuheader2 = ConstantMessages.TraderMenu2Header;
				InstructionAcknowledgementheader = ConstantMessages.TraderMenu3Header;
				Instructionheader = ConstantMessages.TraderMenu5Header;
				AllocationReportheader = ConstantMessages.AllocationReportheader;

				// The first shortcut slot holds the email-configuration shortcut in both trader
				// branches and in the final else.
				InstMenuheader1shortcut = ConstantMessages.EmailConfigurationShortcut;
				InstMenuheader2shortcut = ConstantMessages.InstBuilderSubMenu2Shortcut;
				InstMenuheader3shortcut = ConstantMessages.TraderMenu2Shortcut;

				InstructionAchknowledgementHeader1 = ConstantMessages.TraderMenu3Header;
				InstFileSettings2 = ConstantMessages.TraderMenu4Header;
				InstructionHeader1 = ConstantMessages.TraderMenu5Header;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;
				AllocationReportheader1 = ConstantMessages.TraderMenu6Header;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;

				InstAccessRightsVisibility = ConstantMessages.Collapsed;

				// The trade-limit tooltip and shortcut key are set in both trader branches and in
				// the final else, and nowhere else.
				ttTradeLimits = ConstantMessages.TradeLimitsHeader;
				TradeLimitsShortCutKey = ConstantMessages.TradeLimitsShortCutKey;
				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				TradesInstMenu = ConstantMessages.Collapsed;
				TESTING = ConstantMessages.Collapsed;
				INSTInstructionsMenu = ConstantMessages.Visible;

				BrokerLimitVisiblity = ConstantMessages.Collapsed;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;
				MenuItemSummaryReportVisibility = ConstantMessages.Collapsed;

				// Split instruction, Bow trade limit, instruction acknowledgement and instruction
				// entry are visible. The parent, parent-split, report and file-settings items are
				// hidden.
				ParentInstructionVisibility = ConstantMessages.Collapsed;
				SplitInstructionVisibility = ConstantMessages.Visible;
				ParentSplitInstrcutionVisibility = ConstantMessages.Collapsed;
				InstructionReportVisibility = ConstantMessages.Collapsed;
				INSTFileSettingsVisibility = ConstantMessages.Collapsed;
				BowTradeLimitVisibility = ConstantMessages.Visible;

				// In this branch the allocation report is collapsed, although its headers were set
				// above. The logged-in trader branch makes it visible.
				AllocationReportVisibility = ConstantMessages.Collapsed;
				InstructionAcknowledementVisibility = ConstantMessages.Visible;
				InstructionVisibility = ConstantMessages.Visible;
				InstructionTradeVisibility = ConstantMessages.Collapsed;
				
				// Traders see Bow settings and the single dealer/trader item. Registration, add
				// and all-dealers items are hidden.
				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Collapsed;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Collapsed;
				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;

				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
			}
			else if (!UserSession.GETInstance.IsInstTerminal && (UserSession.GETInstance.IsLoggedIN||UserSession.GETInstance.IsBowTerminal) && UserSession.GETInstance.Role?.ToLower() == CommonFrontEnd.Common.Enumerations.Role.Trader.ToString().ToLower())
			{

				// Trader branch with IsLoggedIN or IsBowTerminal true. It repeats most of the
				// previous trader setup, with these differences: the TraderMenu3Shortcut, the
				// split-instruction and limit-management labels, a collapsed InstReportsMenu, and
				// a visible allocation report.
				InstMenuheader1 = ConstantMessages.TraderMenu1Header;
				InstMenuheader2 = ConstantMessages.TraderMenu2Header;
				InstructionAcknowledgementheader = ConstantMessages.TraderMenu3Header;
				Instructionheader = ConstantMessages.TraderMenu5Header;
				AllocationReportheader = ConstantMessages.AllocationReportheader;

				InstMenuheader1shortcut = ConstantMessages.EmailConfigurationShortcut;
				InstMenuheader2shortcut = ConstantMessages.InstBuilderSubMenu2Shortcut;
				// This uses TraderMenu3Shortcut where the trader branch with no login or Bow
				// terminal uses TraderMenu2Shortcut.
				InstMenuheader3shortcut = ConstantMessages.TraderMenu3Shortcut;

				// The second split-instruction header slot gets SplitInstructionheader3 here. The
				// InstDealer branch puts SplitInstructionheader2 in the same slot.
				SplitInstructionheader = ConstantMessages.SplitInstructionheader;
				SplitInstructionheader2 = ConstantMessages.SplitInstructionheader3;
				LimitManagement2 = ConstantMessages.LimitManagement;
				InstructionSummaryReport2 = ConstantMessages.SummaryDealerConfirmation;

				BrokerLimitVisiblity = ConstantMessages.Collapsed;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;
				MenuItemSummaryReportVisibility = ConstantMessages.Collapsed;

				InstructionAchknowledgementHeader1 = ConstantMessages.TraderMenu3Header;
				InstFileSettings2 = ConstantMessages.TraderMenu4Header;
				InstructionHeader1 = ConstantMessages.TraderMenu5Header;
				AllocationReportheader1 = ConstantMessages.TraderMenu6Header;

				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;
				InstAccessRightsVisibility = ConstantMessages.Collapsed;

				// InstReportsMenu is assigned only in this branch. Every other branch leaves its
				// earlier value in place.
				InstReportsMenu = ConstantMessages.Collapsed;
				TradesInstMenu = ConstantMessages.Collapsed;
				INSTInstructionsMenu = ConstantMessages.Visible;
				TESTING = ConstantMessages.Collapsed;

				ttTradeLimits = ConstantMessages.TradeLimitsHeader;
				TradeLimitsShortCutKey = ConstantMessages.TradeLimitsShortCutKey;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				ParentInstructionVisibility = ConstantMessages.Collapsed;
				SplitInstructionVisibility = ConstantMessages.Visible;
				ParentSplitInstrcutionVisibility = ConstantMessages.Collapsed;
				InstructionReportVisibility = ConstantMessages.Collapsed;
				INSTFileSettingsVisibility = ConstantMessages.Collapsed;
				BowTradeLimitVisibility = ConstantMessages.Visible;

				// The allocation report, instruction acknowledgement and instruction entry are all
				// visible for logged-in or Bow traders.
				AllocationReportVisibility = ConstantMessages.Visible;
				InstructionAcknowledementVisibility = ConstantMessages.Visible;
				InstructionVisibility = ConstantMessages.Visible;
				InstructionTradeVisibility = ConstantMessages.Collapsed;

				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Collapsed;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Collapsed;

				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;

				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
			}
			else
			{
				// Fallback for every combination not matched above. Examples are a null or
				// unlisted Role, or an institution role whose session is neither logged in nor on
				// a Bow terminal. The three header slots get the trade request, new-order view and
				// auction texts.
				InstMenuheader1 = ConstantMessages.TradeRequestSubMenu1Header;
				InstMenuheader2 = ConstantMessages.ViewNewOrderSubMenu2Header;
				InstMenuheader3 = ConstantMessages.AuctionMenu;
				InstructionAcknowledgementheader = ConstantMessages.TraderMenu3Header;
				Instructionheader = ConstantMessages.TraderMenu5Header;
				AllocationReportheader = ConstantMessages.AllocationReportheader;

				InstMenuheader1shortcut = ConstantMessages.EmailConfigurationShortcut;
				InstMenuheader2shortcut = ConstantMessages.InstBuilderSubMenu2Shortcut;
				InstMenuheader3shortcut = ConstantMessages.TraderMenu3Shortcut;

				InstructionAchknowledgementHeader1 = ConstantMessages.TraderMenu3Header;
				// The file-settings label uses the off-institution variant, and the
				// limit-management and dealer-confirmation labels are set. The related items
				// themselves stay collapsed below.
				InstFileSettings2 = ConstantMessages.InstFileSettingsOffInst;
				LimitManagement2 = ConstantMessages.LimitManagement;
				InstructionSummaryReport2 = ConstantMessages.SummaryDealerConfirmation;

				InstructionHeader1 = ConstantMessages.TraderMenu5Header;
				AllocationReportheader1 = ConstantMessages.TraderMenu6Header;
				ViewTransactionHeader1 = ConstantMessages.ViewTransactionHeader1;
				ViewTransactionheader = ConstantMessages.ViewTransactionHeader;

				AdminDealerpswdRstVisibility = ConstantMessages.Collapsed;

				MenuVisibility_Expander = ConstantMessages.Visible;
				expandervisibility = ConstantMessages.Visible;

				// This is the only branch that shows the miscellaneous and corporate-actions
				// menus. It shows them together with the Get Started, Market, Info and Preference
				// menus.
				Getstartedmenuvisi = ConstantMessages.Visible;
				Marketmenuvisi = ConstantMessages.Visible;
				infomenuvisi = ConstantMessages.Visible;
				preferencemenuvisi = ConstantMessages.Visible;
				miscellousmenuvisi = ConstantMessages.Visible;
				corporateactvisi = ConstantMessages.Visible;
				scriphelpvisi = ConstantMessages.Visible;
				TradesInstMenu = ConstantMessages.Visible;
				INSTInstructionsMenu = ConstantMessages.Collapsed;
				TESTING = ConstantMessages.Collapsed;

				ttTradeLimits = ConstantMessages.TradeLimitsHeader;
				TradeLimitsShortCutKey = ConstantMessages.TradeLimitsShortCutKey;

				// The order, trade-and-position, auction and tools top menus are turned on only
				// here. The InstAdmin and InstDealer branches collapse them.
				ordermenuvisi = ConstantMessages.Visible;
				Tradenposemenuvisi = ConstantMessages.Visible;
				auctionmenuvisi = ConstantMessages.Visible;
				toolsmenuvisi = ConstantMessages.Visible;

				BOWSettingsVisibility = ConstantMessages.Visible;
				MenuItemAdminRegistrationvisiblity = ConstantMessages.Collapsed;
				MenuItemAddDealerTraderVisibility = ConstantMessages.Collapsed;
				MenuItemDealerTraderVisibility = ConstantMessages.Visible;
				MenuItemAllDealerTraderVisibility = ConstantMessages.Collapsed;

				OtherTerminalPositionVisibility = ConstantMessages.Collapsed;
				InstAccessRightsVisibility = ConstantMessages.Collapsed;

				// Every institution instruction item is collapsed. The Instructions menu is
				// hidden, while the Trades menu stays visible.
				ParentInstructionVisibility = ConstantMessages.Collapsed;
				SplitInstructionVisibility = ConstantMessages.Collapsed;
				ParentSplitInstrcutionVisibility = ConstantMessages.Collapsed;
				InstructionReportVisibility = ConstantMessages.Collapsed;
				INSTFileSettingsVisibility = ConstantMessages.Collapsed;
				BowTradeLimitVisibility = ConstantMessages.Visible;

				AllocationReportVisibility = ConstantMessages.Collapsed;
				InstructionAcknowledementVisibility = ConstantMessages.Collapsed;
				InstructionVisibility = ConstantMessages.Collapsed;
				InstructionTradeVisibility = ConstantMessages.Collapsed;

				BrokerEmpanelmentVisibility = ConstantMessages.Collapsed;

				BrokerLimitVisiblity = ConstantMessages.Collapsed;
				DoNotShowSettingVisibility = ConstantMessages.Collapsed;
				BrokerLimitSettingVisiblity = ConstantMessages.Collapsed;
				MenuItemSummaryReportVisibility = ConstantMessages.Collapsed;

				// Here, too, the transaction-view item follows IsInstMenuVisisble, matching every
				// other branch.
				if (UserSession.GETInstance.IsInstMenuVisisble)
					ViewTransactionVisibility = ConstantMessages.Visible;
				else
					ViewTransactionVisibility = ConstantMessages.Collapsed;
			}

			// These five notifications are raised after whichever branch ran. The names come from
			// ConstantMessages, so bindings that listen on those names are refreshed on every
			// call.
			NotifyPropertyChanged(ConstantMessages.MarketSummaryText);
			NotifyPropertyChanged(ConstantMessages.MarketWatchText);
			NotifyPropertyChanged(ConstantMessages.NewOrderEntryText);
			NotifyPropertyChanged(ConstantMessages.TradeBookText);
			NotifyPropertyChanged(ConstantMessages.AuctionWatchText);
        }
    }
}
