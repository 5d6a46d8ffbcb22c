/*
 * Keeps an order-entry view model's short client ID, participant code and client type in step with
 * per-segment slots on UtilityOrderDetails.GETInstance, and with workspace fields on WorkspaceOE.
 * Each method branches on the selected segment string. An Equity order with chkBOWOrder set is
 * routed to the NSE slots, the same as NEquity. SaveShortClientDetails pushes the view model's
 * text into the slots, and LoadShortClientDetails reads it back and then calls SetShortClientCheck
 * to refresh the view model's per-segment check strings from the stored flags.
 * SetClientTypeForSegment writes the selected client type, sometimes remapped, into the current
 * segment's slot.
 */
using MarketWatch;
namespace CommonFrontEnd.ViewModel.Order {
	using static b.wn;

	partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel {
		/// <summary>
		/// Records the client type chosen on screen against the current segment, using one property
		/// per segment on UtilityOrderDetails. Comparisons are plain string equality against enum
		/// names, so ScripSelectedSegment and clienttypeselected must hold exactly those names. Any
		/// other value writes nothing and leaves the earlier stored type in place. NEquity has no
		/// branch here, so it writes nothing either.
		/// </summary>
		private void SetClientTypeForSegment() {
			if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) {
				// Equity keeps only OWN as OWN and stores CLIENT for the other three types. For
				// example, choosing INST on an Equity scrip stores CLIENT in EQClientType.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EQClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					// INST and CLIENT both end up as CLIENT in EQClientType, so a later reader of
					// that property cannot tell them apart.
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EQClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EQClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EQClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) {
				// Derivative, unlike Equity, stores each of the four types as chosen, so INST
				// stays INST in DERClientType.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DERClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DERClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DERClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DERClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString();
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) {
				// Currency also stores all four types unchanged, the same as Derivative.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CURClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CURClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CURClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CURClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString();
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) {
				// Debt follows the Equity mapping: INST and SPLCLI are both stored as CLIENT in
				// DEBTClientType.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DEBTClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DEBTClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DEBTClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DEBTClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString()) {
				// Commodity stores the types unchanged, like Derivative and Currency.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.COMClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.COMClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.COMClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.COMClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString();
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()) {
				// EGR follows the Equity mapping and stores CLIENT in EgrClientType for INST and
				// SPLCLI.
				if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
				}
				else if (clienttypeselected == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrClientType = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
				}
			}
		}

		/// <summary>
		/// Copies the view model's short client text and participant code into the current
		/// segment's slots on UtilityOrderDetails. A segment counts as checked when its view-model
		/// check string equals bool.TrueString, or when its stored flag equals the value returned
		/// by 싧쌏(). Both branches store the ID and the code; only the checked branch also copies
		/// the ID into the matching WorkspaceOE field. A segment that matches no branch saves
		/// nothing.
		/// </summary>
		private void SaveShortClientDetails() {
			// Assigned only inside the checked branches, where the chained assignment sends the
			// same text to both UtilityOrderDetails and WorkspaceOE.
			string shortClientID;
			// This test must come before the plain Equity test. Otherwise an Equity order with
			// chkBOWOrder true would fall into the Equity branch and write the Eqt slots instead
			// of the Nse ones.
			if ((ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() && chkBOWOrder)
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString()) {
				// The NSE path reads BOWShortClientSelectedText, not ShortClientSelectedText. The
				// BOW text is therefore the source both for NEquity and for BOW Equity orders.
				if (ShortClientIDNseCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsNseShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseShortClientID = shortClientID = BOWShortClientSelectedText;
					// Written only when the segment is checked; in the else branch
					// NseShortClientWrkSpace keeps whatever it held before.
					CommonFrontEnd.Global.WorkspaceOE.NseShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseCpcode = txtParticipantCode;
				}
				else {
					// An unchecked save still updates the Nse ID and code. LoadShortClientDetails
					// copies them back into the view model only while the segment counts as
					// checked.
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseShortClientID = BOWShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseCpcode = txtParticipantCode;
				}

			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) {
				// Plain Equity is reached only when chkBOWOrder is false. It fills the Eqt slots,
				// and EqShortClientWrkSpace when checked.
				if (ShortClientIDEquityCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEqtShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.EqShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtCpcode = txtParticipantCode;
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) {
				// Debt, Derivative, Currency, Commodity and EGR below repeat the same pattern,
				// each with its own check string, stored flag, ID, code and workspace field.
				if (ShortClientIDDebtCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDebtShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.DebtShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtCpcode = txtParticipantCode;
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) {
				// Derivative mixes prefixes: the flag is IsDervShortClientIDChecked and the ID is
				// DervShortClientID, but the code is DerCpcode and the workspace field is
				// DerShortClientWrkSpace.
				if (ShortClientIDDerCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDervShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DervShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.DerShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DerCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DervShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DerCpcode = txtParticipantCode;
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) {
				if (ShortClientIDCurCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCurrShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.CurrShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurCpcode = txtParticipantCode;
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString()) {
				// Commodity uses ComShortClientID and ComCpcode, but IsCommShortClientIDChecked
				// and CommShortClientWrkSpace.
				if (ShortClientIDCommCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCommShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.CommShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComCpcode = txtParticipantCode;
				}
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()) {
				if (ShortClientIDEgrCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEgrShortClientIDChecked == 싧쌏()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrShortClientID = shortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.WorkspaceOE.EgrShortClientWrkSpace = shortClientID;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrCpcode = txtParticipantCode;
				}
				else {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrShortClientID = ShortClientSelectedText;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrCpcode = txtParticipantCode;
				}
			}
		}

		/// <summary>
		/// Turns a stored flag into the view model's check string for one segment. The matching
		/// ShortClientID…Check property becomes bool.TrueString when isChecked equals the value
		/// from 싧쌏(), and bool.FalseString otherwise. An unknown segment changes nothing.
		/// </summary>
		private void SetShortClientCheck(string segment, string isChecked) {
			// Branches on the segment argument, not ScripSelectedSegment, but still reads
			// chkBOWOrder from the view model. A BOW Equity call therefore sets
			// ShortClientIDNseCheck, matching how SaveShortClientDetails routes the same case.
			if ((chkBOWOrder && segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) || segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDNseCheck = bool.TrueString;
				else
					ShortClientIDNseCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDEquityCheck = bool.TrueString;
				else
					ShortClientIDEquityCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDDerCheck = bool.TrueString;
				else
					ShortClientIDDerCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDDebtCheck = bool.TrueString;
				else
					ShortClientIDDebtCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDCurCheck = bool.TrueString;
				else
					ShortClientIDCurCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDCommCheck = bool.TrueString;
				else
					ShortClientIDCommCheck = bool.FalseString;
			}
			else if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()) {
				if (isChecked == 싧쌏())
					ShortClientIDEgrCheck = bool.TrueString;
				else
					ShortClientIDEgrCheck = bool.FalseString;
			}
		}

		/// <summary>
		/// Reverse of SaveShortClientDetails. If the current segment counts as checked, it loads
		/// the stored short client ID and participant code into the view model, then refreshes that
		/// segment's check string from the stored flag. When the segment is not checked, the text
		/// boxes keep their current values.
		/// </summary>
		private void LoadShortClientDetails() {
			if ((chkBOWOrder && ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString()) {
				// This test runs before SetShortClientCheck, so it sees the view model's earlier
				// check string. For example, for Equity with ShortClientIDEquityCheck "False" and
				// IsEqtShortClientIDChecked equal to 싧쌏(), the Eqt values are loaded and the check
				// string then becomes "True".
				if (ShortClientIDNseCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsNseShortClientIDChecked == 싧쌏()) {
					// The BOW path fills BOWShortClientSelectedText and leaves
					// ShortClientSelectedText as it was.
					BOWShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.NseCpcode;
				}
				// Runs even when nothing was loaded, so a stored flag that does not match 싧쌏()
				// resets the view model's check string to bool.FalseString.
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsNseShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) {
				// From here, each segment loads into ShortClientSelectedText and
				// txtParticipantCode from its own slots, mirroring the save branches.
				if (ShortClientIDEquityCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEqtShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEqtShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) {
				if (ShortClientIDDebtCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDebtShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDebtShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) {
				if (ShortClientIDDerCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDervShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DervShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DerCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsDervShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) {
				if (ShortClientIDCurCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCurrShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCurrShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString()) {
				// Commodity reads ComShortClientID and ComCpcode back, using the same mixed
				// prefixes as the save side.
				if (ShortClientIDCommCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCommShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.ComCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsCommShortClientIDChecked);
			}
			else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()) {
				if (ShortClientIDEgrCheck == bool.TrueString || CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEgrShortClientIDChecked == 싧쌏()) {
					ShortClientSelectedText = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrShortClientID;
					txtParticipantCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrCpcode;
				}
				SetShortClientCheck(ScripSelectedSegment, CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.IsEgrShortClientIDChecked);
			}
			// Drops a loaded short client ID equal to the OWN client-type name whenever the
			// selected client type is anything other than OWN. The test reads only
			// ShortClientSelectedText, never BOWShortClientSelectedText. For example, a Debt load
			// that yields "OWN" with client type CLIENT empties the text and both Debt slots.
			if (ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString() && clienttypeselected != CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString()) {
				// Cleared to string.Empty rather than null. The per-segment equality tests
				// elsewhere then compare against an empty string.
				ShortClientSelectedText = string.Empty;
				// Stored slots are cleared only for Equity, Debt, Derivative, Currency and EGR.
				// For Commodity, NEquity or any other segment, only the view-model text is
				// emptied. Equity is matched here on segment name alone, whatever chkBOWOrder
				// holds, so the Eqt slots are the ones cleared.
				if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtShortClientID = string.Empty;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EqtCpcode = string.Empty;
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtShortClientID = string.Empty;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DebtCpcode = string.Empty;
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DervShortClientID = string.Empty;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.DerCpcode = string.Empty;
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) {
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurrShortClientID = string.Empty;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.CurCpcode = string.Empty;
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()) {
					// Clearing both the ID and the code means a later save or load for EGR starts
					// from empty slots rather than the OWN value.
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrShortClientID = string.Empty;
					CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.EgrCpcode = string.Empty;
				}
			}
		}
	}
}
