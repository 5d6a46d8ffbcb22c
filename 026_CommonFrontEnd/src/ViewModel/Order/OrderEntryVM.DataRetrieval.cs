using 슥;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Order
{
	using wn = global::b.wn;

	internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
	{
		/// <summary>
		/// Resolves the typed short client ID to a client name and client type. It looks in the
		/// client master first, then falls back to OWN. Typed text that is neither found nor OWN
		/// clears the name and leaves the client type unchanged.
		/// </summary>
		void ClientIDTextBox_TextChanged()
		{
			try
			{
				//to avoid double call to this method - redundant call because of dual call (dual call will be happen when ctrl + p will be pressed)
				if (clientIdLostFocusEnabled)
				{
					// clientTypeRefreshEnabled is cleared on every handled call, before any lookup, so it reads false
					// whenever the flag clientIdLostFocusEnabled was set on entry.
					clientTypeRefreshEnabled = false;

					// When the selected client type equals the value from wn.싊쌑(), the typed ID is
					// not resolved, and both the client name and the error message keep their
					// values.
					if (clienttypeselected != wn.싊쌑())
					{
						if (ClientIDinputlst != null && ClientIDinputlst.Contains(ShortClientSelectedText))
						{
							// Matching is on CompleteClientId and is exact and case-sensitive. The
							// list check above uses ClientIDinputlst, whose entries can come from
							// client profiling or from the master keys, so an ID can be in the
							// list and still match no master record.
							var CountOfClients = CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Values
								.Where(x => x.CompleteClientId == ShortClientSelectedText).Count();
							// When several master records share the ID, the first one the
							// dictionary enumerates supplies both the name and the type.
							if (CountOfClients > 0)
							{
								// Name of entity
								ClientName =
									CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Values.
									Where(x => x.CompleteClientId == ShortClientSelectedText)
									.FirstOrDefault().CompleteClientId;

								// Type of client
								clienttypeselected =
									CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict
									.Values.Where(x => x.CompleteClientId == ShortClientSelectedText)
									.FirstOrDefault().ClientType;
							}
							else if (ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
							{
								clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
								ClientName = string.Empty;
							}
							else
							{
								// CTRL +V : client from client master and cli from proelt
								// Name of entity
								ClientName = string.Empty;
							}
						}
						else
						{
							// OWN typed while the list is null or lacks it is still accepted as a
							// client type. Any other unknown text only clears the name.
							if (ShortClientSelectedText == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
							{
								clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
							}
							// Name of entity
							ClientName = string.Empty;
						}

						// The error message is cleared whenever resolution ran, whatever its
						// outcome.
						ErrorMsg = string.Empty;
					}
				}

				// clientIdLostFocusEnabled is set to true at the end of every call that does not throw, including calls
				// that skipped the body. A call made while the flag is false therefore does
				// nothing but re-arm it. If the body throws, the flag keeps its old value.
				clientIdLostFocusEnabled = true;
			}
			catch (Exception ex)
			{
				// Exceptions are logged and swallowed, so a failed lookup leaves ClientName and
				// clienttypeselected partly updated.
				CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, wn.슱());
			}
		}

		#region method

		/// <summary>
		/// Appends every OrderTypes name in enum declaration order and selects the first. It never
		/// clears OrderTypeList, so a second call duplicates the entries. An empty enum would throw
		/// on the index.
		/// </summary>
		public void RetrieveData()
		{
			string[] orderTypes = Enum.GetNames(typeof(CommonFrontEnd.Common.Enumerations.Order.OrderTypes));
			foreach (string ordertype in orderTypes)
			{
				OrderTypeList.Add(ordertype);
			}
			OrderTypeSelected = OrderTypeList[0];
		}

		#region Unused Methods

		private void FetchRetTypeData()
		{
			RetType = new List<string>();
			RetTypeSelected = CommonFrontEnd.ViewModel.MainWindowVM.parserOS.GetSetting(wn.슻싃(), wn.슦쌜());
			// A missing setting falls back to EOD. A stored value outside the three added below is
			// still kept as the selection.
			if (RetTypeSelected == null) RetTypeSelected = CommonFrontEnd.Common.Enumerations.Order.RetType.EOD.ToString();

			RetType.Add(CommonFrontEnd.Common.Enumerations.Order.RetType.EOS.ToString());
			RetType.Add(CommonFrontEnd.Common.Enumerations.Order.RetType.EOD.ToString());
			RetType.Add(CommonFrontEnd.Common.Enumerations.Order.RetType.IOC.ToString());

		}
		#endregion Unused Methods

		/// <summary>
		/// Builds the client ID lists. Under client profiling, IDs are ordered by BOpenLongmaxqty.
		/// Otherwise they are the master dictionary keys in key order. A null or empty source
		/// leaves an empty list rather than null.
		/// </summary>
		private void FetchClientTypeData()
		{
			try
			{
				ClientIDinputlst = new List<string>();

				var RequiredMode = CommonFrontEnd.ViewModel.MainWindowVM.parser.GetSetting(wn.싧싲(), wn.싧싄());
				// The null test is redundant with the equality check but keeps the intent
				// explicit.
				if (RequiredMode != null && RequiredMode == wn.싧쌏()) //use Client profiling
				{
					if (CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection != null && CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection.Count > 0)
						ClientIDinputlst = CommonFrontEnd.ViewModel.Profiling.ClientProfilingVM.GetInstance.ObjClientCollection.OrderBy(x => x.BOpenLongmaxqty).Select(x => x.ClientId).ToList();
				}
				else
				{
					if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.Count > 0)
						ClientIDinputlst = CommonFrontEnd.SharedMemories.MasterSharedMemory.objClientMasterDict.OrderBy(x => x.Key).Select(x => x.Key).ToList();
				}

				//For BOW Client Clientlist
				BOWClientIDinputlst = new List<string>();

				// Only BOW master entries whose BOW field equals wn.쌢쌪() contribute IDs. The rest
				// are dropped.
				if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
					BOWClientIDinputlst = CommonFrontEnd.SharedMemories.MasterSharedMemory.objBOWClientMasterDictBase.Where(x => x.Value.BOW == wn.쌢쌪()).Select(x => x.Value.ClientId).ToList();
			}
			catch (Exception ex)
			{
				CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, wn.슱());
			}
		}


		/// <summary>
		/// FetchClienttypeTypeData is used to get ClientTypeList
		/// </summary>
		private void FetchClienttypeData()
		{
			//Creating ObservableCollection for binding Client Type -drop down
			if (Clienttypelst == null)
				Clienttypelst = new ObservableCollection<string>();
			else
				Clienttypelst.Clear();

			// Cash-type segments offer only CLIENT and OWN. Every other segment, including an
			// unset or unknown one, gets the four-entry list.
			if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString()
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
			{
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString());
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString());
			}
			else
			{
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString());
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString());
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString());
				Clienttypelst.Add(CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString());
			}
			// CLIENT is always preselected and is present in both lists.
			clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();

		}

		/// <summary>
		/// For sycn the back and front end
		/// </summary>
		/// <param name="commandParam">To Check Sell and Buy</param>
		/// The code is used for showing or hiding 'Sell Order Form' or 'Buy Order Form'(Tab) according to selection in the scrip bar.
		public void BuySellBrdcast(object commandParam)
		{
			//CRID : 1200359520978264
			//This block will reset the remembered values set in Square off check
			if (CommonFrontEnd.Global.UtilityOrderDetails.IsNetPositionValidationApplied)
			{
				// Square-off memory is reset on every buy/sell switch, so the quantity remembered
				// from a square-off check never carries into the other side.
				CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.SquareOffqty = 0;
				CommonFrontEnd.Global.UtilityOrderDetails.IsNetPositionValidationApplied = false;
			}

			// The parameter is trimmed and upper-cased before comparison, so case and padding do
			// not matter. A value matching neither side still resets square-off and runs the two
			// calls at the end. A null parameter throws here.
			if (commandParam.ToString().Trim().ToUpper() == wn.싩싖())
			{
				BuyChecked = true;              //for buy
				SellChecked = false;            //for Sell
				BuyVisible = wn.쌢싊();               //Make Buy order window visible
				SellVisible = wn.쌢심();              //Make Sell order window hidden
				WindowColour = wn.싪쌘();
				// BuySellInd must be set before the segment branch because DisplaySpreadLeg reads
				// it.
				BuySellInd = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.B.ToString();

				//For deciding which window was formerly visited
				CommonFrontEnd.ViewModel.OrderEntryViewModel.OrderValidations.GETInstance.lastSelectedWindow = wn.싩싖();

				//Fetching Order data back to the window
				this.FetchOrderData();
				this.SetMktPT();

				//for order Fuchsia YELLOW HeaderTitle
				//CRSubsReq
				if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString())
				{
					// The Equity_Der level is passed with the Equity_Cash limit entry. EGR below
					// likewise uses the Commodity_Der entry.
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
					// Spread-leg messages are set only for Derivative, Currency and Commodity.
					// Other segments keep the previous ErrorMsg.
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Currency_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Currency_Der], wn.싉슸(), HeaderTitle, true);
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der], wn.싉슸(), HeaderTitle, true);
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.EGR, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der], wn.싉슸(), HeaderTitle, true);
				}
				//CRNSE ZALVITRO Trade Req
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
				{
					// NEquity takes a fixed header rather than a trader limit.
					HeaderTitle = wn.쌉싃();
				}
			}
			else if (commandParam.ToString().Trim().ToUpper() == wn.슮싿())
			{
				SellChecked = true;             // for sell
				BuyChecked = false;             // for buy
				SellVisible = wn.쌢싊();              // Make Sell order window visible
				BuyVisible = wn.쌢심();               // Make Buy order window hidden
				WindowColour = wn.싪슧();         //For Sell Order window's colour
				BuySellInd = CommonFrontEnd.Common.Enumerations.Order.BuySellFlag.S.ToString();

				//For deciding which window was formerly visited
				CommonFrontEnd.ViewModel.OrderEntryViewModel.OrderValidations.GETInstance.lastSelectedWindow = wn.슮싿();

				//Fetching Order data back to the window
				this.FetchOrderData();
				this.SetMktPT();       //Fetches the MarketPretectionPercentage value whenever Sell window opens

				//for order Fuchsia YELLOW HeaderTitle
				//CRSubsReq
				if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Equity_Cash], wn.싉슸(), HeaderTitle, true);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Currency_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Currency_Der], wn.싉슸(), HeaderTitle, true);
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der], wn.싉슸(), HeaderTitle, true);
					ErrorMsg = CommonFrontEnd.Common.CommonFunctions.DisplaySpreadLeg(ScripSelectedSegment, spreadLegScripCode, BuySellInd);
				}
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString())
				{
					HeaderTitle = CommonFrontEnd.Common.CommonFunctions.GetTraderLimit((int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.EGR, CommonFrontEnd.SharedMemories.Limit.g_Limit[(int)CommonFrontEnd.Common.Enumerations.Limit.limitLev.Commodity_Der], wn.싉슸(), HeaderTitle, true);
				}
				//CRNSE ZALVITRO Trade Req
				else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
				{
					HeaderTitle = wn.쌉싃();
				}
			}
			// Runs for both sides and for an unmatched parameter. It has no body here.
			this.GetSendMaxValues();
			// A null argument is passed for the last open order lookup.
			this.FetchLastOpenOrder(null);
		}

		/// <summary>
		/// Set Mkt Protection
		/// As on 25-08-2015 we need only Mkt Protection when Placing the order
		/// As of now Mkt/Lmt any cant be done but in Future any one option will be required.
		/// </summary>
		private void SetMktPT()
		{
			// MktPT is always overwritten with the global market protection value. The condition
			// only skips assignments that would not change it.
			if (string.IsNullOrEmpty(MktPT) || MktPT != CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.MktProtection)
			{
				MktPT = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.MktProtection;
			}
		}

		/// <summary>
		/// This method is to set the scripcode either for spot or for Derivative segement based on script code passed
		/// </summary>
		public void ResetScripCodeValue()
		{
			//for spot and debt segment
			if (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0
				&& (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString()
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()))
			{
				// Each branch restores the code only when the global value is non-zero, so zero
				// means nothing is remembered and the current code is kept. Segments not listed
				// here are never reset.
				ScripSelectedCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode;
			}
			//Reset for derivative
			else if (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv != 0
				&& (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString()
				|| ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()))
			{
				// Derivative and Currency restore ScripCodeSelected from the derivative global.
				// The other segments set ScripSelectedCode.
				ScripCodeSelected = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv;
			}
			//for EGR
			else if (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0
				&& ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString())
			{
				ScripSelectedCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode;
			}
			//CRNSE ZALVITRO Trade Req
			else if (CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode != 0
				&& ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
			{
				ScripSelectedCode = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode;
			}
		}

		private void GetSendMaxValues()
		{

		}

		#endregion method
	}
}
