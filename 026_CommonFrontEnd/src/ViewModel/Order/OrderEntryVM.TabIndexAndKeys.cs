/*
 * Handles keyboard-driven actions for the order entry screen and exposes tab-order values to the
 * view. Key parameters arriving as command arguments are compared with key values from b.wn: two
 * handlers switch the buy/sell side, and the step methods use the same values to raise or lower
 * the rate or quantity. ScripSelectedSegment decides which scrip-code property the step methods
 * read and which text boxes ApplyDefaultFocus targets. Rate stepping works directly on the
 * orderEntryWindow text boxes, while quantity stepping works on the qty and steppedQuantity
 * fields. The tab-index properties store a value and, in most cases, raise NotifyPropertyChanged
 * so bound TabIndex values in the view refresh.
 */
using 슥;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.ViewModel.Order
{
	internal partial class OrderEntryVM : BaseViewModel
	{
		/// <summary>
		/// Maps a key to a side: either of the first two key values selects sell and either of the
		/// other two selects buy. Each branch sets one focus flag true and the other false, sets
		/// the checked property, then runs BuyWindow with a side-specific argument. A null
		/// parameter or any other key changes nothing.
		/// </summary>
		private void HandleSellKey(object parameter)
		{
			if (parameter != null)
			{
				// The command parameter is an object; it is converted to a string so it can be
				// compared with the key values.
				string key = Convert.ToString(parameter);
				if (key == b.wn.슯싫() || key == b.wn.쌆슨())
				{
					IsSellRadioButtonFocus = true;
					IsBuyRadioButtonFocus = false;
					SellChecked = true;
					// BuyWindow runs only after the checked property is set, so the command sees
					// the side that was just chosen.
					BuyWindow.Execute(b.wn.슮싿());
				}
				else if (key == b.wn.슯십() || key == b.wn.쌆쌕())
				{
					IsSellRadioButtonFocus = false;
					IsBuyRadioButtonFocus = true;
					BuyChecked = true;
					BuyWindow.Execute(b.wn.싩싖());
				}
			}
		}

		/// <summary>
		/// Same branches and effects as HandleSellKey, so either handler yields the same side for a
		/// given key.
		/// </summary>
		private void HandleBuyKey(object parameter)
		{
			if (parameter != null)
			{
				string key = Convert.ToString(parameter);
				if (key == b.wn.슯싫() || key == b.wn.쌆슨())
				{
					IsBuyRadioButtonFocus = false;
					IsSellRadioButtonFocus = true;
					SellChecked = true;
					BuyWindow.Execute(b.wn.슮싿());
				}
				else if (key == b.wn.슯십() || key == b.wn.쌆쌕())
				{
					IsSellRadioButtonFocus = false;
					IsBuyRadioButtonFocus = true;
					BuyChecked = true;
					BuyWindow.Execute(b.wn.싩싖());
				}
			}
		}

		/// <summary>
		/// Resolves the scrip code from the segment, then works on whichever of the two rate boxes
		/// has focus. The current text is validated with ValidatePrice1 in rate mode 'R'. Only if
		/// validation passes is the text replaced by RateKeyFunction's stepped value in the key's
		/// direction. On failure the message goes to ErrorMsg and the text is left as typed.
		/// </summary>
		private void StepRate(object parameter)
		{
			long scripCode = 0L;
			string scripSymbol = b.wn.슱();
			// Equity-style segments take the code and symbol from one pair of properties,
			// derivative-style segments from another; any other segment keeps scripCode at 0.
			if (ScripSelectedSegment == ScripSegment.Equity.ToString() || ScripSelectedSegment == ScripSegment.Debt.ToString() || ScripSelectedSegment == ScripSegment.EGR.ToString() || ScripSelectedSegment == ScripSegment.NEquity.ToString())
			{
				scripCode = ScripSelectedCode;
				// TrimStart and TrimEnd with an empty array trim whitespace; the null-conditional
				// keeps the symbol null when no symbol is selected.
				scripSymbol = ScripSymSelected?.TrimStart(Array.Empty<char>()).TrimEnd(Array.Empty<char>());
			}
			else if (ScripSelectedSegment == ScripSegment.Derivative.ToString() || ScripSelectedSegment == ScripSegment.Currency.ToString() || ScripSelectedSegment == ScripSegment.Commodity.ToString())
			{
				scripCode = ScripCodeSelected;
				scripSymbol = ScripIDSelected?.TrimStart(Array.Empty<char>()).TrimEnd(Array.Empty<char>());
			}
			// The first rate box is handled first; a validation error there returns before the
			// order rate box is looked at.
			if (orderEntryWindow.쌇싩.IsFocused)
			{
				string error = string.Empty;
				// ErrorMsg is cleared before validating, so a message from an earlier keypress
				// does not stay on screen after a valid step.
				ErrorMsg = string.Empty;
				// ValidatePrice1 reports through its ref arguments: a non-empty error means the
				// text was rejected, and messageCategory may also be updated.
				CommonFrontEnd.Common.Validations.ValidatePrice1(Convert.ToString(scripCode), orderEntryWindow.쌇싩.Text, ref error, ref messageCategory, 'R');
				if (error != string.Empty)
				{
					ErrorMsg = error;
					return;
				}
				// The step direction comes from the same key values the side handlers use; any
				// other parameter leaves the validated text unchanged.
				if (Convert.ToString(parameter) == b.wn.쌆쌕())
				{
					orderEntryWindow.쌇싩.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(orderEntryWindow.쌇싩.Text, scripCode, b.wn.쌆쌕());
				}
				else if (Convert.ToString(parameter) == b.wn.쌆슨())
				{
					orderEntryWindow.쌇싩.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(orderEntryWindow.쌇싩.Text, scripCode, b.wn.쌆슨());
				}
			}
			// When the order rate box does not have focus, the method ends here; if neither box is
			// focused, only the scrip code is resolved.
			if (!orderEntryWindow.txtOrderRate.IsFocused)
			{
				return;
			}
			string error2 = string.Empty;
			ErrorMsg = string.Empty;
			CommonFrontEnd.Common.Validations.ValidatePrice1(Convert.ToString(scripCode), orderEntryWindow.txtOrderRate.Text, ref error2, ref messageCategory, 'R');
			if (error2 != string.Empty)
			{
				ErrorMsg = error2;
			}
			else if (Convert.ToString(parameter) == b.wn.쌆쌕())
			{
				orderEntryWindow.txtOrderRate.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(orderEntryWindow.txtOrderRate.Text, scripCode, b.wn.쌆쌕());
			}
			else if (Convert.ToString(parameter) == b.wn.쌆슨())
			{
				orderEntryWindow.txtOrderRate.Text = CommonFrontEnd.Common.CommonFunctions.RateKeyFunction(orderEntryWindow.txtOrderRate.Text, scripCode, b.wn.쌆슨());
			}
		}

		/// <summary>
		/// Steps the quantity by one market lot. Starts from qty parsed into the shared
		/// steppedQuantity field, reads the lot size for the resolved scrip code, adds or subtracts
		/// one lot, and writes the result back to qty as a string. Example with a lot of 50: "120"
		/// goes up to 170 or down to 70; "30" down gives -20, which is replaced by 50.
		/// </summary>
		private void StepQuantity(object parameter)
		{
			long scripCode = 0L;
			string scripSymbol = b.wn.슱();
			int marketLot = 0;
			steppedQuantity = 0L;
			// TryParse leaves steppedQuantity at 0 when qty is empty or not numeric, so stepping
			// up from a blank field gives exactly one lot.
			long.TryParse(qty, out steppedQuantity);
			if (ScripSelectedSegment == ScripSegment.Equity.ToString() || ScripSelectedSegment == ScripSegment.Debt.ToString() || ScripSelectedSegment == ScripSegment.EGR.ToString() || ScripSelectedSegment == ScripSegment.NEquity.ToString())
			{
				scripCode = ScripSelectedCode;
				scripSymbol = ScripSymSelected?.TrimStart(Array.Empty<char>()).TrimEnd(Array.Empty<char>());
			}
			else if (ScripSelectedSegment == ScripSegment.Derivative.ToString() || ScripSelectedSegment == ScripSegment.Currency.ToString() || ScripSelectedSegment == ScripSegment.Commodity.ToString())
			{
				scripCode = ScripCodeSelected;
				scripSymbol = ScripIDSelected?.TrimStart(Array.Empty<char>()).TrimEnd(Array.Empty<char>());
			}
			// The lot size comes from the master entry keyed by the resolved code; when the
			// segment matched neither group, the key used is 0.
			marketLot = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripCode].MarketLot;
			if (Convert.ToString(parameter) == b.wn.쌆쌕())
			{
				steppedQuantity += marketLot;
			}
			else if (Convert.ToString(parameter) == b.wn.쌆슨())
			{
				steppedQuantity -= marketLot;
				// Floors a downward step at one lot, so the quantity never becomes zero or
				// negative. Example with a lot of 100: 100 down gives 0, which becomes 100.
				if (!(steppedQuantity > 0))
				{
					steppedQuantity = marketLot;
				}
			}
			// Writing qty back keeps steppedQuantity and qty in step for the next keypress.
			qty = Convert.ToString(steppedQuantity);
		}

		/// <summary>
		/// Sets initial focus only when called with no parameter; any non-null parameter returns at
		/// once. The control name comes from the saved order-entry setting, or a default name when
		/// that setting is empty. For each segment, the matching box on orderEntryWindow is focused
		/// and its Is...Focus flag is set. The null-conditional skips only the Focus call, so the
		/// flag is set even when there is no window.
		/// </summary>
		public void ApplyDefaultFocus(object parameter = null)
		{
			if (parameter != null)
			{
				return;
			}
			// The setting is read from the UtilityOrderDetails singleton; an empty or null value
			// falls back to the default control name.
			if (!string.IsNullOrEmpty(UtilityOrderDetails.GETInstance.DefaultFocusOESettings))
			{
				DefaultFocusControlName = UtilityOrderDetails.GETInstance.DefaultFocusOESettings;
			}
			else
			{
				DefaultFocusControlName = b.wn.싉싾();
			}
			// The first two segment branches and the EGR branch use the equity/debt scrip boxes;
			// the next three use the currency/derivative scrip boxes. The quantity and rate
			// choices are the same in every branch.
			if (ScripSelectedSegment == b.wn.슶쌞())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtEquityDebtScripId.Focus();
					IsEquityDebtScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					// The scrip code box is focused only if it is not already focused; the flag is
					// set either way.
					if (orderEntryWindow != null && !orderEntryWindow.txtEquityDebtScripCode.IsFocused)
					{
						orderEntryWindow?.txtEquityDebtScripCode.Focus();
					}
					IsEquityDebtScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (ScripSelectedSegment == b.wn.쌛싎())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtEquityDebtScripId.Focus();
					IsEquityDebtScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					orderEntryWindow?.txtEquityDebtScripCode.Focus();
					IsEquityDebtScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (ScripSelectedSegment == b.wn.쌢쌣())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtCurDerScripId.Focus();
					IsCurDerScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					orderEntryWindow?.txtCurDerScripCode.Focus();
					IsCurDerScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (ScripSelectedSegment == b.wn.쌢싔())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtCurDerScripId.Focus();
					IsCurDerScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					orderEntryWindow?.txtCurDerScripCode.Focus();
					IsCurDerScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (ScripSelectedSegment == b.wn.싴슻())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtCurDerScripId.Focus();
					IsCurDerScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					orderEntryWindow?.txtCurDerScripCode.Focus();
					IsCurDerScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
			{
				if (DefaultFocusControlName == b.wn.싉싾())
				{
					orderEntryWindow?.txtEquityDebtScripId.Focus();
					IsEquityDebtScripIdFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌋싄())
				{
					orderEntryWindow?.txtEquityDebtScripCode.Focus();
					IsEquityDebtScripCodeFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.슯싹())
				{
					orderEntryWindow?.txtOrderQty.Focus();
					IsOrderQtyFocus = true;
				}
				else if (DefaultFocusControlName == b.wn.쌢쌞())
				{
					orderEntryWindow?.txtOrderRate.Focus();
					IsOrderRateFocus = true;
				}
			}
			else if (DefaultFocusControlName == b.wn.싉싾())
			{
				orderEntryWindow?.txtEquityDebtScripId.Focus();
				IsEquityDebtScripIdFocus = true;
			}
		}

		/// <summary>
		/// Opens the block deal window, reusing the first open BlockDealInfo if there is one. A
		/// reused window is restored if minimized, re-owned, focused and shown, then the method
		/// returns. Otherwise a new window is created, owned by the main window and shown.
		/// </summary>
		public void OpenBlockDealInfo(object parameter)
		{
			BlockDealInfo blockDealInfo = Application.Current.Windows.OfType<BlockDealInfo>().FirstOrDefault();
			NormalOrderEntry left = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
			if (blockDealInfo != null)
			{
				if (blockDealInfo.WindowState == WindowState.Minimized)
				{
					blockDealInfo.WindowState = WindowState.Normal;
				}
				// Setting Owner keeps the window in front of the main window and minimizes and
				// closes it along with the main window.
				blockDealInfo.Owner = Application.Current.MainWindow;
				blockDealInfo.Focus();
				blockDealInfo.Show();
				return;
			}
			blockDealInfo = new BlockDealInfo();
			blockDealInfo.Owner = Application.Current.MainWindow;
			blockDealInfo.Activate();
			blockDealInfo.Show();
			blockDealInfo.Focus();
		}

		/// <summary>
		/// Each tab-index setter stores the value and raises a change notification, so the view's
		/// bound TabIndex follows the view model.
		/// </summary>
		public int BOWCheckTabIndex
		{
			get
			{
				return _bowCheckTabIndex;
			}
			set
			{
				_bowCheckTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌑());
			}
		}

		public int ddlSegmentTypeTabIndex
		{
			get
			{
				return _ddlSegmentTypeTabIndex;
			}
			set
			{
				_ddlSegmentTypeTabIndex = value;
				NotifyPropertyChanged(b.wn.슯슰());
			}
		}

		public int OCObtnLimitTabIndex
		{
			get
			{
				return _ocoBtnLimitTabIndex;
			}
			set
			{
				_ocoBtnLimitTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싑());
			}
		}

		public int SLLimitBtnTabIndex
		{
			get
			{
				return _slLimitBtnTabIndex;
			}
			set
			{
				_slLimitBtnTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싓());
			}
		}

		public int SLMktBtnTabIndex
		{
			get
			{
				return _slMktBtnTabIndex;
			}
			set
			{
				_slMktBtnTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싒());
			}
		}

		public int EquityScripIDTabIndex
		{
			get
			{
				return _equityScripIDTabIndex;
			}
			set
			{
				_equityScripIDTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싢());
			}
		}

		public int EquityScripCdTabIndex
		{
			get
			{
				return _equityScripCdTabIndex;
			}
			set
			{
				_equityScripCdTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌖());
			}
		}

		/// <summary>
		/// Tab position of the buy/sell group, alongside the separate rdoBuy and rdoSell positions
		/// below.
		/// </summary>
		public int grpBuySellTabIndex
		{
			get
			{
				return _grpBuySellTabIndex;
			}
			set
			{
				_grpBuySellTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌓());
			}
		}

		public int rdoBuyTabIndex
		{
			get
			{
				return _rdoBuyTabIndex;
			}
			set
			{
				_rdoBuyTabIndex = value;
				NotifyPropertyChanged(b.wn.슯습());
			}
		}

		public int rdoSellTabIndex
		{
			get
			{
				return _rdoSellTabIndex;
			}
			set
			{
				_rdoSellTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싾());
			}
		}

		public int TxtTotalLotTabIndex
		{
			get
			{
				return _txtTotalLotTabIndex;
			}
			set
			{
				_txtTotalLotTabIndex = value;
				NotifyPropertyChanged(b.wn.슯슲());
			}
		}

		public int TxtRevealedQtyTabIndex
		{
			get
			{
				return _txtRevealedQtyTabIndex;
			}
			set
			{
				_txtRevealedQtyTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌙());
			}
		}

		public int TxtRateTabIndex
		{
			get
			{
				return _txtRateTabIndex;
			}
			set
			{
				_txtRateTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싚());
			}
		}

		public int RetTabIndex
		{
			get
			{
				return _retTabIndex;
			}
			set
			{
				_retTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌠());
			}
		}

		public int chkShortClientTabIndex
		{
			get
			{
				return _chkShortClientTabIndex;
			}
			set
			{
				_chkShortClientTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싖());
			}
		}

		public int drpdwnShortClientTabIndex
		{
			get
			{
				return _drpdwnShortClientTabIndex;
			}
			set
			{
				_drpdwnShortClientTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌅());
			}
		}

		public int drpdwnBOWShortClientTabIndex
		{
			get
			{
				return _drpdwnBOWShortClientTabIndex;
			}
			set
			{
				_drpdwnBOWShortClientTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싀());
			}
		}

		public int drpdwnClientTypeTabIndex
		{
			get
			{
				return _drpdwnClientTypeTabIndex;
			}
			set
			{
				_drpdwnClientTypeTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싛());
			}
		}

		public int txtClientNameTabIndex
		{
			get
			{
				return _txtClientNameTabIndex;
			}
			set
			{
				_txtClientNameTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌀());
			}
		}

		public int ocoCheckTabIndex
		{
			get
			{
				return _ocoCheckTabIndex;
			}
			set
			{
				_ocoCheckTabIndex = value;
				NotifyPropertyChanged(b.wn.슯슽());
			}
		}

		public int txtOCOTriggerRateTabIndex
		{
			get
			{
				return _txtOCOTriggerRateTabIndex;
			}
			set
			{
				_txtOCOTriggerRateTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌘());
			}
		}

		public int btnRefreshTabIndex
		{
			get
			{
				return _btnRefreshTabIndex;
			}
			set
			{
				_btnRefreshTabIndex = value;
				NotifyPropertyChanged(b.wn.슯슩());
			}
		}

		public int btnLimitTabIndex
		{
			get
			{
				return _btnLimitTabIndex;
			}
			set
			{
				_btnLimitTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌔());
			}
		}

		public int BtnMarketTabIndex
		{
			get
			{
				return _btnMarketTabIndex;
			}
			set
			{
				_btnMarketTabIndex = value;
				NotifyPropertyChanged(b.wn.슯슧());
			}
		}

		public int BtnBlockDealTabIndex
		{
			get
			{
				return _btnBlockDealTabIndex;
			}
			set
			{
				_btnBlockDealTabIndex = value;
				NotifyPropertyChanged(b.wn.슯싐());
			}
		}

		public int TxtMktProfitPercentageTabIndex
		{
			get
			{
				return _txtMktProfitPercentageTabIndex;
			}
			set
			{
				_txtMktProfitPercentageTabIndex = value;
				NotifyPropertyChanged(b.wn.슯쌈());
			}
		}

		public int ChkEnblRevQtyTabIndex
		{
			get
			{
				return _chkEnblRevQtyTabIndex;
			}
			set
			{
				_chkEnblRevQtyTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉슥());
			}
		}

		public int chkBox5LTabIndex
		{
			get
			{
				return _chkBox5LTabIndex;
			}
			set
			{
				_chkBox5LTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싟());
			}
		}

		/// <summary>
		/// This setter only stores the value and raises no change notification, unlike the
		/// tab-index properties around it.
		/// </summary>
		public int MyProperty
		{
			get
			{
				return _myProperty;
			}
			set
			{
				_myProperty = value;
			}
		}

		public int btnSearchCorpActionTabIndex
		{
			get
			{
				return _btnSearchCorpActionTabIndex;
			}
			set
			{
				_btnSearchCorpActionTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉신());
			}
		}

		public int btnOrderSliceCalcTabIndex
		{
			get
			{
				return _btnOrderSliceCalcTabIndex;
			}
			set
			{
				_btnOrderSliceCalcTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉쌋());
			}
		}

		/// <summary>
		/// Tab position of the derivative scrip ID box; derivcodeTabIndex below covers the code
		/// box.
		/// </summary>
		public int DerScripIdTabIndex
		{
			get
			{
				return _derScripIdTabIndex;
			}
			set
			{
				_derScripIdTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉쌢());
			}
		}

		public int derivcodeTabIndex
		{
			get
			{
				return _derivcodeTabIndex;
			}
			set
			{
				_derivcodeTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싧());
			}
		}

		public int txtParticipantCodeTabIndex
		{
			get
			{
				return _txtParticipantCodeTabIndex;
			}
			set
			{
				_txtParticipantCodeTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉슻());
			}
		}

		public int btnDerChainTabIndex
		{
			get
			{
				return _btnDerChainTabIndex;
			}
			set
			{
				_btnDerChainTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싉());
			}
		}

		public int cbInstrumentTypeTabIndex
		{
			get
			{
				return _cbInstrumentTypeTabIndex;
			}
			set
			{
				_cbInstrumentTypeTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싡());
			}
		}

		public int cbUnderLyingAssetTabIndex
		{
			get
			{
				return _cbUnderLyingAssetTabIndex;
			}
			set
			{
				_cbUnderLyingAssetTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싁());
			}
		}

		public int cbExpiryTabIndex
		{
			get
			{
				return _cbExpiryTabIndex;
			}
			set
			{
				_cbExpiryTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싎());
			}
		}

		public int cbStrikePriceTabIndex
		{
			get
			{
				return _cbStrikePriceTabIndex;
			}
			set
			{
				_cbStrikePriceTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉싰());
			}
		}

		public int BtnBondCalcTabIndex
		{
			get
			{
				return _btnBondCalcTabIndex;
			}
			set
			{
				_btnBondCalcTabIndex = value;
				NotifyPropertyChanged(b.wn.쌉슶());
			}
		}

		/// <summary>
		/// Like MyProperty, this setter stores the value without raising a change notification, so
		/// a binding picks up only the value read when it first binds.
		/// </summary>
		public int txtMessageTabIndex
		{
			get
			{
				return _txtMessageTabIndex;
			}
			set
			{
				_txtMessageTabIndex = value;
			}
		}
	}
}
