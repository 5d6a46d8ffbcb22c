/*
 * Drives the order slicing window. It turns one large equity order, entered as a quantity or as a
 * value in lakhs at a price, into a list of smaller slice orders and then sends them. Property
 * setters chain into change handlers that validate input and derive per-slice limits from the
 * configured maximum value, the market lot and the price. Those handlers fill the plan fields
 * maxSliceOrder, max_Turnover, maxSliceOrderCompl and disclosedQty. The Slice command validates
 * and builds OrderSlicedList from that plan; the Submit command either queues normal slices,
 * sending each after the previous response, or stores time-based slices for the shared timer.
 * Instructions held by MainWindowVM can prefill scrip, quantity, price, side and timing, and one
 * instance is shared through GetInstance.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.DigitalClock;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Media;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionMemory = MarketWatch.Shared.SessionData;
    // The slicing limits and defaults (maximum value, disclosed percentage, retention, input parameter).
    using SettingModel = 슥.UtilityHelper;
    // The time-based slice execution window's view model.
    using OrderSliceTimeBasedVM = OrderSliceTimeBasedExecutionVM;
    public class OrderSlicingViewModel : BaseViewModel
    {
        #region variables

        /// <summary>
        /// Full path of OrderSlicingConfig.ini in the process's current directory; the
        /// DirectoryInfo is only used to hand that path, through ToString, to the parser below.
        /// </summary>
        public static DirectoryInfo directoryInfoPath = new DirectoryInfo(Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "OrderSlicingConfig.ini")));
        /// <summary>
        /// Shared parser over that ini file. ReadOrderSlicingSettings reads the keys SlicedOrder,
        /// DisclosedPercent, Retention and InputParameter from its API section.
        /// </summary>
        public static IniParser iniParser = new IniParser(directoryInfoPath.ToString());

        /// <summary>
        /// Callback list that the constructor adds RefreshOrderSlicingSettings to, so invoking it
        /// reapplies the stored slicing settings to this view model and resets the form when
        /// IsSettingChanged is true.
        /// </summary>
        public Action refreshDelegate;
        /// <summary>
        /// Receives OrderSlicedList at the end of every successful time-based submit. It is invoked
        /// directly, so a handler has to be attached before such a submit runs.
        /// </summary>
        public static Action<ObservableCollection<OrderModel>> TimeBasedSliceListAction;
        /// <summary>
        /// Backing field of the shared instance; it stays null until GetInstance is first read.
        /// </summary>
        public static OrderSlicingViewModel _getinstance;
        public const string OrdSlice = "OrdSlice";

        /// <summary>
        /// Returns the single shared view model, creating it on first access. The constructor reads
        /// the open OrderSlicingView and hooks its date pickers, so the first access has to happen
        /// while that window exists.
        /// </summary>
        public static OrderSlicingViewModel GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new OrderSlicingViewModel();
                }
                return _getinstance;
            }
        }

        /// <summary>
        /// Slice count expected by the automatic time-based plan (duration divided by interval,
        /// plus one). AutoSliceOnInterval stores it, and ValidDetails checks it again against the
        /// 9999 cap, the quantity and the minimum and maximum slice counts.
        /// </summary>
        public int getPossibleNumberOfSlicesInterval { get; set; }

        /// <summary>
        /// Smallest allowed gap between two time-based slices, 20 seconds unless changed;
        /// validateTimeSpan refuses any plan whose spacing is shorter.
        /// </summary>
        public TimeSpan MinimumTimeSpan
        {
            get
            {
                return minimumTimeSpan;
            }
            set
            {
                minimumTimeSpan = value;
            }
        }

        /// <summary>
        /// Scrip as typed, either a numeric scrip code or a scrip id. Every assignment, even of the
        /// same text, runs ScripCodeIdChanged, which resolves the code, loads the broadcast price
        /// and market lot and may reset the form.
        /// </summary>
        public string ScripCodeId
        {
            get
            {
                return m_ScripCodeId;
            }

            set
            {
                m_ScripCodeId = value;
                NotifyPropertyChanged("ScripCodeId");
                ScripCodeIdChanged();

                // IsCalledFromMenuBar works as a one-shot flag: it is cleared here and the order
                // fields are reset, so a scrip handed over when the window is opened from the menu
                // bar starts with empty order fields.
                if (IsCalledFromMenuBar)
                {
                    IsCalledFromMenuBar = false;
                    ResetScripCode();
                }
            }
        }

        public bool IsCalledFromMenuBar
        {
            get
            {
                return isFromMenuBar;
            }

            set
            {
                isFromMenuBar = value;
                NotifyPropertyChanged("IsCalledFromMenuBar");
            }
        }

        /// <summary>
        /// Order price as text. ScripCodeIdChanged prefills it from the broadcast last traded price
        /// and instructions prefill it from their price, but the user can edit it.
        /// </summary>
        public string LastTradedPrice
        {
            get
            {
                return m_LastTradedPrice;
            }

            set
            {
                // The text is reformatted to the price precision of the current scrip before it is
                // stored, so ScripCodeId has to be set before a price is assigned for the
                // formatting to use the right scrip.
                value = CommonFunctions.PricePrecisionFormattingUsingScripcode(value, CommonFunctions.GetScripCodeFromScripID(ScripCodeId));
                m_LastTradedPrice = value;
                NotifyPropertyChanged("LastTradedPrice");
                // LastTradedPriceChanged validates the price, stores it as orderPrice and
                // recomputes the slice limits and the quantity or value.
                LastTradedPriceChanged();
            }
        }

        /// <summary>
        /// True when the user types a quantity, false when the user types a value in lakhs. Every
        /// assignment runs IsQuantityChanged, which empties both inputs and the limits.
        /// </summary>
        public bool IsQuantity
        {
            get
            {
                return m_IsQuantity;
            }

            set
            {
                m_IsQuantity = value;
                NotifyPropertyChanged("IsQuantity");
                IsQuantityChanged();
            }
        }

        /// <summary>
        /// Total quantity to slice, kept as text so an empty box is allowed; handlers convert it
        /// with Convert.ToInt32 only after checking it is not blank.
        /// </summary>
        public string Quantity
        {
            get
            {
                return quantity;
            }

            set
            {
                quantity = value;
                NotifyPropertyChanged("Quantity");
                QuantityChanged();
            }
        }

        /// <summary>
        /// Order value in lakhs. In quantity mode QuantityChanged derives it as price times
        /// quantity divided by 100000; in value mode ValueChanged derives the quantity from it.
        /// </summary>
        public string Value
        {
            get
            {
                return m_Value;
            }

            set
            {
                m_Value = value;
                NotifyPropertyChanged("Value");
                ValueChanged();
            }
        }

        /// <summary>
        /// True when price, quantity and value are all positive and IsAuto is on. Setting it runs
        /// CanSliceAutoChanged, which builds the automatic plan straight away when it becomes true.
        /// </summary>
        public bool CanSliceAuto
        {
            get
            {
                return m_CanSliceAuto;
            }

            set
            {
                m_CanSliceAuto = value;
                NotifyPropertyChanged("CanSliceAuto");
                CanSliceAutoChanged();
            }
        }

        public EnumListItemCollection<Common.Enumerations.SliceType> SliceTypeList
        {
            get
            {
                return sliceTypeList;
            }
        }

        /// <summary>
        /// Normal or TimeBased slicing. The handler resets the mode flags; for an institutional
        /// instruction in time-based mode the timing is then reloaded from that instruction.
        /// </summary>
        public Common.Enumerations.SliceType SelectedSliceType
        {
            get
            {
                return selectedSliceType;
            }

            set
            {
                selectedSliceType = value;
                NotifyPropertyChanged("SelectedSliceType");
                SelectedSliceTypeChanged();
                // The reload needs a selected identifier, because
                // DateTimePickerAndControlsBasedOnInstitution casts it to int to read
                // InstructionMemory.
                if (IsInstituteInstruction && SelectedInstructionIdentifier != null && IsTimeBasedTimer && SelectedInstructionIdentifier != null)
                {
                    DateTimePickerAndControlsBasedOnInstitution();
                }
            }
        }

        /// <summary>
        /// Display name of the slice type, taken from the enum value's Description attribute in
        /// SelectedSliceTypeChanged.
        /// </summary>
        public string SelectedSliceTypeName
        {
            get
            {
                return selectedSliceTypeName;
            }

            set
            {
                selectedSliceTypeName = value;
                NotifyPropertyChanged("SelectedSliceTypeName");
            }
        }

        public EnumListItemCollection<Common.Enumerations.Order.ClientTypes> ClientTypeList
        {
            get
            {
                return clientTypeList;
            }
        }

        /// <summary>
        /// Client category of the order; SelectedClientTypeChanged keeps ClientCodeId, CPCode and
        /// IsOwnClientType consistent with it.
        /// </summary>
        public Common.Enumerations.Order.ClientTypes SelectedClientType
        {
            get
            {
                return selectedClientType;
            }

            set
            {
                this.selectedClientType = value;
                NotifyPropertyChanged("SelectedClientType");
                SelectedClientTypeChanged();
            }
        }

        /// <summary>
        /// True while OWN is selected. It is only updated when the type change came from the user,
        /// not while ClientCodeIdChanged sets the type from a client lookup.
        /// </summary>
        public bool IsOwnClientType
        {
            get
            {
                return isOwnClientType;
            }

            set
            {
                isOwnClientType = value;
                NotifyPropertyChanged("IsOwnClientType");
            }
        }

        /// <summary>
        /// Keeps client code, CP code and client type consistent. Writes to ClientCodeId inside the
        /// ClienttypeUpgrade block happen while ClientCodeIdUpgrade is false, so
        /// ClientCodeIdChanged does not look the client up again and set the type back.
        /// </summary>
        private void SelectedClientTypeChanged()
        {
            // The first time OWN is chosen the client code is filled with the text OWN;
            // isOwnClientAssigned then stays true, so later OWN selections only go through the
            // ClienttypeUpgrade block below.
            if (!isOwnClientAssigned)
            {
                if (SelectedClientType == Common.Enumerations.Order.ClientTypes.OWN)
                {
                    isOwnClientAssigned = true;
                    ClientCodeId = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
            }

            // Any client type change empties the prepared slices, so Slice has to be pressed again
            // before Submit.
            ValidationsOnButtonClick();

            // A CP code applies only to non-OWN clients; switching to OWN clears both the visible
            // CP code and the cpBrokerCode copy that is passed into the slice orders.
            IsCPCodeEnabled = SelectedClientType != Common.Enumerations.Order.ClientTypes.OWN;

            if (SelectedClientType == Common.Enumerations.Order.ClientTypes.OWN)
            {
                CPCode = string.Empty;
                cpBrokerCode = string.Empty;
            }

            ClientCodeIdUpgrade = false;

            // ClienttypeUpgrade is false while ClientCodeIdChanged sets the type, so this block
            // only runs for a type chosen by the user. Leaving OWN clears a client code of OWN, so
            // a real client has to be entered.
            if (ClienttypeUpgrade)
            {
                isClientCodeChanged = false;
                IsOwnClientType = SelectedClientType == Common.Enumerations.Order.ClientTypes.OWN;

                if (SelectedClientType == Common.Enumerations.Order.ClientTypes.OWN)
                {
                    ClientCodeId = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
                else if (ClientCodeId == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    ClientCodeId = string.Empty;
                }
            }

            ClientCodeIdUpgrade = true;
        }

        public EnumListItemCollection<Common.Enumerations.Order.RetType> RetaintaionTypeList
        {
            get
            {
                return retaintaionTypeList;
            }
        }

        /// <summary>
        /// Retention copied into every slice as retentionType; RefreshOrderSlicingSettings loads
        /// its default from the settings, and a change empties the prepared slices.
        /// </summary>
        public Common.Enumerations.Order.RetType SelectedRetaintionType
        {
            get
            {
                return selectedRetaintionType;
            }

            set
            {
                selectedRetaintionType = value;
                NotifyPropertyChanged("SelectedRetaintionType");

                SelectedRetaintionTypeChanged();
            }
        }
        private void SelectedRetaintionTypeChanged()
        {
            ValidationsOnButtonClick();
        }

        public EnumListItemCollection<Common.Enumerations.Order.BuySellFlag> BuySellFlagList
        {
            get
            {
                return buySellFlagList;
            }
        }

        /// <summary>
        /// Buy or sell side of every slice. SelectedBuySellFlagChanged mirrors B into IsBuySelected
        /// and empties the prepared slices.
        /// </summary>
        public Common.Enumerations.Order.BuySellFlag SelectedBuySellFlag
        {
            get
            {
                return selectedBuySellFlag;
            }

            set
            {
                selectedBuySellFlag = value;
                NotifyPropertyChanged("SelectedBuySellFlag");

                SelectedBuySellFlagChanged();
            }
        }

        private void SelectedBuySellFlagChanged()
        {
            IsBuySelected = SelectedBuySellFlag == Common.Enumerations.Order.BuySellFlag.B;
            ValidationsOnButtonClick();
        }

        /// <summary>
        /// Common reset run by most input handlers. It clears the success flag and the message and
        /// empties OrderSlicedList, because a prepared slice list is only valid for the inputs it
        /// was built from.
        /// </summary>
        private void ValidationsOnButtonClick()
        {
            IsSuccessMessage = false;
            ErrorMessage = string.Empty;
            if (OrderSlicedList != null && OrderSlicedList.Any())
            {
                OrderSlicedList.Clear();
            }
        }

        public EnumListItemCollection<Common.Enumerations.OrderPriceType> OrderTypeList
        {
            get
            {
                return orderTypeList;
            }
        }

        /// <summary>
        /// Limit or Market. OrderTypeSelectionChanged toggles the price inputs; in
        /// PrepareSliceOrder Market becomes order type STP_L with the off-market flag and market
        /// protection, and Limit becomes L.
        /// </summary>
        public Common.Enumerations.OrderPriceType SelectedOrderType
        {
            get
            {
                return selectedOrderType;
            }

            set
            {
                selectedOrderType = value;
                NotifyPropertyChanged("SelectedOrderType");
                OrderTypeSelectionChanged();
            }
        }

        public EnumListItemCollection<Common.Enumerations.NatureOfPrice> NatureOfPriceList
        {
            get
            {
                return natureOfpriceList;
            }
        }

        /// <summary>
        /// Price basis, LTP by default; the handler empties the prepared slices.
        /// </summary>
        public Common.Enumerations.NatureOfPrice SelectedNatureOfPrice
        {
            get
            {
                return selectedNatureOfPrice;
            }

            set
            {
                selectedNatureOfPrice = value;
                NotifyPropertyChanged("SelectedNatureOfPrice");

                NatureOfPriceChanged();
            }
        }

        private void NatureOfPriceChanged()
        {
            ValidationsOnButtonClick();
            // IsFixNatureOfPrice is true for every choice except Fix.
            IsFixNatureOfPrice = SelectedNatureOfPrice != Common.Enumerations.NatureOfPrice.Fix;
        }

        public EnumListItemCollection<Common.Enumerations.PriceLimit> PriceLimitList
        {
            get
            {
                return priceLimitList;
            }
        }

        public Common.Enumerations.PriceLimit SelectedPriceLimit
        {
            get
            {
                return selectedPriceLimit;
            }

            set
            {
                selectedPriceLimit = value;
                NotifyPropertyChanged("SelectedPriceLimit");

                PriceLimitChanged();
            }
        }

        private void PriceLimitChanged()
        {
        }

        /// <summary>
        /// IsMarket, IsLimit and IsFixNatureOfPrice are view flags set by OrderTypeSelectionChanged
        /// and NatureOfPriceChanged; Market turns IsMarket on and the other two off.
        /// </summary>
        public bool IsMarket
        {
            get
            {
                return isMarketEnabled;
            }

            set
            {
                isMarketEnabled = value;
                NotifyPropertyChanged("IsMarket");
            }
        }

        public bool IsLimit
        {
            get
            {
                return isLimitEnabled;
            }

            set
            {
                isLimitEnabled = value;
                NotifyPropertyChanged("IsLimit");
            }
        }

        public bool IsFixNatureOfPrice
        {
            get
            {
                return isFixNatureOfPriceEnabled;
            }

            set
            {
                isFixNatureOfPriceEnabled = value;
                NotifyPropertyChanged("IsFixNatureOfPrice");
            }
        }

        /// <summary>
        /// Automatic slicing when true. When false, the user supplies either a slice count or a
        /// quantity per slice, chosen by IsManualSlice, and ValidDetails requires that input.
        /// </summary>
        public bool IsAuto
        {
            get
            {
                return isAuto;
            }

            set
            {
                isAuto = value;
                NotifyPropertyChanged("IsAuto");
                IsAutoChanged();

                // A manual time-based plan cannot use an interval (ValidDetails refuses the
                // combination), so the interval is cleared. getDurationTimeSpan is called only to
                // refresh DisplayIntervalMessage with the spacing implied by the current plan.
                if (IsTimeBasedTimer && !IsAuto)
                {
                    IntervalInSeconds = null;
                    DateTime startTime;
                    getDurationTimeSpan(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text, out startTime);
                }
            }
        }

        /// <summary>
        /// IsSlicing, IsTimeBased, IsTimeBasedTimer and IsVolumeBased are mode flags set by
        /// SelectedSliceTypeChanged; Normal and TimeBased both set IsSlicing, and only TimeBased
        /// sets IsTimeBasedTimer.
        /// </summary>
        public bool IsSlicing
        {
            get
            {
                return isSlicing;
            }

            set
            {
                isSlicing = value;
                NotifyPropertyChanged("IsSlicing");
            }
        }

        public bool IsTimeBased
        {
            get
            {
                return isTimeBased;
            }

            set
            {
                isTimeBased = value;
                NotifyPropertyChanged("IsTimeBased");
            }
        }

        public bool IsTimeBasedTimer
        {
            get
            {
                return isTimeBasedTimer;
            }
            set
            {
                isTimeBasedTimer = value;
                NotifyPropertyChanged("IsTimeBasedTimer");
            }
        }

        public bool IsVolumeBased
        {
            get
            {
                return isVolumeBased;
            }

            set
            {
                isVolumeBased = value;
                NotifyPropertyChanged("IsVolumeBased");
            }
        }

        /// <summary>
        /// In manual mode, true slices by count and false slices by a fixed quantity per slice.
        /// Switching clears the typed slice inputs, the messages and the plan.
        /// </summary>
        public bool IsManualSlice
        {
            get
            {
                return isManualSlice;
            }

            set
            {
                isManualSlice = value;
                NotifyPropertyChanged("IsManualSlice");
                QuantityValueValidationOnKeyUp();
                ClearSlicedCollection();
            }
        }

        /// <summary>
        /// Short or complete client id. ClientCodeIdChanged checks it against the CTCL id for BOW
        /// segments, or looks it up in the client profile to fill CPCode and the client type.
        /// </summary>
        public string ClientCodeId
        {
            get
            {
                return m_ClientCodeId;
            }

            set
            {
                m_ClientCodeId = value;
                NotifyPropertyChanged("ClientCodeId");
                ClientCodeIdChanged();
            }
        }

        public decimal? Price
        {
            get
            {
                return m_Price;
            }

            set
            {
                m_Price = value;
                NotifyPropertyChanged("Price");
            }
        }

        /// <summary>
        /// Market protection percentage as text; validated for the scrip in MarketProtectionChanged
        /// and written into each slice's PriceS text for market orders.
        /// </summary>
        public string MarketProtection
        {
            get
            {
                return m_MarketProtection;
            }

            set
            {
                m_MarketProtection = value;
                NotifyPropertyChanged("MarketProtection");
                MarketProtectionChanged();
            }
        }

        /// <summary>
        /// Manual quantity per slice. SliceQuantityChanged turns it into a plan of full slices plus
        /// one group holding the remainder.
        /// </summary>
        public string SliceQuantity
        {
            get
            {
                return sliceQuantity;
            }

            set
            {
                sliceQuantity = value;
                NotifyPropertyChanged("SliceQuantity");
                SliceQuantityChanged();

                // In manual time-based mode the displayed spacing depends on the total number of
                // slices, so it is recomputed after each plan change.
                if (IsTimeBasedTimer && !IsAuto)
                {
                    DateTime startTime;
                    getDurationTimeSpan(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text, out startTime);
                }
            }
        }

        /// <summary>
        /// Manual slice count. SliceCountChanged splits Quantity into that many slices, each a
        /// whole number of market lots.
        /// </summary>
        public string SliceCount
        {
            get
            {
                return sliceCount;
            }

            set
            {
                sliceCount = value;
                NotifyPropertyChanged("SliceCount");
                SliceCountChanged();

                if (IsTimeBasedTimer && !IsAuto)
                {
                    DateTime startTime;
                    getDurationTimeSpan(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text, out startTime);
                }
            }
        }

        /// <summary>
        /// Smallest number of slices that keeps every slice within MaximumQuantityPerSlice, capped
        /// at 9999; set by DisplayMaximusnQtyAndMaxNumberOfSlices.
        /// </summary>
        public string MinimumNumberOfSlices
        {
            get
            {
                return minimumNumberOfSlices;
            }

            set
            {
                minimumNumberOfSlices = value;
                NotifyPropertyChanged("MinimumNumberOfSlices");
            }
        }

        /// <summary>
        /// Largest quantity one slice may carry: the maximum order value divided by the price,
        /// rounded down to whole market lots, and never more than the entered quantity rounded down
        /// to lots.
        /// </summary>
        public string MaximumQuantityPerSlice
        {
            get
            {
                return maximumQuantityPerSlice;
            }

            set
            {
                maximumQuantityPerSlice = value;
                NotifyPropertyChanged("MaximumQuantityPerSlice");
            }
        }

        /// <summary>
        /// Text showing the spacing between time-based slices in manual mode; getDurationTimeSpan
        /// fills it.
        /// </summary>
        public string DisplayIntervalMessage
        {
            get
            {
                return displayIntervalMessage;
            }

            set
            {
                displayIntervalMessage = value;
                NotifyPropertyChanged("DisplayIntervalMessage");
            }
        }
        /// <summary>
        /// Describes the first group of the plan, as in "10 Slice of 100 each". OpenOrderWindow
        /// builds slices for an order without an instruction only when this text is set.
        /// </summary>
        public string FullSlicedMessage
        {
            get
            {
                return fullSlicedMessage;
            }

            set
            {
                fullSlicedMessage = value;
                NotifyPropertyChanged("FullSlicedMessage");
            }
        }

        /// <summary>
        /// Describes the second group of the plan when the quantity does not split evenly; empty
        /// otherwise.
        /// </summary>
        public string PartialSlicedMessage
        {
            get
            {
                return partialSlicedMessage;
            }

            set
            {
                partialSlicedMessage = value;
                NotifyPropertyChanged("PartialSlicedMessage");
            }
        }

        /// <summary>
        /// Prepared slices shown in the grid. SetOrderCollections fills it, SubmitOrder reads it,
        /// and accepted normal slices are removed from it as their responses arrive.
        /// </summary>
        public ObservableCollection<OrderModel> OrderSlicedList
        {
            get
            {
                return orderSlicedList;
            }

            set
            {
                orderSlicedList = value;
                NotifyPropertyChanged("OrderSlicedList");
            }
        }

        /// <summary>
        /// Grid row bound to the selection; while the slicing window is open its row index is
        /// copied into dgIndex.
        /// </summary>
        public OrderModel SelectedOrderSlice
        {
            get
            {
                return selectedOrderSlice;
            }

            set
            {
                selectedOrderSlice = value;
                if (SelectedOrderSlice != null && orderSlicingView != null)
                {
                    dgIndex = orderSlicingView.dtGrid.SelectedIndex;
                }
                NotifyPropertyChanged("SelectedOrderSlice");
            }
        }

        /// <summary>
        /// Single message line used for errors and, together with IsSuccessMessage, for success and
        /// notice texts.
        /// </summary>
        public string ErrorMessage
        {
            get
            {
                return errorMessage;
            }

            set
            {
                errorMessage = value;
                NotifyPropertyChanged("ErrorMessage");
            }
        }
        /// <summary>
        /// Setting it to true resets the form and blanks the scrip; while it is true
        /// ScripCodeIdChanged also shows the scrip's ASM/GSM notice.
        /// </summary>
        public bool IsScripCodeChanged
        {
            get
            {
                return isScripIDChanged;
            }
            set
            {
                isScripIDChanged = value;
                NotifyPropertyChanged("IsScripCodeChanged");
                IsScripIDChanged();
            }
        }

        private void IsScripIDChanged()
        {
            if (IsScripCodeChanged)
            {
                ResetScripCode();
                ClearScripCode();
            }
        }

        /// <summary>
        /// Disclosed quantity as a percentage of each slice, allowed range 10 to 100;
        /// CalculateDisclosedQuantity applies it to each slice and rounds to market lots.
        /// </summary>
        public int? CustomDisclosedQuantity
        {
            get
            {
                return customDisclosedQuantity;
            }

            set
            {
                customDisclosedQuantity = value;
                NotifyPropertyChanged("CustomDisclosedQuantity");
                ValidateCustomDisclosedQuantity();
            }
        }
        /// <summary>
        /// Live check of the percentage while it is typed; skipped during initial load.
        /// ValidDetails applies the same three rules again before slices are built.
        /// </summary>
        private void ValidateCustomDisclosedQuantity()
        {
            if (IsInitialLoad)
            {
                return;
            }

            ErrorMessage = string.Empty;

            ValidationsOnButtonClick();

            if (CustomDisclosedQuantity == null)
            {
                ErrorMessage = "Disclosed Quantity Cannot be Empty";
            }
            else if (CustomDisclosedQuantity != null && CustomDisclosedQuantity <= 0)
            {
                ErrorMessage = "Disclosed quantity cannot be 0";
            }
            else if (CustomDisclosedQuantity >= 10 && CustomDisclosedQuantity <= 100)
            {
                //do nothing , valid
            }
            else
            {
                ErrorMessage = "Enter Values between 10-100 Only.";
            }
        }

        /// <summary>
        /// True when the user overrides the disclosed percentage; turning it off restores the
        /// configured default.
        /// </summary>
        public bool IsDisclosedQuantity
        {
            get
            {
                return isDisclosedQuantity;
            }

            set
            {
                isDisclosedQuantity = value;
                NotifyPropertyChanged("IsDisclosedQuantity");

                ClearorResetDisclosedQuantity();
            }
        }

        private void ClearorResetDisclosedQuantity()
        {
            if (!IsDisclosedQuantity)
            {
                // disclosedQuantityPercentage is the DisclosedPercent setting, which
                // ReadOrderSlicingSettings replaces with the built-in default whenever it is below
                // 10.
                CustomDisclosedQuantity = Convert.ToInt32(disclosedQuantityPercentage);
            }
        }

        public List<System.Windows.Controls.MenuItem> OrderSliceContextMenu
        {
            get
            {
                return orderSliceContextMenu;
            }
            set
            {
                orderSliceContextMenu = value;
                NotifyPropertyChanged("OrderSliceContextMenu");
            }
        }

        /// <summary>
        /// Participant (CP) code. ClientCodeIdChanged fills it from the client master, and
        /// ValidDetails copies it into cpBrokerCode, which ValidateCPCode1 may rewrite.
        /// </summary>
        public string CPCode
        {
            get
            {
                return cpCode;
            }
            set
            {
                cpCode = value;
                NotifyPropertyChanged("CPCode");
                CPCodeChanged();
            }
        }

        private void CPCodeChanged()
        {
            ValidationsOnButtonClick();
        }

        public bool IsCPCodeEnabled
        {
            get
            {
                return isCPCodeEnabled;
            }
            set
            {
                isCPCodeEnabled = value;
                NotifyPropertyChanged("IsCPCodeEnabled");
            }
        }

        /// <summary>
        /// Menu header for the grid line toggle; EnableDisableGridLines passes it by ref so the
        /// helper can change the text, which is then written back.
        /// </summary>
        public string EnableDisableGridLinesHeader
        {
            get
            {
                return enableDisableGridLinesHeader;
            }
            set
            {
                enableDisableGridLinesHeader = value;
                NotifyPropertyChanged("EnableDisableGridLinesHeader");
            }
        }
        /// <summary>
        /// Instruction identifiers offered for institutional slicing, filled from MainWindowVM
        /// without duplicates.
        /// </summary>
        public ObservableCollection<int> InstructionIdentifierList
        {
            get
            {
                return instructionIdentifierList;
            }
            set
            {
                instructionIdentifierList = value;
                NotifyPropertyChanged("InstructionIdentifierList");

            }
        }

        /// <summary>
        /// Selecting an identifier loads that instruction into the form through
        /// SelectedInstructionIdentifierChanged; a null identifier makes a segment change blank the
        /// scrip.
        /// </summary>
        public int? SelectedInstructionIdentifier
        {
            get
            {
                return selectedInstructionIdentifier;
            }
            set
            {
                selectedInstructionIdentifier = value;
                NotifyPropertyChanged("SelectedInstructionIdentifier");
                SelectedInstructionIdentifierChanged();
            }
        }

        public string OrderSliceGridLineVisibility
        {
            get
            {
                return orderSliceGridLineVisibility;
            }
            set
            {
                orderSliceGridLineVisibility = value;
                NotifyPropertyChanged("OrderSliceGridLineVisibility");
            }
        }

        /// <summary>
        /// Clear command. ResetField makes the next price load in ScripCodeIdChanged leave the
        /// price empty, and turning off institute mode runs IsInstituteInstructionChanged, which
        /// blanks the scrip and resets the form.
        /// </summary>
        public void ClearField()
        {
            ResetField = true;
            IsInstituteInstruction = false;
        }

        public OrderSlicingView orderSlicingViewContextMenu = null;

        private void EnableDisableGridLines()
        {
            // The grid belongs to the open OrderSlicingView; when that window is not open nothing
            // changes.
            orderSlicingViewContextMenu = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();

            // remove and enable the border of price
            if (orderSlicingViewContextMenu != null)
            {
                var gridLineString = EnableDisableGridLinesHeader;
                CommonFunctions.EnableDisableGridLine(orderSlicingViewContextMenu.dtGrid, ref gridLineString);
                EnableDisableGridLinesHeader = gridLineString;
            }
        }

        /// <summary>
        /// Escape handler: saves the positions of the settings and slicing windows, removes them
        /// from the window registry and hides them rather than closing them, then hands focus back
        /// to the owner and the main window.
        /// </summary>
        private void CloseWindowOnEsc()
        {
            orderSlicingSettingView = Application.Current.Windows.OfType<OrderSlicingSettingView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(orderSlicingSettingView);
            CommonFunctions.RemoveFromWindowsDict(orderSlicingSettingView?.Name);
            orderSlicingSettingView?.Hide();

            orderSlicingView = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(orderSlicingView);
            // The owner window is re-enabled and activated so input goes back to it.
            if (orderSlicingView.Owner != null)
            {
                orderSlicingView.Owner.IsEnabled = true;
                orderSlicingView.Owner.Focus();
                orderSlicingView.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(orderSlicingView?.Name);
            orderSlicingView?.Hide();

            //To Focus Mainwindow after closing this window
            MainWindowVM.FocusOnMainWindow.Invoke();
        }

        /// <summary>
        /// Records that the user edited the client code; SelectedClientTypeChanged clears the mark
        /// when the type is changed by the user.
        /// </summary>
        private void IsClientCodeChanged()
        {
            isClientCodeChanged = true;
        }

        /// <summary>
        /// When true, RefreshOrderSlicingSettings clears it and resets the order fields.
        /// </summary>
        public bool IsSettingChanged
        {
            get
            {
                return isSettingChanged;
            }

            set
            {
                isSettingChanged = value;
                NotifyPropertyChanged("IsSettingChanged");
            }
        }

        /// <summary>
        /// Market lot of the current scrip from the scrip master. Slice quantities and disclosed
        /// quantities are kept to whole multiples of it; it is null until a scrip resolves and
        /// after each reset.
        /// </summary>
        public int? MarketLot
        {
            get
            {
                return marketLot;
            }
            set
            {
                marketLot = value;
                NotifyPropertyChanged("MarketLot");
            }
        }

        /// <summary>
        /// The grid background and the buy and sell colours come from AllOrderColorVariable and are
        /// reloaded by InstitutionInstMenu.
        /// </summary>
        public Brush DataGridBgColor
        {
            get
            {
                return dataGridBgColor;
            }
            set
            {
                dataGridBgColor = value;
                NotifyPropertyChanged("DataGridBgColor");
            }
        }

        public Brush BuyForegroundColor
        {
            get
            {
                return buyForegroundColor;
            }
            set
            {
                buyForegroundColor = value;
                NotifyPropertyChanged("BuyForegroundColor");
            }
        }
        public Brush SellForegroundColor
        {
            get
            {
                return sellForegroundColor;
            }
            set
            {
                sellForegroundColor = value;
                NotifyPropertyChanged("SellForegroundColor");
            }
        }
        /// <summary>
        /// When true, the next IsInstituteInstructionChanged leaves the segment as it is and clears
        /// this flag.
        /// </summary>
        public bool isNOEScreen { get; set; } = false;
        /// <summary>
        /// Switches between free slicing and slicing an institutional instruction; every change
        /// clears the selected instruction, the scrip and the order fields.
        /// </summary>
        public bool IsInstituteInstruction
        {
            get
            {
                return isInstituteInstruction;
            }
            set
            {
                isInstituteInstruction = value;
                NotifyPropertyChanged("IsInstituteInstruction");
                IsInstituteInstructionChanged();
            }
        }

        public bool IsInstituteInstructionVisible
        {
            get
            {
                return isInstituteInstructionVisible;
            }
            set
            {
                isInstituteInstructionVisible = value;
                NotifyPropertyChanged("IsInstituteInstructionVisible");
            }
        }

        public bool IsTimeBasedSlicing
        {
            get
            {
                return timeBasedSlicing;
            }
            set
            {
                timeBasedSlicing = value;
                NotifyPropertyChanged("IsTimeBasedSlicing");
            }
        }

        /// <summary>
        /// Whether value-in-lakhs input is offered; instituteForceValue turns it off in institute
        /// mode.
        /// </summary>
        public bool IsValueInLacksEnabled
        {
            get
            {
                return isValueInLacksEnabled;
            }
            set
            {
                isValueInLacksEnabled = value;
                NotifyPropertyChanged("IsValueInLacksEnabled");
            }
        }

        /// <summary>
        /// Segments the user can pick, built once in InitializeAction from the terminal type and
        /// the BOW login.
        /// </summary>
        public BindingList<string> SegmentList
        {
            get
            {
                return segmentList;
            }
            set
            {
                segmentList = value;
                NotifyPropertyChanged("SegmentList");
            }
        }

        /// <summary>
        /// Segment for the slices: ZALVITRO, BOWNSE or BOWBSE. Changing it remaps the current scrip
        /// or reloads the instruction's scrip for that segment, and DeriveBowSegment later decides
        /// the send path from it.
        /// </summary>
        public string SelectedSegment
        {
            get
            {
                return selectedSegment;
            }
            set
            {
                selectedSegment = value;
                if (selectedSegment != temporarySegment || IsInstituteInstruction)
                {
                    NotifyPropertyChanged("SelectedSegment");
                    SelectedSegmentChanged();
                    // temporarySegment is updated after the handler, so inside
                    // SelectedSegmentChanged it still holds the previous segment. The NSE-to-ZALVITRO
                    // branch relies on this.
                    temporarySegment = value;
                }
            }
        }

        /// <summary>
        /// Institute mode: takes the instruction's NSE or ZALVITRO scrip for the new segment and
        /// reloads quantity and price. Free mode: maps the resolved scrip code to the matching
        /// scrip in the new segment; when no match exists the scrip is blanked with an error.
        /// Exceptions are logged and not rethrown.
        /// </summary>
        private void SelectedSegmentChanged()
        {
            try
            {
                if (IsInstituteInstruction)
                {
                    MainInstructionModel instructionTemp = null;

                    // Without a selected instruction there is no scrip to show in the new segment.
                    if (SelectedInstructionIdentifier == null)
                    {
                        ScripCodeId = string.Empty;
                        return;
                    }

                    // The instruction is read only when its identifier is a key of
                    // InstructionMemory; otherwise the scrip is blanked below.
                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
                    {
                        MainWindowVM.GetInstance.InstructionMemory.TryGetValue((int)SelectedInstructionIdentifier, out instructionTemp);
                    }
                    if (instructionTemp != null)
                    {
                        if (SelectedSegment == SegmentId.BOWNSE.ToString())
                        {
                            // NSEScripCode NA marks an instruction without an NSE listing, so
                            // BOWNSE has nothing to slice.
                            if (instructionTemp.NSEScripCode == "NA")
                            {
                                ScripCodeId = string.Empty;
                                ErrorMessage = "Scrip not in the segment" + SelectedSegment;
                            }
                            else
                            {
                                ScripCodeId = instructionTemp.NSEScripID;
                                Quantity = instructionTemp.PendingQuantity.ToString();
                                LastTradedPrice = instructionTemp.Price;
                            }
                        }
                        else if (isNSEExclScrip)
                        {
                            ScripCodeId = string.Empty;
                            ErrorMessage = "Scrip not in the segment" + SelectedSegment;
                        }
                        else
                        {
                            ScripCodeId = instructionTemp.ScripID;
                            Quantity = instructionTemp.PendingQuantity.ToString();
                            LastTradedPrice = instructionTemp.Price;
                        }
                    }
                    else
                    {
                        ScripCodeId = string.Empty;
                    }
                }
                else
                {
                    if (!string.IsNullOrEmpty(ScripCodeId))
                    {
                        long scripCode = -1;
                        string scripId = ScripCodeId;
                        // strScripCode holds the resolved numeric code of the scrip in the segment
                        // being left.
                        long tempCode = Convert.ToInt64(strScripCode);
                        // Moving to BOWNSE converts the ZALVITRO code to the NSE scrip id,
                        // directly or through the ISIN.
                        if (SelectedSegment == SegmentId.BOWNSE.ToString())
                        {
                            string Tempisin = string.Empty;
                            // Scrips present in the NSE equity master keyed by ZALVITRO code are looked
                            // up directly; otherwise the ZALVITRO code is mapped to NSE through its
                            // ISIN.
                            if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.ContainsKey(tempCode))
                            {
                                scripId = CommonFunctions.GetScripId(tempCode, Enumerations.Exchange.NSE.ToString());
                            }
                            else
                            {
                                Tempisin = CommonFunctions.GetISIN(tempCode, Exchange.ZALVITRO.ToString(), "SelectedSegmentChanged");
                                scripCode = Convert.ToInt64(CommonFunctions.GetNSEScripCodeFromISIN(Tempisin, Exchange.NSE.ToString()));
                                scripId = CommonFunctions.GetScripId(scripCode, Exchange.NSE.ToString());
                            }
                        }
                        else if (temporarySegment == SegmentId.BOWNSE.ToString())
                        {
                            string Tempisin = string.Empty;
                            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(tempCode))
                            {
                                scripId = CommonFunctions.GetScripId(tempCode, Enumerations.Exchange.ZALVITRO.ToString());
                            }
                            else
                            {
                                Tempisin = CommonFunctions.GetISIN(tempCode, Exchange.NSE.ToString(), "SelectedSegmentChanged");
                                scripCode = Convert.ToInt64(CommonFunctions.GetZALVITROScripCodeFromNSEISIN(Tempisin, Exchange.ZALVITRO.ToString()));
                                scripId = CommonFunctions.GetScripId(scripCode, Exchange.ZALVITRO.ToString());
                            }
                        }

                        // An empty id means the scrip has no match in the target segment.
                        if (string.IsNullOrEmpty(scripId))
                        {
                            ScripCodeId = string.Empty;
                            ErrorMessage = "Scrip not in the segment" + SelectedSegment;
                        }
                        else
                        {
                            ScripCodeId = scripId;
                            // Assigning the mapped id runs ScripCodeIdChanged for it; the quantity
                            // is blanked because the scrip changed.
                            Quantity = string.Empty;
                        }
                    }
                    else
                    {
                        ErrorMessage = string.Empty;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "OrderSlicingViewModel: OpenOrderWindow");
            }
        }

        /// <summary>
        /// Institute mode starts with "now" and end-of-session timing flags and no instruction
        /// selected; turning it off clears both flags.
        /// </summary>
        private void IsInstituteInstructionChanged()
        {
            IsStartTimeNow = IsInstituteInstruction;
            IsEndTimeEOS = IsInstituteInstruction;
            SelectedInstructionIdentifier = null;
            //always we need to check ZALVITRO terminal and not client ,so removed NotClientTerminal and with Admin and Trader
            if (!isNOEScreen)
            {
                // A BOW terminal that is not a ZALVITRO terminal and has BOW allowed defaults to
                // BOWNSE; every other terminal defaults to ZALVITRO.
                if (!(SessionMemory.GETInstance.IsZalvitroTerminal) && SessionMemory.GETInstance.IsBowTerminal && SessionMemory.GETInstance.IsBowAllowed)
                {
                    SelectedSegment = SegmentId.BOWNSE.ToString();
                }
                else
                {
                    SelectedSegment = SegmentId.ZALVITRO.ToString();
                }
            }
            else
                isNOEScreen = false;


            // The scrip and all order fields are cleared on every mode change.
            ScripCodeId = string.Empty;

            ResetScripCode();
        }

        /// <summary>
        /// In institute mode the quantity comes from the instruction, so input is forced to
        /// quantity and the value-in-lakhs box is disabled; outside it the value box is enabled.
        /// </summary>
        private void instituteForceValue()
        {
            IsValueInLacksEnabled = true;

            if (IsInstituteInstruction)
            {
                IsQuantity = true;
                IsValueInLacksEnabled = false;
            }
        }

        /// <summary>
        /// Loads the chosen instruction: refuses inactive instructions and those with nothing
        /// pending, checks the slice cap, picks segment and scrip, copies quantity, price,
        /// retention, disclosed percentage, side and market type, then loads the timing.
        /// </summary>
        private void SelectedInstructionIdentifierChanged()
        {
            //get ScripCode from PublicVarible/Model
            if (SelectedInstructionIdentifier != null && MainWindowVM.GetInstance.InstructionMemory != null && MainWindowVM.GetInstance.InstructionMemory.Any())
            {
                MainInstructionModel instructionTemp = null;

                if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
                {
                    MainWindowVM.GetInstance.InstructionMemory.TryGetValue((int)SelectedInstructionIdentifier, out instructionTemp);
                }

                if (instructionTemp != null)
                {
                    // Checking Inst Instruction Status
                    if (instructionTemp.IsInstructionActive)
                    {
                        // If Pendnig Qty is 0 , Should not allow.
                        if (instructionTemp.PendingQuantity == 0)
                        {
                            // Returning here leaves the form as it was; segment, scrip and fields
                            // are not loaded.
                            MessageBox.Show("Can't Slice such Order!!!", "Information", MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }
                    else
                    {
                        CommonFunctions.InactiveInstructionValidation(instructionTemp.SplitInstructionID);
                        ResetScripCode();
                        return;
                    }
                }

                // The total of the current plan (both groups) is passed with the instruction's id;
                // when the helper reports the limit is crossed, loading stops with a message.
                if (IsInstituteInstruction && instructionTemp != null && CommonFunctions.CheckMaxSliceORder(instructionTemp.SplitInstructionID, maxSliceOrder + maxSliceOrderCompl))
                {
                    SliceValidation = "Resultant Slices cannot go beyond 9999 !";

                    if (SliceValidation != string.Empty)
                    {
                        MessageBox.Show(SliceValidation);
                        return;
                    }
                }

                if (instructionTemp != null)
                {
                    // A scrip found in the NSE equity master while BOW is logged in goes to BOW
                    // NSE. isNSEExclScrip tells later segment switches that the scrip has no ZALVITRO
                    // counterpart.
                    if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.ContainsKey(Convert.ToInt64(instructionTemp.ScripCode)) && SessionMemory.GETInstance.IsBOWLoggedIN)
                    {
                        SelectedSegment = SegmentId.BOWNSE.ToString();
                        if (string.IsNullOrEmpty(instructionTemp.ScripID))
                        {
                            ScripCodeId = instructionTemp.NSEScripID;
                        }
                        else
                        {
                            instructionTemp.NSEScripID = instructionTemp.ScripID;
                            ScripCodeId = instructionTemp.NSEScripID;
                        }
                        instructionTemp.NSEScripCode = Convert.ToString(CommonFunctions.GetScripCode(instructionTemp.NSEScripID, Exchange.NSE, Common.Enumerations.Segment.NEquity));
                        isNSEExclScrip = true;
                    }
                    else if (!(SessionMemory.GETInstance.IsZalvitroTerminal) && SessionMemory.GETInstance.IsBowTerminal && SessionMemory.GETInstance.IsBowAllowed)
                    {
                        SelectedSegment = SegmentId.BOWNSE.ToString();
                        string X = CommonFunctions.GetExchangeFromScripcode(Convert.ToInt64(instructionTemp.ScripCode));
                        if (X == "NSE" && !(SessionMemory.GETInstance.IsZalvitroTerminal) == true && SessionMemory.GETInstance.IsBOWLoggedIN)
                        {
                            instructionTemp.NSEScripCode = Convert.ToString(CommonFunctions.GetScripCode(instructionTemp.NSEScripID, Exchange.NSE, Common.Enumerations.Segment.NEquity));
                            instructionTemp.NSEScripID = CommonFunctions.GetScripId(Convert.ToInt64(instructionTemp.NSEScripCode), Exchange.NSE.ToString(), Common.Enumerations.Segment.NEquity.ToString());
                            ScripCodeId = instructionTemp.NSEScripID;
                        }
                        else if (X == Exchange.ZALVITRO.ToString().ToUpper())
                        {
                            ScripCodeId = instructionTemp.ScripID;
                        }
                    }
                    else
                    {
                        // Every other terminal slices in ZALVITRO and clears the NSE-only mark.
                        isNSEExclScrip = false;
                        SelectedSegment = SegmentId.ZALVITRO.ToString();
                    }

                    // Each assignment runs its handler, so value, limits and the
                    // disclosed-percentage check follow the instruction's data.
                    Quantity = instructionTemp.PendingQuantity.ToString();
                    LastTradedPrice = instructionTemp.Price;
                    SelectedRetaintionType = instructionTemp.Retention;
                    CustomDisclosedQuantity = Convert.ToInt32(instructionTemp.DisclosedQuantity);

                    //BuySell
                    SelectedBuySellFlag = instructionTemp.BuyOrSell == Common.Enumerations.Order.BuySellFlag.B.ToString() ? Common.Enumerations.Order.BuySellFlag.B : Common.Enumerations.Order.BuySellFlag.S;

                    //Order Type
                    if (instructionTemp.InstructionType.Equals(Common.Enumerations.OrderPriceType.Market))
                    {
                        SelectedOrderType = Common.Enumerations.OrderPriceType.Market;
                    }
                }

                // Runs even when the instruction was not found; that method checks
                // InstructionMemory itself.
                DateTimePickerAndControlsBasedOnInstitution();
            }
        }

        /// <summary>
        /// In institute mode this and IsEndTimeEOS mirror the instruction's IsStartTime and
        /// IsEndTimeEOD flags.
        /// </summary>
        public bool IsStartTimeNow
        {
            get
            {
                return isStartTimeNow;
            }

            set
            {
                isStartTimeNow = value;
                NotifyPropertyChanged("IsStartTimeNow");
            }
        }

        public bool IsEndTimeEOS
        {
            get
            {
                return isEndTimeEOS;
            }

            set
            {
                isEndTimeEOS = value;
                NotifyPropertyChanged("IsEndTimeEOS");
            }
        }

        /// <summary>
        /// Slice window length in seconds as text. Setting it also fills DurationInMinutes (90
        /// gives 1.50) and, through DurationInSecondsChanged, may move the end picker to start plus
        /// duration.
        /// </summary>
        public string DurationInSeconds
        {
            get
            {
                return durationInSeconds;
            }

            set
            {
                durationInSeconds = value;
                NotifyPropertyChanged("DurationInSeconds");

                DurationInMinutes = string.Empty;
                if (!string.IsNullOrWhiteSpace(DurationInSeconds))
                {
                    TimeSpan span = TimeSpan.FromSeconds(Convert.ToInt32(DurationInSeconds));
                    DurationInMinutes = span.TotalMinutes.ToString("0.00");
                }
                DurationInSecondsChanged();
            }
        }

        /// <summary>
        /// Manual slice inputs no longer fit a new duration, so they are cleared. When
        /// durationUpgrade is true the end time is rewritten as start plus duration and the
        /// automatic plan is rebuilt; the flag is set back to true on every exit.
        /// </summary>
        private void DurationInSecondsChanged()
        {
            if (!IsAuto)
            {
                if (!string.IsNullOrEmpty(SliceCount))
                    SliceCount = null;

                if (!string.IsNullOrEmpty(SliceQuantity))
                    SliceQuantity = null;
            }

            if (durationUpgrade)
            {
                if (!string.IsNullOrWhiteSpace(orderSlicingView.dpStartTime.Text))
                {
                    // The start picker text has to parse as a date and time here.
                    DateTime updated_time = Convert.ToDateTime(orderSlicingView.dpStartTime.Text);
                    TimeSpan dur;

                    if (!string.IsNullOrWhiteSpace(DurationInSeconds))
                    {
                        dur = TimeSpan.FromSeconds(Convert.ToInt32(DurationInSeconds));
                    }
                    else
                    {
                        dur = TimeSpan.FromSeconds(0);
                    }

                    DateTime result = updated_time.Add(dur);
                    // The plan is rebuilt before the end picker is written, because writing the
                    // picker raises its TextChanged handler.
                    AutoSliceOnInterval();
                    orderSlicingView.dpEndTime.Text = result.ToString();

                    if (IsTimeBasedTimer && !IsAuto)
                    {
                        DateTime startTime;
                        getDurationTimeSpan(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text, out startTime);
                    }
                }
            }

            durationUpgrade = true;
        }

        public string DurationInMinutes
        {
            get
            {
                return durationInMinutes;
            }

            set
            {
                durationInMinutes = value;
                NotifyPropertyChanged("DurationInMinutes");
            }
        }

        /// <summary>
        /// Gap between time-based slices in seconds as text. Setting it fills IntervalInMinutes
        /// and, through IntervalInSecondsChanged, clears manual inputs, recomputes the duration
        /// from the pickers and rebuilds the automatic plan.
        /// </summary>
        public string IntervalInSeconds
        {
            get
            {
                return intervalInSeconds;
            }

            set
            {
                intervalInSeconds = value;
                NotifyPropertyChanged("IntervalInSeconds");

                IntervalInMinutes = string.Empty;
                if (!string.IsNullOrWhiteSpace(IntervalInSeconds))
                {
                    TimeSpan span = TimeSpan.FromSeconds(Convert.ToInt32(IntervalInSeconds));
                    IntervalInMinutes = span.TotalMinutes.ToString("0.00");
                }
                IntervalInSecondsChanged();
            }
        }

        private void IntervalInSecondsChanged()
        {
            QuantityValueValidationOnKeyUp();

            DateValidation();

            AutoSliceOnInterval();
        }

        public string IntervalInMinutes
        {
            get
            {
                return intervalInMinutes;
            }

            set
            {
                intervalInMinutes = value;
                NotifyPropertyChanged("IntervalInMinutes");
            }
        }

        /// <summary>
        /// Max volume as text; ValidDetails accepts 1 to 50, and NA in an instruction becomes
        /// empty.
        /// </summary>
        public string MaxVolume
        {
            get
            {
                return maxVolume;
            }

            set
            {
                maxVolume = value;
                NotifyPropertyChanged("MaxVolume");
            }
        }


        /// <summary>
        /// Copies the instruction's timing into the form. Duration and Interval are stored in
        /// minutes and become seconds here (10 gives 600). A start of NA becomes the application
        /// clock's time plus three minutes, and an empty or EOD end gets that same time.
        /// SelectedInstructionIdentifier must be non-null.
        /// </summary>
        private void DateTimePickerAndControlsBasedOnInstitution()
        {
            IsStartTimeNow = false;
            IsEndTimeEOS = false;

            // Works only with the slicing window open and the instruction present in
            // InstructionMemory; otherwise both timing flags simply stay false.
            if (orderSlicingView != null && MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
            {
                IsStartTimeNow = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].IsStartTime;
                IsEndTimeEOS = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].IsEndTimeEOD;
                // NA means the instruction has no duration.
                var duration = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].Duration == "NA" ? string.Empty : MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].Duration;
                DurationInSeconds = string.IsNullOrWhiteSpace(duration) ? string.Empty : (Convert.ToInt32(duration) * 60).ToString();

                var Interval = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].Interval == "NA" ? string.Empty : MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].Interval;
                IntervalInSeconds = string.IsNullOrWhiteSpace(Interval) ? string.Empty : (Convert.ToInt32(Interval) * 60).ToString();

                MaxVolume = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].MaxVolume == "NA" ? string.Empty : MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].MaxVolume;

                // Only the time of day from the application clock is used, and the pickers receive
                // it as TimeSpan text.
                var selectedInstFixDateTime = new TimeSpan(CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Hour, CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Minute, CustomDigitalWindowVM.GetInstance.CustomTodaysTime.Second);

                selectedInstFixDateTime = selectedInstFixDateTime.Add(new TimeSpan(0, 3, 0));

                orderSlicingView.dpStartTime.Text = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].StartTime == "NA" ? selectedInstFixDateTime.ToString() : MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].StartTime;

                var endTime = MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].EndTime;

                if (string.IsNullOrEmpty(endTime) || endTime.ToUpper() == "EOD")
                {
                    orderSlicingView.dpEndTime.Text = selectedInstFixDateTime.ToString();
                }
                else
                {
                    orderSlicingView.dpEndTime.Text = endTime;
                }
            }
        }

        public bool? IsBuySelected
        {
            get
            {
                return m_IsBuySelected;
            }

            set
            {
                m_IsBuySelected = value;
                NotifyPropertyChanged("IsBuySelected");
            }
        }

        #endregion variables

        #region ICommands

        /// <summary>
        /// Each command is created on first use and cached in its field, so bindings always receive
        /// the same instance.
        /// </summary>
        public RelayCommand SubmitCommand
        {
            get
            {
                return submitCommand ?? (submitCommand = new RelayCommand((parameter) => SubmitOrder(parameter)));
            }
        }

        public RelayCommand SettingCommand
        {
            get
            {
                return settingCommand ?? (settingCommand = new RelayCommand((parameter) => OpenSettingsWindow(parameter)));
            }
        }

        /// <summary>
        /// The Slice button runs OpenOrderWindow, which validates the inputs and builds
        /// OrderSlicedList from the plan.
        /// </summary>
        public RelayCommand SliceCommand
        {
            get
            {
                return sliceCommand ?? (sliceCommand = new RelayCommand((parameter) => OpenOrderWindow(parameter)));
            }
        }

        /// <summary>
        /// Opens the best five market picture for the current scrip after the scrip checks in
        /// OpenBestFive.
        /// </summary>
        public RelayCommand BestFiveCommand
        {
            get
            {
                return bestFiveCommand ?? (bestFiveCommand = new RelayCommand((parameter) => OpenBestFive(parameter)));
            }
        }

        public RelayCommand ClearCommand
        {
            get
            {
                return clearCommand ?? (clearCommand = new RelayCommand((parameter) => ClearField()));
            }
        }

        /// <summary>
        /// Marks that the user edited the client code.
        /// </summary>
        public RelayCommand ClientChangeCommand
        {
            get
            {
                return clientChangeCommand ?? (clientChangeCommand = new RelayCommand((parameter) => IsClientCodeChanged()));
            }
        }

        /// <summary>
        /// To Close Order Slicing Screen
        /// </summary>
        public RelayCommand CloseWindowOnEscCommand
        {
            get
            {
                return closeWindowOnEscCommand ?? (closeWindowOnEscCommand = new RelayCommand((parameter) => CloseWindowOnEsc()));
            }
        }

        public RelayCommand EnableDisableGridLinesCommand
        {
            get
            {
                return enableDisableGridLinesCommand ?? (enableDisableGridLinesCommand = new RelayCommand((parameter) => EnableDisableGridLines()));
            }
        }

        #endregion ICommands

        #region global variables and constructor
        /// <summary>
        /// Plan fields, set by AutoSlicing and the manual slicing helpers and read by
        /// PrepareSliceOrder: maxSliceOrder slices of max_Turnover each, then maxSliceOrderCompl
        /// slices of disclosedQty each. Despite its name, disclosedQty holds the second group's
        /// quantity.
        /// </summary>
        private int maxSliceOrder;
        private int maxSliceOrderCompl;
        private long max_Turnover;
        private int disclosedQty;
        /// <summary>
        /// Client id sent with the slices: the raw id for BOW segments, the completed client id
        /// otherwise.
        /// </summary>
        private string NNFClientId;
        /// <summary>
        /// Numeric scrip code as text, used by the validation helpers; set whenever an id or code
        /// resolves.
        /// </summary>
        private string OrderSliceScripCode;
        /// <summary>
        /// Maximum order value from the settings, in lakhs; SettingValue scales it by 100000 into
        /// maxValue_su.
        /// </summary>
        private long maxValue;
        /// <summary>
        /// Default disclosed percentage from the settings, restored into CustomDisclosedQuantity on
        /// each reset.
        /// </summary>
        private long disclosedQuantityPercentage;
        private string m_ScripCodeId;
        private bool isFromMenuBar;
        private string m_LastTradedPrice;
        private bool m_IsQuantity;
        private string quantity;
        private string m_Value;
        private bool m_CanSliceAuto;
        private string selectedSliceTypeName;
        private bool isOwnClientType;
        private Common.Enumerations.PriceLimit selectedPriceLimit;
        private bool isMarketEnabled;
        private bool isLimitEnabled;
        private bool isFixNatureOfPriceEnabled;
        private bool isAuto;
        private bool isSlicing;
        private bool isTimeBased;
        private bool isTimeBasedTimer;
        private bool isVolumeBased;
        private bool isManualSlice;
        private string m_ClientCodeId;
        private decimal? m_Price;
        private string m_MarketProtection;
        private string sliceQuantity;
        private string sliceCount;
        private string minimumNumberOfSlices;
        private string maximumQuantityPerSlice;
        private string displayIntervalMessage;
        private string fullSlicedMessage;
        private string partialSlicedMessage;
        private ObservableCollection<OrderModel> orderSlicedList;
        private OrderModel selectedOrderSlice;
        private string errorMessage;
        private bool isScripIDChanged;
        private int? customDisclosedQuantity;
        private bool isDisclosedQuantity;
        private List<System.Windows.Controls.MenuItem> orderSliceContextMenu;
        private string cpCode;
        private bool isCPCodeEnabled;
        private ObservableCollection<int> instructionIdentifierList;
        private int? selectedInstructionIdentifier;
        private string orderSliceGridLineVisibility;
        private bool isSettingChanged;
        private int? marketLot;
        private bool isInstituteInstruction;
        private bool isInstituteInstructionVisible;
        private bool timeBasedSlicing;
        private bool isValueInLacksEnabled;
        private BindingList<string> segmentList;
        private string selectedSegment;
        private bool isStartTimeNow;
        private bool isEndTimeEOS;
        private string durationInSeconds;
        private string durationInMinutes;
        private string intervalInSeconds;
        private string intervalInMinutes;
        private string maxVolume;
        private bool? m_IsBuySelected;
        private RelayCommand submitCommand;
        private RelayCommand settingCommand;
        private RelayCommand sliceCommand;
        private RelayCommand bestFiveCommand;
        private RelayCommand clearCommand;
        private RelayCommand clientChangeCommand;
        private RelayCommand closeWindowOnEscCommand;
        private RelayCommand enableDisableGridLinesCommand;
        /// <summary>
        /// maxValue scaled by 100000, so it compares directly with price times quantity when the
        /// maximum slice quantity is derived.
        /// </summary>
        private long maxValue_su;
        private string maximumNumberOfSlices;
        private bool m_IsRetainClient;
        private bool? isSuccessMessage;
        /// <summary>
        /// While true, most change handlers return at once.
        /// </summary>
        private bool isInitialLoad;
        /// <summary>
        /// Scrip entry last accepted; compared with previousScripCode and previousScripId to decide
        /// whether a new entry resets the form.
        /// </summary>
        private string actualScripCode;
        /// <summary>
        /// Slice total of a manual per-slice-quantity plan; values above 9999 are refused.
        /// </summary>
        private int maxSliceOrderPerc;
        /// <summary>
        /// Validated numeric price used by every value and limit calculation; ResetScripCode sets
        /// it to zero.
        /// </summary>
        private decimal? orderPrice;

        /// <summary>
        /// Guards against re-entry. Before a handler sets a property whose own handler would redo
        /// its work, it clears the matching flag; that handler skips one pass and sets the flag
        /// back to true.
        /// </summary>
        public bool ClientCodeIdUpgrade = true;
        public bool ClienttypeUpgrade = false;
        public bool slicequantityUpgrade = true;
        public bool durationUpgrade = true;
        public bool sliceCountUpgrade = true;
        /// <summary>
        /// Grid row index of the last selected slice.
        /// </summary>
        public int dgIndex = 0;
        /// <summary>
        /// Scrip ids that may be sliced; ScripCodeIdChanged refuses ids outside it.
        /// </summary>
        private List<string> scripIdList = null;
        /// <summary>
        /// Message text filled by the latest validation helper.
        /// </summary>
        private string SliceValidation = string.Empty;
        private string outputMessage = string.Empty;
        public static bool isNSEExclScrip = false;
        /// <summary>
        /// Static handle to the slicing window, refreshed from Application.Current.Windows in
        /// several methods and used to read the start and end pickers.
        /// </summary>
        public static OrderSlicingView orderSlicingView = null;
        public static OrderSlicingSettingView orderSlicingSettingView = null;
        /// <summary>
        /// Normal slices waiting to be sent, in grid order; counter indexes the one in flight.
        /// </summary>
        public static List<object> orderSliceQueue = new List<object>();
        private TimeSpan minimumTimeSpan = new TimeSpan(0, 0, 20);
        private EnumListItemCollection<Common.Enumerations.SliceType> sliceTypeList = new EnumListItemCollection<Common.Enumerations.SliceType>();
        private Common.Enumerations.SliceType selectedSliceType = Common.Enumerations.SliceType.Normal;

        private EnumListItemCollection<Common.Enumerations.Order.ClientTypes> clientTypeList = new EnumListItemCollection<Common.Enumerations.Order.ClientTypes>();
        private Common.Enumerations.Order.ClientTypes selectedClientType = Common.Enumerations.Order.ClientTypes.CLIENT;
        /// <summary>
        /// Makes OWN fill the client code only the first time it is chosen.
        /// </summary>
        private bool isOwnClientAssigned = false;

        private EnumListItemCollection<Common.Enumerations.Order.RetType> retaintaionTypeList = new EnumListItemCollection<Common.Enumerations.Order.RetType>();
        private Common.Enumerations.Order.RetType selectedRetaintionType = Common.Enumerations.Order.RetType.EOD;

        private EnumListItemCollection<Common.Enumerations.Order.BuySellFlag> buySellFlagList = new EnumListItemCollection<Common.Enumerations.Order.BuySellFlag>();
        private Common.Enumerations.Order.BuySellFlag selectedBuySellFlag = Common.Enumerations.Order.BuySellFlag.B;
        private EnumListItemCollection<Common.Enumerations.OrderPriceType> orderTypeList = new EnumListItemCollection<OrderPriceType>();
        private Common.Enumerations.OrderPriceType selectedOrderType = Common.Enumerations.OrderPriceType.Limit;

        private EnumListItemCollection<Common.Enumerations.NatureOfPrice> natureOfpriceList = new EnumListItemCollection<Common.Enumerations.NatureOfPrice>();
        private Common.Enumerations.NatureOfPrice selectedNatureOfPrice = Common.Enumerations.NatureOfPrice.LTP;

        private EnumListItemCollection<Common.Enumerations.PriceLimit> priceLimitList = new EnumListItemCollection<Common.Enumerations.PriceLimit>();

        /// <summary>
        /// False after a scrip fails to resolve; ValidDetails then refuses to slice.
        /// </summary>
        private bool scripIdValidated = true;
        private string enableDisableGridLinesHeader = "Enable Horizontal Grid Lines";
        /// <summary>
        /// Makes the next price load in ScripCodeIdChanged leave the price empty; cleared there
        /// once a positive broadcast price was found.
        /// </summary>
        private bool ResetField = false;
        private bool isClientCodeChanged = false;
        private Brush dataGridBgColor = AllOrderColorVariable.GetInstance.AllOrderBackGround;
        private Brush buyForegroundColor = AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
        private Brush sellForegroundColor = AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        /// <summary>
        /// Segment before the latest change, so SelectedSegmentChanged knows the direction of a
        /// scrip remap.
        /// </summary>
        private string temporarySegment = string.Empty;
        /// <summary>
        /// True when even maximum-size slices would number more than 9999.
        /// </summary>
        private bool isExceed = false;
        private bool isRetainClient = false;
        /// <summary>
        /// Makes the next ValueChanged call return at once; set when the value prompt substitutes
        /// one market lot.
        /// </summary>
        private bool isSpin = false;
        /// <summary>
        /// Created on the first normal send and reused afterwards.
        /// </summary>
        private OrderRequestProcessor orderRequestProcessor = null;
        /// <summary>
        /// Response bookkeeping for a normal submit: counter is the queue index, successCount
        /// counts every response, rejectCount those with a positive ReplyCode and totalOrdersCount
        /// the slices submitted.
        /// </summary>
        private int counter = 0;
        private int totalOrdersCount = 0;
        private int successCount = 0;
        private int rejectCount = 0;
        /// <summary>
        /// Scrip id of the current scrip.
        /// </summary>
        private string scripIdstring = string.Empty;
        /// <summary>
        /// Numeric code of the current scrip as text; NA after an empty or rejected entry.
        /// </summary>
        private string strScripCode = string.Empty;
        /// <summary>
        /// Code and id of the scrip last accepted, so typing either form of the same scrip does not
        /// reset the form.
        /// </summary>
        private string previousScripCode = string.Empty;
        private string previousScripId = string.Empty;
        /// <summary>
        /// Whether a newly entered scrip starts a fresh form; false while the entry matches the
        /// previous scrip.
        /// </summary>
        private bool isSlicedCompletion = true;
        /// <summary>
        /// When true, ValidDetails reports MSG_287 for an unresolved scrip instead of asking for a
        /// scrip in the segment.
        /// </summary>
        private bool supressError = false;
        /// <summary>
        /// False while a submit runs and true once it ends; every exit path of a submit sets it
        /// back to true.
        /// </summary>
        private bool isBusyLoading = true;

        public int SliceIndexer = 0;
        /// <summary>
        /// Results of the quantity and value checks in PrepareSliceOrder for the first slice of
        /// each group; false means the helper reported a problem in the matching message fields.
        /// </summary>
        private bool ocoNotPossible = true;
        private bool slicePrepareCond = true;
        private string ocoErrorMessage = string.Empty;
        private string ocoOutputMessage = string.Empty;
        private string slicePrepareErrMsg = string.Empty;
        private string slicePrepareWarningMsg = string.Empty;
        /// <summary>
        /// CP code passed to the slice orders; ValidateCPCode1 may replace it.
        /// </summary>
        private string cpBrokerCode = string.Empty;
        /// <summary>
        /// Participant code taken from the client type and passed by ref to ValidateCPCode1.
        /// </summary>
        private string strParticipantCode = string.Empty;
        /// <summary>
        /// Message buffers shared by the per-field validation helpers.
        /// </summary>
        private string isOCOErrorMessage = string.Empty;
        private string isOCOOutputMessage = string.Empty;

        /// <summary>
        /// InitializeAction reads the open slicing window, applies defaults and settings and hooks
        /// order responses and the date pickers; the colours are loaded now and again whenever the
        /// session's institution menu visibility changes.
        /// </summary>
        public OrderSlicingViewModel()
        {
            InitializeAction();

            refreshDelegate += RefreshOrderSlicingSettings;

            //For Institute
            SessionMemory.OnInstitutionMenuVisisbleChange += InstitutionInstMenu;
            InstitutionInstMenu();

        }

        /// <summary>
        /// Order matters here: IsInitialLoad is set before the defaults so their handlers do
        /// nothing, the segment is chosen before settings are read, and the picker handlers at the
        /// end require orderSlicingView to be non-null.
        /// </summary>
        private void InitializeAction()
        {
            orderSlicingView = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
            IsInitialLoad = true;
            // Raises a change for the default slice type without running its handler.
            NotifyPropertyChanged("SelectedSliceType");

            IsAuto = true;
            IsQuantity = true;
            IsManualSlice = true;

            //Institute
            IsInstituteInstructionVisible = true;
            // The institute switch is shown only when the session allows the institution menu.
            if (!(SessionMemory.GETInstance.IsInstMenuVisisble))
            {
                IsInstituteInstructionVisible = false;
            }

            SegmentList = new BindingList<string>();
            // A BOW-only terminal offers BOWNSE alone; other terminals offer ZALVITRO, plus BOWBSE
            // and BOWNSE when BOW is logged in and allowed.
            if (!(SessionMemory.GETInstance.IsZalvitroTerminal) && SessionMemory.GETInstance.IsBowTerminal && SessionMemory.GETInstance.IsBowAllowed)
            {
                SegmentList.Add(SegmentId.BOWNSE.ToString());
                SelectedSegment = SegmentId.BOWNSE.ToString();
            }
            else
            {
                SegmentList.Add(SegmentId.ZALVITRO.ToString());
                if (SessionMemory.GETInstance.IsBOWLoggedIN && SessionMemory.GETInstance.IsBowAllowed)
                {
                    SegmentList.Add(SegmentId.BOWBSE.ToString());
                    SegmentList.Add(SegmentId.BOWNSE.ToString());
                }
                SelectedSegment = SegmentId.ZALVITRO.ToString();
            }

            // Settings are applied after the segment is chosen; RefreshOrderSlicingSettings at
            // their end sets retention, input mode and disclosed percentage.
            ReadOrderSlicingSettings();

            OrderSlicedList = new ObservableCollection<OrderModel>();
            // Every order response goes to UpdateSettingsAndCollectionChanged, which sends the
            // next queued normal slice.
            OrderProcessor.OnOrderResponseReceived += UpdateSettingsAndCollectionChanged;

            // Only equity instruments ('E') from the ZALVITRO master can be sliced. The NSE list is
            // appended only when BOW is allowed; this assumes the ZALVITRO master was loaded, because
            // scripIdList would otherwise be null.
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
            {
                scripIdList = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(a => a.InstrumentType == 'E').Select(a => a.ScripId).ToList();
            }

            if (SessionMemory.GETInstance.IsBowAllowed)
            {
                if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                {
                    scripIdList.AddRange(MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(a => a.ScripId).ToList());
                }
            }

            if (orderSlicingView != null)
            {
                CommonFunctions.SubscribeDatagridKeyEvents(orderSlicingView.dtGrid, orderSlicingView.tbScripCode, orderSlicingView.tbQuantity, null, null, null);
            }

            InstructionIdentifierList = new ObservableCollection<int>();
            SendInstructionIdentifierList();

            // A new start time makes the plan stale: manual inputs, slices, duration and messages
            // are cleared, and DateValidation recomputes the duration from both pickers.
            orderSlicingView.dpStartTime.TextChanged += (a, e) =>
            {
                FullSlicedMessage = string.Empty;
                PartialSlicedMessage = string.Empty;

                if (!IsAuto)
                {
                    SliceCount = null;
                    SliceQuantity = null;
                }

                ValidationsOnButtonClick();

                DurationInMinutes = string.Empty;
                DurationInSeconds = string.Empty;

                ErrorMessage = string.Empty;

                DateValidation();

                DisplayIntervalMessage = string.Empty;
            };

            // Same as for the start picker, but durationUpgrade is cleared first, so clearing
            // DurationInSeconds does not rewrite the end picker from a zero duration.
            orderSlicingView.dpEndTime.TextChanged += (a, e) =>
            {
                durationUpgrade = false;

                FullSlicedMessage = string.Empty;
                PartialSlicedMessage = string.Empty;

                if (!IsAuto)
                {
                    SliceCount = null;
                    SliceQuantity = null;
                }

                ValidationsOnButtonClick();

                DurationInMinutes = string.Empty;
                DurationInSeconds = string.Empty;

                DateValidation();

                DisplayIntervalMessage = string.Empty;
            };
        }

        /// <summary>
        /// Recomputes DurationInSeconds as end minus start when slicing is time-based; 10:00:00 to
        /// 10:10:00 gives 600. A zero or negative gap only sets an error and leaves the duration as
        /// it was.
        /// </summary>
        private void DateValidation()
        {
            if (!string.IsNullOrWhiteSpace(orderSlicingView.dpStartTime.Text) && !string.IsNullOrWhiteSpace(orderSlicingView.dpEndTime.Text) && SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
            {
                ErrorMessage = string.Empty;
                DateTime _startTime = Convert.ToDateTime(orderSlicingView.dpStartTime.Text);
                DateTime _endTime = Convert.ToDateTime(orderSlicingView.dpEndTime.Text);
                var resultTime = _endTime - _startTime;

                double seconds = resultTime.TotalSeconds;

                if (seconds <= 0)
                {
                    ErrorMessage = "Time Validation : Date and Time cannot Equal to or less than the Current Time";

                }
                else
                {
                    DurationInSeconds = seconds.ToString();
                }

            }
        }

        /// <summary>
        /// Adds each identifier from MainWindowVM.OrderSlicingInstructionIdentifiers that is not
        /// already listed, so repeated calls do not duplicate entries.
        /// </summary>
        private void SendInstructionIdentifierList()
        {
            // To Bind the Instruction Identifier
            if (InstructionIdentifierList != null)
            {
                foreach (var number in MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers)
                {
                    if (!InstructionIdentifierList.Any(a => a == number))
                    {
                        InstructionIdentifierList.Add(number);
                    }
                }
            }
        }

        /// <summary>
        /// Loads settings from the ini into the shared settings object. Missing keys use
        /// TradingConfigurationDefault values, a maximum value of zero or less becomes 999, a
        /// disclosed percentage under 10 becomes the default, and unreadable Retention or
        /// InputParameter texts fall back to EOD and Value.
        /// </summary>
        public void ReadOrderSlicingSettings()
        {
            SettingModel.GetInstance.MaxValue = iniParser.GetSetting("API", "SlicedOrder") == null ? Convert.ToInt64(Common.Enumerations.TradingConfigurationDefault.SlicedOrderMaxValue) : Convert.ToInt64(iniParser.GetSetting("API", "SlicedOrder"));
            SettingModel.GetInstance.DisclosedQuantityPercentage = iniParser.GetSetting("API", "DisclosedPercent") == null ? Convert.ToInt64(Common.Enumerations.TradingConfigurationDefault.SlicedOrderDisclosedQty) : Convert.ToInt64(iniParser.GetSetting("API", "DisclosedPercent"));

            if (SettingModel.GetInstance.MaxValue <= 0)
            {
                SettingModel.GetInstance.MaxValue = 999;
            }

            if (SettingModel.GetInstance.DisclosedQuantityPercentage < 10)
            {
                SettingModel.GetInstance.DisclosedQuantityPercentage = Convert.ToInt64(TradingConfigurationDefault.SlicedOrderDisclosedQty);
            }

            if (iniParser.GetSetting("API", "Retention") != null)
            {
                Common.Enumerations.Order.RetType retType;
                if (!Enum.TryParse(iniParser.GetSetting("API", "Retention"), out retType))
                {
                    SettingModel.GetInstance.SelectedRetaintionType = Common.Enumerations.Order.RetType.EOD;
                }
                else
                {
                    SettingModel.GetInstance.SelectedRetaintionType = (Common.Enumerations.Order.RetType)Enum.Parse(typeof(Common.Enumerations.Order.RetType), iniParser.GetSetting("API", "Retention"));
                }
            }
            else
            {
                SettingModel.GetInstance.SelectedRetaintionType = Common.Enumerations.Order.RetType.EOD;
            }

            if (iniParser.GetSetting("API", "InputParameter") != null)
            {
                InputParameter retType1;
                if (!Enum.TryParse(iniParser.GetSetting("API", "InputParameter"), out retType1))
                {
                    SettingModel.GetInstance.SelectedInputParameter = InputParameter.Value;
                }
                else
                {
                    SettingModel.GetInstance.SelectedInputParameter = (InputParameter)Enum.Parse(typeof(InputParameter), iniParser.GetSetting("API", "InputParameter"));
                }
            }
            else
            {
                SettingModel.GetInstance.SelectedInputParameter = InputParameter.Value;
            }

            // Applies the loaded values to this view model at once.
            RefreshOrderSlicingSettings();
        }

        /// <summary>
        /// Reloads the grid background and the buy and sell colours.
        /// </summary>
        private void InstitutionInstMenu()
        {
            DataGridBgColor = AllOrderColorVariable.GetInstance.AllOrderBackGround;
            BuyForegroundColor = AllOrderColorVariable.GetInstance.AllOrderBuyOrder;
            SellForegroundColor = AllOrderColorVariable.GetInstance.AllOrderSellOrder;
        }

        /// <summary>
        /// Copies the settings into this view model: maximum value, disclosed percentage (also
        /// written to CustomDisclosedQuantity), input mode and retention. A DAY retention setting
        /// maps to IOC, while EOS and EOD map to themselves.
        /// </summary>
        public void RefreshOrderSlicingSettings()
        {
            maxValue = SettingModel.GetInstance.MaxValue;
            disclosedQuantityPercentage = SettingModel.GetInstance.DisclosedQuantityPercentage;
            CustomDisclosedQuantity = Convert.ToInt32(disclosedQuantityPercentage);

            var modeltype = SettingModel.GetInstance.SelectedRetaintionType;

            // InputParameter Qty selects quantity input and anything else value input; assigning
            // IsQuantity also empties Quantity and Value through IsQuantityChanged.
            IsQuantity = SettingModel.GetInstance.SelectedInputParameter == InputParameter.Qty;
            switch (modeltype.ToString())
            {
                case "DAY":
                    {
                        SelectedRetaintionType = Common.Enumerations.Order.RetType.IOC;
                        break;
                    }

                case "EOS":
                    {
                        SelectedRetaintionType = Common.Enumerations.Order.RetType.EOS;
                        break;
                    }

                case "EOD":
                    {
                        SelectedRetaintionType = Common.Enumerations.Order.RetType.EOD;
                        break;
                    }
            }
            // maxValue_su is refreshed before any limit calculation uses the new maximum value.
            SettingValue();
            if (IsSettingChanged)
            {
                IsSettingChanged = false;
                // To Clear if Values are in the fields.
                ResetScripCode();
            }

            //Enable Disable Force Value
            instituteForceValue();
        }

        /// <summary>
        /// Builds the automatic time-based plan. With an interval of at least 20 seconds the slice
        /// count is duration / interval + 1, so 600 seconds at 60 gives 11 slices. With a duration
        /// but no usable interval the plan comes from AutoSlicing; otherwise an interval under 20
        /// only sets an error.
        /// </summary>
        private void AutoSliceOnInterval()
        {
            if (CanSliceAuto && SelectedSliceType == Common.Enumerations.SliceType.TimeBased && !string.IsNullOrWhiteSpace(DurationInSeconds) && !string.IsNullOrWhiteSpace(IntervalInSeconds) && Convert.ToInt32(IntervalInSeconds) > 19)
            {
                var Duration = Convert.ToInt32(DurationInSeconds);
                var interval = Convert.ToInt32(IntervalInSeconds);
                var possibleNumberOfSlices = getPossibleNumberOfSlicesInterval = Duration / interval + 1;
                QuantityValueValidationOnKeyUp(possibleNumberOfSlices);
            }
            else if (CanSliceAuto && SelectedSliceType == Common.Enumerations.SliceType.TimeBased && !string.IsNullOrWhiteSpace(DurationInSeconds))
            {
                AutoSlicing();
            }
            else if (!string.IsNullOrWhiteSpace(IntervalInSeconds) && Convert.ToInt32(IntervalInSeconds) < 20 && CanSliceAuto)
            {
                ErrorMessage = "Duration should be greater than Interval";
            }
        }

        /// <summary>
        /// Splits Quantity into possibleNumberOfSlices slices for the interval plan. Each gets
        /// Quantity divided by the count, capped at MaximumQuantityPerSlice and rounded down to a
        /// lot; leftover lots go one per slice. Example: 1000 in 11 slices with lot 1 gives 90 each
        /// and 10 left, so 10 slices of 91 and 1 of 90.
        /// </summary>
        private void QuantityValueValidationOnKeyUp(int possibleNumberOfSlices)
        {
            if (IsInitialLoad)
            {
                return;
            }

            // False means a per-slice-quantity plan was just built, so this pass is skipped; the
            // flag is set back to true at the end.
            if (slicequantityUpgrade)
            {
                ErrorMessage = string.Empty;
                FullSlicedMessage = string.Empty;
                PartialSlicedMessage = string.Empty;
                DisplayIntervalMessage = string.Empty;
                ValidationsOnButtonClick();

                if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(OrderSliceScripCode) && Convert.ToInt32(possibleNumberOfSlices) > 0 && !string.IsNullOrWhiteSpace(MinimumNumberOfSlices) && Convert.ToInt32(MinimumNumberOfSlices) > 0)
                {
                    // The slice count has to stay within 9999, within the quantity and between the
                    // minimum and maximum slice counts.
                    if (possibleNumberOfSlices > 9999)
                    {
                        ErrorMessage = "Possible number of Slices exceeds the Maximum number of Slices";
                        return;
                    }

                    if (possibleNumberOfSlices > Convert.ToInt32(Quantity))
                    {
                        ErrorMessage = "Possible number of Slices exceeds the Entered Quantity";
                        return;
                    }

                    if (possibleNumberOfSlices < Convert.ToInt32(MinimumNumberOfSlices))
                    {
                        ErrorMessage = "Possible number of Slices is less than the Minimum number of Slices";
                        return;
                    }

                    if (possibleNumberOfSlices > Convert.ToInt32(MaximumNumberOfSlices))
                    {
                        ErrorMessage = "Possible number of Slices exceeds the Maximum number of Slices";
                        return;
                    }

                    long possibleSliceQuantity = Convert.ToInt32(Quantity) / Convert.ToInt32(possibleNumberOfSlices);

                    if (possibleSliceQuantity > Convert.ToInt64(MaximumQuantityPerSlice))
                    {
                        possibleSliceQuantity = Convert.ToInt64(MaximumQuantityPerSlice);
                    }

                    // The market lot has to be known here; ScripCodeIdChanged sets it when the
                    // scrip resolves.
                    if (possibleSliceQuantity % MarketLot.Value != 0)
                    {
                        possibleSliceQuantity = possibleSliceQuantity - (possibleSliceQuantity % MarketLot.Value);
                    }

                    // Quantity left after the equal slices; when it is not a whole number of lots
                    // it cannot be spread and the plan is refused.
                    long SecondSliceQuantity = Convert.ToInt32(Quantity) - (possibleSliceQuantity * Convert.ToInt32(possibleNumberOfSlices));

                    if (SecondSliceQuantity % MarketLot.Value != 0)
                    {
                        ErrorMessage = "20 sec interval not possible";
                        return;
                    }

                    // At the 9999 ceiling on all three counts every slice gets the same quantity.
                    if (Convert.ToInt32(possibleNumberOfSlices) == 9999 && Convert.ToInt32(MinimumNumberOfSlices) == 9999 && Convert.ToInt32(MaximumNumberOfSlices) == 9999)
                    {
                        FullQtyForSliceCount(possibleSliceQuantity);
                    }
                    else if (SecondSliceQuantity != 0)
                    {
                        // The leftover becomes a count of lots; that many slices carry one extra
                        // lot each.
                        SecondSliceQuantity = SecondSliceQuantity / MarketLot.Value;
                        if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased && CanSliceAuto)
                        {
                            FullPartialQtyForSliceCount(SecondSliceQuantity, possibleSliceQuantity, MarketLot.Value, possibleNumberOfSlices);
                        }
                        else
                        {
                            FullPartialQtyForSliceCount(SecondSliceQuantity, possibleSliceQuantity, MarketLot.Value);
                        }
                    }
                    else
                    {
                        if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased && CanSliceAuto)
                        {
                            FullQtyForSliceCount(possibleNumberOfSlices, possibleSliceQuantity);
                        }
                        else
                        {
                            FullQtyForSliceCount(possibleSliceQuantity);
                        }
                    }
                }
                else
                {
                    // A zero slice count means the entered times give no usable plan.
                    if (Convert.ToInt32(possibleNumberOfSlices) == 0)
                    {
                        ErrorMessage = "Please Enter Valid Time.";
                        orderSlicingView?.tbSliceCount.Focus();
                        return;
                    }
                }
            }
            slicequantityUpgrade = true;
        }

        /// <summary>
        /// When automatic slicing becomes possible the plan is built at once: by maximum quantity
        /// per slice for Normal, by interval for TimeBased.
        /// </summary>
        private void CanSliceAutoChanged()
        {
            if (CanSliceAuto)
            {
                if (SelectedSliceType == Common.Enumerations.SliceType.Normal)
                {
                    AutoSlicing();
                }
                else if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
                {
                    AutoSliceOnInterval();
                }
            }
        }

        /// <summary>
        /// Quantity handler: clears manual inputs and the plan and validates the quantity for the
        /// scrip. In quantity mode with a positive price it derives Value in lakhs and the slice
        /// limits and decides whether automatic slicing is possible. Example: price 250 and
        /// quantity 4000 give 10.00.
        /// </summary>
        private void QuantityChanged()
        {
            // Value is shown in Lakhs
            int CONSTANT = 100000;

            if (IsInitialLoad)
            {
                return;
            }

            QuantityValueValidationOnKeyUp();
            ErrorMessage = string.Empty;
            isOCOErrorMessage = string.Empty;
            isOCOOutputMessage = string.Empty;

            Validations.ValidateQuantity1(Convert.ToString(OrderSliceScripCode), Quantity, ref isOCOErrorMessage, ref isOCOOutputMessage);

            if (string.IsNullOrWhiteSpace(isOCOErrorMessage))
            {
                if (IsQuantity && orderPrice != null && orderPrice > 0 && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0)
                {
                    //Value in Lakhs
                    Value = Math.Round((decimal)orderPrice * Convert.ToInt32(Quantity) / CONSTANT, 2).ToString();

                    DisplayMaximusnQtyAndMaxNumberOfSlices();

                    if (orderPrice != null && orderPrice > 0 && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 && Value != null && Convert.ToDecimal(Value) > decimal.Zero && IsAuto)
                    {
                        CanSliceAuto = true;
                    }
                    else
                    {
                        CanSliceAuto = false;
                    }

                    // The change is raised again so bound views re-read the value even when it did
                    // not change.
                    if (IsAuto)
                    {
                        NotifyPropertyChanged("CanSliceAuto");
                    }
                    else if (!IsAuto)
                    {
                        if (IsManualSlice)
                        {
                            NotifyPropertyChanged("SliceCount");
                        }
                        else
                        {
                            NotifyPropertyChanged("SliceQuantity");
                        }
                    }
                }
                else
                {
                    // Reassigning IsAuto re-runs its setter, which clears the plan and recomputes
                    // CanSliceAuto.
                    if (IsAuto)
                    {
                        IsAuto = true;
                    }
                }
            }
            else
            {
                ErrorMessage = isOCOErrorMessage;
            }

        }

        public string MaximumNumberOfSlices
        {
            get
            {
                return maximumNumberOfSlices;
            }

            set
            {
                maximumNumberOfSlices = value;
                NotifyPropertyChanged("MaximumNumberOfSlices");
            }
        }
        /// <summary>
        /// Derives the slice limits from orderPrice, MarketLot, Quantity and maxValue_su. Example:
        /// maxValue_su 1000000, price 300, lot 10: 1000000 / 300 is 3333, rounded down to lots 3330
        /// per slice; quantity 10000 then needs at least 4 slices and allows at most 1000, one lot
        /// each.
        /// </summary>
        private void DisplayMaximusnQtyAndMaxNumberOfSlices()
        {
            int MaximumSlices = 0;
            int MaximumQty = 0;
            MinimumNumberOfSlices = string.Empty;
            MaximumNumberOfSlices = string.Empty;
            MaximumQuantityPerSlice = string.Empty;
            isExceed = false;

            if (maxValue_su > 0 && orderPrice != null && orderPrice > 0 && MarketLot != null && MarketLot > 0)
            {
                MaximumQuantityPerSlice = Math.Floor(maxValue_su / (decimal)orderPrice).ToString();

                //To get Multiple of MArketLot
                long maxQuantity = Convert.ToInt64(MaximumQuantityPerSlice);
                long? maxqty = maxQuantity / MarketLot;
                long? mrktlto = MarketLot;
                long? newqty = maxqty * mrktlto;
                MaximumQuantityPerSlice = newqty.ToString();
            }

            // Max Qty per slice cannot be more than the entered quantity rounded to the market lot
            if (!string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) > 0 && MarketLot != null && MarketLot > 0)
            {
                int temp1 = Convert.ToInt32(Quantity);
                int? temp2 = temp1 / MarketLot;

                int maxslicequantity = (int)temp2 * (int)MarketLot;

                MaximumQuantityPerSlice = maxslicequantity < Convert.ToInt64(MaximumQuantityPerSlice) ? maxslicequantity.ToString() : MaximumQuantityPerSlice;
            }

            if (!string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) > 0)
            {
                // The slice count is rounded up whenever the quantity is not an exact multiple of
                // the maximum slice size.
                if (Convert.ToInt32(Quantity) % Convert.ToInt64(MaximumQuantityPerSlice) == 0)
                    MinimumNumberOfSlices = Math.Floor(Convert.ToDecimal(Quantity) / Convert.ToInt64(MaximumQuantityPerSlice)).ToString();
                else
                    MinimumNumberOfSlices = (Math.Floor(Convert.ToDecimal(Quantity) / Convert.ToInt64(MaximumQuantityPerSlice)) + 1).ToString();
                MaximumSlices = Convert.ToInt32(MinimumNumberOfSlices);

                // MaximumSlices keeps the uncapped count for the 9999 check below.
                MinimumNumberOfSlices = Convert.ToInt32(MinimumNumberOfSlices) <= 9999 ? MinimumNumberOfSlices : "9999";
            }

            if (!string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 && MarketLot != null && MarketLot > 0)
            {
                MaximumQty = (int)(Convert.ToInt32(Quantity) / MarketLot);
                // One lot per slice gives the largest possible count, capped at 9999.
                MaximumNumberOfSlices = MaximumQty <= 9999 ? MaximumQty.ToString() : "9999";
            }

            // Flags quantities that would need more than 9999 slices even at the largest slice
            // size; OpenOrderWindow refuses to slice while isExceed is set.
            if (MaximumSlices > 9999 && MaximumQty >= 9999 && (!string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) > 0))
            {
                isExceed = true;
                ErrorMessage = "Entered Quantity Exceeding for 9999, Max Qty Per Slice is " + 9999 * Convert.ToInt64(MaximumQuantityPerSlice);
            }
        }

        /// <summary>
        /// Value handler for value mode: turns the value in lakhs into a quantity at orderPrice.
        /// Example: value 10 at price 300 gives floor(1000000 / 300) = 3333; with lot 10 that is
        /// not whole lots, so the user is offered 3330 worth 9.99 lakhs and OK applies it.
        /// </summary>
        private void ValueChanged()
        {
            if (IsInitialLoad)
            {
                return;
            }

            if (isRetainClient)
            {
                return;
            }

            // Only the one call right after a one-lot substitution is skipped; the flag is cleared
            // here.
            if (isSpin)
            {
                isSpin = false;
                return;
            }

            QuantityValueValidationOnKeyUp();
            ErrorMessage = string.Empty;
            isOCOErrorMessage = string.Empty;
            isOCOOutputMessage = string.Empty;
            Validations.ValidateValueForOrderSlicing(Convert.ToString(OrderSliceScripCode), Value, ref isOCOErrorMessage, ref isOCOOutputMessage, 'R');

            if (string.IsNullOrWhiteSpace(isOCOErrorMessage))
            {
                if (string.IsNullOrWhiteSpace(Value))
                {
                    ErrorMessage = "Please Enter Value to check the Quantity";
                    return;
                }
                // Validations to check Qty and TotalValue
                if (string.IsNullOrWhiteSpace(MarketLot.ToString()) || MarketLot <= 0)
                {
                    ErrorMessage = "Quantity Gap is Not Proper, Please enter the correct one";
                    return;
                }
                if (orderPrice == null || orderPrice <= 0)
                {
                    ErrorMessage = "Please Enter the Valid Price";
                    NotifyPropertyChanged("ErrorMessage");
                    return;
                }
                if (!IsQuantity && orderPrice != null && orderPrice > 0 && Value != null && Convert.ToDecimal(Value) > decimal.Zero)
                {
                    // To get Quantity using the given value
                    long quantity1 = Convert.ToInt64(Math.Floor((Convert.ToDecimal(Value) * 100000) / (decimal)orderPrice));

                    if (quantity1 % MarketLot != 0)
                    {
                        long quantityValue = quantity1 / MarketLot.Value;
                        long BestQuantity = quantityValue * MarketLot.Value;
                        decimal BestValue = BestQuantity * (decimal)orderPrice / 100000; // To get Lakhs from CRORE

                        // When the value buys less than one lot, one lot is offered instead.
                        if (BestQuantity == 0 && BestValue == decimal.Zero)
                        {
                            BestQuantity = MarketLot.Value;
                            BestValue = BestQuantity * (decimal)orderPrice / 100000;
                            isSpin = true;
                        }

                        string output = "Quantity of " + BestQuantity + " Qty for " + BestValue + "Lakhs cannot be considered. Please Recalculate or Adjust Qty";
                        var result = MessageBox.Show(output, "Question", System.Windows.MessageBoxButton.OKCancel);

                        if (result == System.Windows.MessageBoxResult.OK)
                        {
                            Quantity = BestQuantity.ToString();
                            DisplayMaximusnQtyAndMaxNumberOfSlices();
                        }
                    }
                    else
                    {
                        // An exact multiple of the lot is used as the quantity as it is.
                        decimal ValueResult = Math.Floor(Convert.ToDecimal(Value) * 100000 / (decimal)orderPrice);
                        Quantity = ValueResult.ToString();

                        // To Check Validation
                        if (LastTradedPrice != null && orderPrice != null && orderPrice > 0 && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt64(Quantity) > 0 && Value != null && Convert.ToDecimal(Value) > decimal.Zero && IsAuto)
                        {
                            CanSliceAuto = true;
                        }
                        else
                        {
                            CanSliceAuto = false;
                        }

                        DisplayMaximusnQtyAndMaxNumberOfSlices();
                    }

                }
            }
            else
            {
                ErrorMessage = isOCOErrorMessage;
            }

        }

        public bool IsRetainClient
        {
            get
            {
                return m_IsRetainClient;
            }

            set
            {
                m_IsRetainClient = value;
                NotifyPropertyChanged("IsRetainClient");
            }

        }

        /// <summary>
        /// Validates the market protection percentage for the scrip on every change; empty text is
        /// checked as well, a null value is not.
        /// </summary>
        private void MarketProtectionChanged()
        {
            if (IsInitialLoad)
            {
                return;
            }

            ValidationsOnButtonClick();
            ErrorMessage = string.Empty;
            isOCOErrorMessage = string.Empty;
            isOCOOutputMessage = string.Empty;

            if (MarketProtection != null)
            {
                Validations.ValidateMarketProtectionPercentageUI(Convert.ToString(OrderSliceScripCode), MarketProtection, ref isOCOErrorMessage, ref isOCOOutputMessage);
                if (!string.IsNullOrWhiteSpace(isOCOErrorMessage))
                {
                    ErrorMessage = isOCOErrorMessage;
                }
            }
        }

        /// <summary>
        /// Switching between automatic and manual clears manual inputs and the plan and recomputes
        /// CanSliceAuto, which needs a positive price, quantity and value with IsAuto on.
        /// </summary>
        private void IsAutoChanged()
        {
            ErrorMessage = string.Empty;
            QuantityValueValidationOnKeyUp();
            ClearSlicedCollection();

            if (orderPrice != null && orderPrice > 0 && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 && !string.IsNullOrWhiteSpace(Value) && Convert.ToDecimal(Value) > decimal.Zero && IsAuto)
            {
                CanSliceAuto = true;
            }
            else
            {
                CanSliceAuto = false;
            }
        }

        /// <summary>
        /// Clears manual slice inputs, plan messages and prepared slices; called by handlers whose
        /// change makes an existing plan stale.
        /// </summary>
        private void QuantityValueValidationOnKeyUp()
        {
            SliceCount = null;
            SliceQuantity = null;
            DisplayIntervalMessage = string.Empty;
            FullSlicedMessage = string.Empty;
            PartialSlicedMessage = string.Empty;
            ValidationsOnButtonClick();
        }

        /// <summary>
        /// The name comes from the Description attribute. Normal and TimeBased both turn on
        /// IsSlicing and IsAuto, and only TimeBased turns on IsTimeBasedTimer; any other slice type
        /// leaves all four mode flags false.
        /// </summary>
        private void SelectedSliceTypeChanged()
        {
            ValidationsOnButtonClick();
            System.ComponentModel.DescriptionAttribute attr = SelectedSliceType.GetAttribute<System.ComponentModel.DescriptionAttribute>();

            if (attr == null)
                SelectedSliceTypeName = SelectedSliceType.ToString();

            SelectedSliceTypeName = attr.Description;

            IsTimeBasedTimer = IsVolumeBased = IsTimeBased = IsSlicing = false;

            if (SelectedSliceType == Common.Enumerations.SliceType.Normal)
            {
                IsSlicing = true;
                IsTimeBasedTimer = false;
                IsAuto = true;
            }
            else if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
            {
                IsSlicing = true;
                IsTimeBasedTimer = true;
                IsAuto = true;
            }
        }

        /// <summary>
        /// Market disables the limit and fixed-price inputs and clears the market protection text;
        /// PrepareSliceOrder uses a protection percentage only for Market.
        /// </summary>
        private void OrderTypeSelectionChanged()
        {
            ErrorMessage = string.Empty;

            ValidationsOnButtonClick();

            IsMarket = SelectedOrderType == Common.Enumerations.OrderPriceType.Market;
            IsFixNatureOfPrice = !IsMarket;
            IsLimit = !IsMarket;

            if (SelectedOrderType == Common.Enumerations.OrderPriceType.Market)
            {
                MarketProtection = null;
            }

        }

        /// <summary>
        /// Switching between quantity and value input empties both fields and the slice limits.
        /// </summary>
        private void IsQuantityChanged()
        {
            Value = null;
            Quantity = null;
            MinimumNumberOfSlices = string.Empty;
            MaximumNumberOfSlices = string.Empty;
            QuantityValueValidationOnKeyUp();
        }

        /// <summary>
        /// Runs the submit checks in order: pending quantity, the 9999 slice cap, client short
        /// limit, business rules, trader entitlement, then the ASM/GSM check. Checks run on the
        /// first slice only, since all slices share the scrip and client. The chain continues only
        /// for the "ZALVITRO" segment. Normal slices are queued and sent one by one; time-based slices
        /// are stored for the timer.
        /// </summary>
        private void SubmitOrder(object obj)
        {
            #region Local variables and initialize
            // Counters are reset so the response handler counts only this batch.
            successCount = rejectCount = totalOrdersCount = counter = 0;
            IsBusyLoading = false;
            IsSuccessMessage = false;
            ErrorMessage = string.Empty;

            int slicesCount = 0;

            // Any slices still queued from an earlier batch are dropped.
            if (orderSliceQueue != null && orderSliceQueue.Any())
            {
                orderSliceQueue.Clear();

            }

            // Submit needs a prepared slice list; without one only the prompt to prepare is shown.
            if (OrderSlicedList != null && OrderSlicedList.Any() && orderSliceQueue != null)
            {
                if (IsInstituteInstruction && SelectedInstructionIdentifier != null)
                {
                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
                    {
                        // Submitting more than the instruction still has pending is refused.
                        if (Convert.ToInt64(Quantity) > Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].PendingQuantity))
                        {
                            ErrorMessage = "Sliced Quantity can be greater than instruction Pending Quantity";
                            IsBusyLoading = true;
                            return;
                        }
                    }

                }
                if (IsInstituteInstruction && SelectedInstructionIdentifier != null)
                {
                    if (CommonFunctions.CheckMaxSliceORder((int)SelectedInstructionIdentifier, maxSliceOrder + maxSliceOrderCompl))
                    {
                        SliceValidation = "Resultant Slices cannot go beyond 9999 !";

                        if (SliceValidation != string.Empty)
                        {
                            MessageBox.Show(SliceValidation);
                            IsBusyLoading = true;
                            return;
                        }
                    }

                }

                // Each check that fails below sets IsBusyLoading back to true before returning
                // false.
                if (OwnShirtLimitWarningMsg(OrderSlicedList.FirstOrDefault()))
                {
                    if (BusinessValidation(OrderSlicedList.FirstOrDefault()))
                    {
                        if (TraderEntitlement(OrderSlicedList.FirstOrDefault()))
                        {
                            if (OrderSlicedList.First().Segment == "ZALVITRO" && IsTradingAllowedOrRestricted(OrderSlicedList.FirstOrDefault()))
                            {
                                totalOrdersCount = OrderSlicedList.Count;

                                if (SelectedSliceType == Common.Enumerations.SliceType.Normal)
                                {
                                    foreach (var OrderModel in OrderSlicedList)
                                    {
                                        // All slices of the batch share one PartialMsgTag: the
                                        // sequence the helper returns for the first slice's
                                        // SliceID.
                                        if (slicesCount == 0)
                                        {
                                            OrderModel.PartialMsgTag = CommonFunctions.GetSliceSquence(OrderModel.SliceID);
                                            slicesCount = OrderModel.PartialMsgTag;
                                        }

                                        if (IsInstituteInstruction)
                                        {
                                            OrderModel.isInstOrder = true;
                                            OrderModel.SplitID = (int)SelectedInstructionIdentifier;
                                        }

                                        //Updations for Order Slicing
                                        OrderModel.SliceID = 10; //Can be used to Identify in BrokerForm , its order block to update the Status
                                        OrderModel.PartialMsgTag = slicesCount;

                                        orderSliceQueue.Add(OrderModel);
                                    }

                                    if (orderSliceQueue != null && orderSliceQueue.Any())
                                    {
                                        // Marks slicing as running for the session;
                                        // DisplaySuccessMessage clears the mark when the batch
                                        // ends.
                                        SessionMemory.GETInstance.IsOrderSlicingCompleted = true;
                                        ProcessOrderSliceRequest(); // This method triggers Order.
                                    }

                                }
                                else if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
                                {
                                    MainInstructionModel instructionTemp = null;
                                    // For an instruction, a time-based submit checks again that it
                                    // is active and has quantity pending; without an instruction
                                    // the slices are stored directly.
                                    if (SelectedInstructionIdentifier != null)
                                    {
                                        if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
                                        {
                                            MainWindowVM.GetInstance.InstructionMemory.TryGetValue((int)SelectedInstructionIdentifier, out instructionTemp);
                                        }
                                        if (instructionTemp != null)
                                        {
                                            if (instructionTemp.IsInstructionActive)
                                            {
                                                // If Pendnig Qty is 0 , Should not allow.
                                                if (instructionTemp.PendingQuantity == 0)
                                                {
                                                    MessageBox.Show("Can't Slice such Order!!!", "Information", MessageBoxButton.OK, MessageBoxImage.Hand);
                                                    IsBusyLoading = true;
                                                    return;
                                                }
                                                else
                                                    SubmitOrderForTimeBased();
                                            }
                                            else
                                            {
                                                CommonFunctions.InactiveInstructionValidation(instructionTemp.SplitInstructionID);
                                                IsBusyLoading = true;
                                                return;
                                            }
                                        }

                                    }
                                    else
                                        SubmitOrderForTimeBased();
                                }
                            }
                        }
                    }
                }
            }
            else
            {
                ErrorMessage = "Please Prepare OrderSlice     ";
                IsBusyLoading = true;
            }
            #endregion variables
        }

        /// <summary>
        /// Stores prepared time-based slices for the shared timer. The timer is paused while the
        /// slices are registered under TimeBasedOrderSlicingDetailMutex; afterwards the
        /// instruction's pending quantity is recomputed, the slices are written to file and the
        /// execution window is shown and refreshed.
        /// </summary>
        private void SubmitOrderForTimeBased()
        {
            int timeBasedSliceId = 0;
            bool sliceLimitExceeded = false;

            if (MainWindowVM.timeBasedSliceTimer != null)
            {
                MainWindowVM.timeBasedSliceTimer.Enabled = false;
            }

            if (OrderSlicedList != null && OrderSlicedList.Any())
            {
                string uniqueIdentifier = string.Empty;
                if (IsCompliantRestrictedScrip(OrderSlicedList.FirstOrDefault()))
                {
                    int toalOrderCount = 0;
                    // Each non-institute time-based batch takes the next value of the shared
                    // counter as its identifier.
                    if (!IsInstituteInstruction)
                    {
                        MainWindowVM.GetInstance.TimeBasedSlicingNormalOrderCounter += 1;

                        toalOrderCount = IsInstituteInstruction ? 0 : MainWindowVM.GetInstance.TimeBasedSlicingNormalOrderCounter;
                    }

                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.WaitOne();
                    foreach (var orderSliceModel in OrderSlicedList)
                    {
                        uniqueIdentifier = string.Empty;
                        // Only slices still in PS status are registered; PrepareSliceOrder creates
                        // every slice in PS.
                        if (orderSliceModel.TimeBasedStatus == Model.Institution.TimeBasedStatus.PS)
                        {
                            var uniqueId = 0;

                            if (IsInstituteInstruction && SelectedInstructionIdentifier != null)
                            {
                                // The next unique id comes from the helper and is written back
                                // under the same key; for instruction 1201 and unique id 7 the
                                // identifier becomes 1201_0007.
                                uniqueId = CommonFunctions.GetOrderSlicingInstituteTimeBasedUniqueID(SelectedInstructionIdentifier.Value, 1);
                                CommonFunctions.SetOrderSlicingInstituteTimeBasedUniqueID(SelectedInstructionIdentifier.Value, uniqueId, 1);
                            }
                            else
                            {
                                uniqueId = CommonFunctions.GetOrderSlicingNormalTimeBasedUniqueID(toalOrderCount);
                                CommonFunctions.SetOrderSlicingNormalTimeBasedUniqueID(toalOrderCount, uniqueId);
                            }

                            // Unique ids are four digits, so 9999 is the last usable one. Going
                            // past it stops registration with an error, and slices registered
                            // before the stop stay in the dictionary.
                            if (uniqueId <= 9999)
                            {
                                uniqueIdentifier = IsInstituteInstruction ? SelectedInstructionIdentifier.Value + "_" + uniqueId.ToString("0000") : toalOrderCount + "_" + uniqueId.ToString("0000");
                                if (IsInstituteInstruction)
                                {
                                    orderSliceModel.isInstOrder = true;
                                    orderSliceModel.SplitID = (int)SelectedInstructionIdentifier;
                                }

                                orderSliceModel.TimeBasedIdentifier = uniqueIdentifier;
                                orderSliceModel.TimeBasedSliceUniqueID = uniqueId;
                                orderSliceModel.TimeBasedSliceID = IsInstituteInstruction ? SelectedInstructionIdentifier.Value : toalOrderCount;
                                orderSliceModel.TimeBasedStatus = Model.Institution.TimeBasedStatus.PS;
                                orderSliceModel.TimeBasedStatusDescription = Model.Institution.TimeBasedStatus.PS.GetEnumDescription();
                                orderSliceModel.IsTimeBasedInstructionProcessed = false;
                                orderSliceModel.TimeBasedInstructionDeleted = false;
                                orderSliceModel.OrderSlicingSegment = SelectedSegment;
                                // IsBOWOrder is fixed now from the current segment, because the
                                // timer sends the slice later.
                                DeriveBowSegment(orderSliceModel);
                                timeBasedSliceId = IsInstituteInstruction ? SelectedInstructionIdentifier.Value : toalOrderCount;
                                UpdateTimeBasedMemorySliceID(timeBasedSliceId, uniqueIdentifier);
                                AddIntoTimeBasedDictionary(orderSliceModel);
                            }
                            else
                            {
                                ErrorMessage = "Resultant Slices cannot go beyond 9999 !";
                                sliceLimitExceeded = true;
                                break;
                            }
                        }
                    }

                    MainWindowVM.TimeBasedOrderSlicingDetailMutex.ReleaseMutex();

                    // The timer is enabled again before returning so other stored slices keep
                    // running.
                    if (sliceLimitExceeded)
                    {
                        IsBusyLoading = true;
                        if (MainWindowVM.timeBasedSliceTimer != null)
                        {
                            MainWindowVM.timeBasedSliceTimer.Enabled = true;
                        }
                        return;
                    }

                    // With no timer yet and stored slices present, ExecuteSliceOnTime starts
                    // time-based execution.
                    if (MainWindowVM.timeBasedSliceTimer == null && MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory != null && MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Any())
                    {
                        MainWindowVM.ExecuteSliceOnTime();
                    }

                    var openOrderSliceTimeBased = Application.Current.Windows.OfType<OrderSliceTimeBasedExecution>().FirstOrDefault();

                    // Refreshes an open execution window according to its filters: ALL and ALL
                    // reload everything, a matching identifier adds this batch, otherwise the new
                    // identifier is added to its list when the type filter fits.
                    if (openOrderSliceTimeBased != null && timeBasedSliceId > 0)
                    {
                        if (OrderSliceTimeBasedVM.GetInstance.SelectedInstructionType == "ALL" && OrderSliceTimeBasedVM.GetInstance.SelectedSliceIdentifier == "ALL")
                        {
                            OrderSliceTimeBasedVM.GetInstance.IntialLoadOTP();
                        }
                        else if (OrderSliceTimeBasedVM.GetInstance.SelectedSliceIdentifier == timeBasedSliceId.ToString())
                        {
                            OrderSliceTimeBasedVM.GetInstance.AddOrderIntoSliceTimeBasedList(timeBasedSliceId);
                        }
                        else
                        {
                            // Identifiers below 130000 are listed under Institution and above 130000
                            // under Normal.
                            if (OrderSliceTimeBasedVM.GetInstance.SelectedInstructionType == OrderSliceTimeBasedVM.INSTITUTION && timeBasedSliceId < 130000)
                            {
                                if (!OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Any(a => a == timeBasedSliceId.ToString()))
                                    OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Add(timeBasedSliceId.ToString());
                            }
                            else if (OrderSliceTimeBasedVM.GetInstance.SelectedInstructionType == OrderSliceTimeBasedVM.NORMAL && timeBasedSliceId > 130000)
                            {
                                if (!OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Any(a => a == timeBasedSliceId.ToString()))
                                    OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Add(timeBasedSliceId.ToString());
                            }
                            else if (OrderSliceTimeBasedVM.GetInstance.SelectedInstructionType == "ALL")
                            {
                                if (!OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Any(a => a == timeBasedSliceId.ToString()))
                                    OrderSliceTimeBasedVM.GetInstance.SliceIdentifierList.Add(timeBasedSliceId.ToString());
                            }
                        }
                    }

                    // Pending quantity becomes the instruction quantity minus what its slices have
                    // pending and traded; 1000 with 400 pending and 100 traded leaves 500.
                    if (IsInstituteInstruction && SelectedInstructionIdentifier != null)
                    {
                        int totalPending = CommonFunctions.GetTotalPendingQtyOfInstruction((int)SelectedInstructionIdentifier, 0);
                        int totalTraded = CommonFunctions.GetTotalTradedQtyofInstruction((int)SelectedInstructionIdentifier, 0);

                        MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].PendingQuantity = Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].Quantity) - (totalPending + totalTraded);

                        MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].PendingToSubmitQuantity = CommonFunctions.GetTimeSlicePendigToSubmit((int)SelectedInstructionIdentifier);
                    }

                    CommonFunctions.WriteTimeBasedOrderSliceDetailsIntoFile(OrderSlicedList);
                    IsBusyLoading = true;
                    ShowTimeBasedExecutionWindow();

                    if (timeBasedSliceId > 0)
                    {
                        OrderSliceTimeBasedVM.GetInstance.SelectedSliceIdentifier = timeBasedSliceId.ToString();
                        OrderSliceTimeBasedVM.GetInstance.LoadOrderTimeSliced();
                    }
                    TimeBasedSliceListAction.Invoke(OrderSlicedList);
                }
                else
                {
                    ErrorMessage = "Could not Submit the Order";
                    IsBusyLoading = true;
                }
            }
            if (MainWindowVM.timeBasedSliceTimer != null)
            {
                MainWindowVM.timeBasedSliceTimer.Enabled = true;
            }
        }

        /// <summary>
        /// Keyed by TimeBasedIdentifier, which combines the instruction or batch id with the unique
        /// id.
        /// </summary>
        private void AddIntoTimeBasedDictionary(OrderModel orderModel)
        {
            MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Add(orderModel.TimeBasedIdentifier, orderModel);
        }

        /// <summary>
        /// Keeps a comma-separated list of slice identifiers per instruction or batch id; 1201_0001
        /// followed by 1201_0002 gives "1201_0001,1201_0002".
        /// </summary>
        private void UpdateTimeBasedMemorySliceID(int InstructionId, string identifier)
        {
            if (MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.ContainsKey(InstructionId))
            {
                string value = MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory[InstructionId];
                MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory[InstructionId] = value + ',' + identifier;
            }
            else
            {
                MainWindowVM.GetInstance.TimeBasedOrderSlicingIDMemory.Add(InstructionId, identifier);
            }
        }

        /// <summary>
        /// Refuses to store slices whose first scheduled time has already passed, which happens
        /// when the start time is reached between Slice and Submit.
        /// </summary>
        private bool IsCompliantRestrictedScrip(OrderModel orderModel)
        {
            if (orderModel.SliceTimer < DateTime.Now)
            {
                ErrorMessage = "Could not Validate. Please try Again";
                IsBusyLoading = true;
                return false;
            }

            return true;
        }

        /// <summary>
        /// Shown only to a logged-in user whose role is not Admin; an open window is reused,
        /// otherwise one is created, and either way it is registered in the window dictionary.
        /// </summary>
        private void ShowTimeBasedExecutionWindow()
        {
            if (SessionMemory.GETInstance.IsLoggedIN && SessionMemory.GETInstance.Role != Role.Admin.ToString())
            {
                OrderSliceTimeBasedExecution executionView = Application.Current.Windows.OfType<OrderSliceTimeBasedExecution>().FirstOrDefault();
                if (executionView != null)
                {
                    executionView.Owner = Application.Current.MainWindow;
                    executionView.Show();
                    executionView.Focus();
                }
                else
                {
                    executionView = new OrderSliceTimeBasedExecution();
                    executionView.Owner = Application.Current.MainWindow;
                    executionView.Activate();
                    executionView.Show();
                }
                CommonFunctions.RemoveFromWindowsDict(executionView?.Name);
                CommonFunctions.AddInWindowsDict(executionView);
            }
        }

        /// <summary>
        /// ASM/GSM check on the scrip; on failure the submit stops and the helper's text remains in
        /// outputMessage.
        /// </summary>
        private bool IsTradingAllowedOrRestricted(OrderModel orderModel)
        {
            ErrorMessage = string.Empty;
            outputMessage = string.Empty;
            SliceValidation = string.Empty;

            bool isValidated1 = Validations.ValidateASMGSM1(orderModel.ScripCode, orderModel.Segment, "ScripCode", ref outputMessage);

            if (!isValidated1)
            {
                IsBusyLoading = true;
                return false;
            }

            return true;
        }

        /// <summary>
        /// Trader entitlement check; the helper's message becomes the error text when it fails.
        /// </summary>
        private bool TraderEntitlement(OrderModel orderModel)
        {
            ErrorMessage = string.Empty;
            SliceValidation = string.Empty;
            bool isValidated = Validations.TraderEntitlementValidations(orderModel, ref SliceValidation, "ScripCode");

            if (!isValidated)
            {
                ErrorMessage = SliceValidation;
                IsBusyLoading = true;
                return false;
            }

            return true;
        }

        /// <summary>
        /// Client type business rules. Only a YesOrNo result asks the user, and answering No stops
        /// the submit; any other message lets the submit continue.
        /// </summary>
        private bool BusinessValidation(OrderModel orderModel)
        {
            SliceValidation = string.Empty;
            outputMessage = string.Empty;

            Validations.ValidateClientTypeBussinessValidation(Convert.ToString(orderModel.ScripCode), orderModel.ClientType, orderModel.ClientId, ref SliceValidation, ref outputMessage);

            if (SliceValidation != string.Empty)
            {
                if (outputMessage == "YesOrNo")
                {
                    SliceValidation += "\n\n" + "Do you want to continue?";
                    MessageBoxResult boxResult = MessageBox.Show(SliceValidation, "Confirmation", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                    if (boxResult == MessageBoxResult.No)
                    {
                        IsBusyLoading = true;
                        return false;
                    }
                }
            }

            return true;
        }

        private bool IsBidOfferAllowed(OrderModel orderModel)
        {
            if (!ocoNotPossible)
            {
                if (ocoOutputMessage == "ALLOWED")
                {
                    ocoErrorMessage += "\nBid Order should be executed by Exchange";
                    MessageBox.Show(ocoErrorMessage, "Confirmation", System.Windows.MessageBoxButton.YesNo, MessageBoxImage.Question);
                }
            }

            if (!slicePrepareCond)
            {
                if (slicePrepareWarningMsg == "ALLOWED")
                {
                    slicePrepareErrMsg += "\nOffer Order should be executed by Exchange";
                    MessageBox.Show(slicePrepareErrMsg, "Confirmation", System.Windows.MessageBoxButton.YesNo, MessageBoxImage.Question);
                }
            }

            return true;
        }

        /// <summary>
        /// Client short-limit check. A YesOrNo result asks whether to continue; any other failure
        /// shows a warning and stops. Both stops return focus to the client id box.
        /// </summary>
        private bool OwnShirtLimitWarningMsg(OrderModel orderModel)
        {
            var isValidated = Validations.OrderSettingValidationForShirtClientLimit(orderModel, ref SliceValidation, ref outputMessage);

            if (!isValidated)
            {
                if (outputMessage == "YesOrNo")
                {
                    SliceValidation += "\n\n" + "Do you want to continue?";
                    MessageBoxResult boxResult = MessageBox.Show(SliceValidation, "Confirmation", MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (boxResult == MessageBoxResult.No)
                    {
                        IsBusyLoading = true;
                        orderSlicingView?.tbClientId.Focus();
                        return false;
                    }
                }
                else
                {
                    MessageBox.Show(SliceValidation, "Warning", MessageBoxButton.OK, MessageBoxImage.Hand);
                    IsBusyLoading = true;
                    orderSlicingView?.tbClientId.Focus();
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Sends the slice at index counter, through the BOW path or the normal path according to
        /// the segment. Only one slice is in flight; the next is sent from
        /// UpdateSettingsAndCollectionChanged after its response arrives.
        /// </summary>
        public void ProcessOrderSliceRequest()
        {
            if (SelectedSliceType == Common.Enumerations.SliceType.Normal)
            {
                if (orderRequestProcessor == null)
                {
                    orderRequestProcessor = new OrderRequestProcessor(new AddOrder());
                }

                if (orderSliceQueue != null && orderSliceQueue.Any() && orderRequestProcessor != null && counter >= 0 && counter < orderSliceQueue.Count)
                {
                    var orderSliceModel = (OrderModel)orderSliceQueue[counter];

                    DeriveBowSegment(orderSliceModel);
                    if (orderSliceModel.IsBOWOrder)
                    {
                        orderRequestProcessor.ProcessBOWRequest(orderSliceModel);
                    }
                    else
                    {
                        orderRequestProcessor.ProcessRequest(orderSliceModel);
                    }

                }
            }
        }

        /// <summary>
        /// Order response handler. Only responses for the slicing window with ScreenId 17, the id
        /// of normal slices, are counted; time-based slices carry 19. Every response counts as a
        /// success, a positive ReplyCode also counts as a reject, and an accepted slice is removed
        /// from the grid.
        /// </summary>
        private void UpdateSettingsAndCollectionChanged(object sender, string popUpName)
        {
            try
            {
                if (popUpName == WindowName.OrderSlicing.ToString())
                {
                    OrderModel orderModelTemp = new OrderModel();
                    orderModelTemp = (OrderModel)sender;

                    if (orderModelTemp.ScreenId == 17)
                    {
                        successCount++;

                        // To Start Validate OrderResponse Sent from OrderRequest
                        if (orderModelTemp.ReplyCode <= 0)
                        {
                            // Matched by MessageTag, which GetOrderMessageTag makes distinct per
                            // slice.
                            var orderModel = OrderSlicedList.Where(a => a.MessageTag == orderModelTemp.MessageTag).FirstOrDefault();
                            if (orderModel != null)
                                OrderSlicedList.Remove(orderModel);
                        }
                        else
                        {
                            rejectCount++;
                        }
                        counter++;
                        if (counter < orderSliceQueue.Count)
                        {
                            ProcessOrderSliceRequest();
                        }
                        else
                        {
                            counter = 0;
                            orderSliceQueue.Clear();
                            IsBusyLoading = true;
                            IsSuccessMessage = true;
                            DisplaySuccessMessage();
                            if (orderSlicingView != null)
                            {
                                orderSlicingView.tbQuantity.Focus();
                            }
                        }

                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "OrderSlicingViewModel: OpenOrderWindow");
            }
        }

        /// <summary>
        /// Shows accepted out of submitted: 5 responses with 1 rejected gives "4 out of 5". When
        /// all were accepted the form is reset and the next price load stays empty.
        /// </summary>
        public void DisplaySuccessMessage()
        {
            if (successCount - rejectCount == totalOrdersCount)
            {
                ResetField = true;
                ResetScripCode();
            }

            IsSuccessMessage = true;
            ErrorMessage = (successCount - rejectCount).ToString() + " out of " + totalOrdersCount.ToString() + " Orders Submitted Successfully";
            successCount = 0;
            rejectCount = 0;
            totalOrdersCount = 0;
            SessionMemory.GETInstance.IsOrderSlicingCompleted = false;
        }

        /// <summary>
        /// Three states: true for success text, false for errors, null for the ASM/GSM notice set
        /// in ScripCodeIdChanged.
        /// </summary>
        public bool? IsSuccessMessage
        {
            get
            {
                return isSuccessMessage;
            }

            set
            {
                isSuccessMessage = value;
                NotifyPropertyChanged("IsSuccessMessage");
            }
        }

        public bool IsInitialLoad
        {
            get
            {
                return isInitialLoad;
            }

            set
            {
                isInitialLoad = value;
                NotifyPropertyChanged("IsInitialLoad");
            }
        }

        /// <summary>
        /// Last accepted scrip entry; a plain property that raises no change notification.
        /// </summary>
        public string ActualScripCodeId
        {
            get
            {
                return actualScripCode;
            }

            set
            {
                actualScripCode = value;
            }
        }

        /// <summary>
        /// Resolves the scrip entry. Non-numeric text is treated as a scrip id and converted to a
        /// code; a numeric entry must exist in the scrip master, and the id must be in scripIdList.
        /// The form is reset only for a different scrip. Finally the ASM/GSM status, broadcast
        /// price and market lot are loaded.
        /// </summary>
        private void ScripCodeIdChanged()
        {
            if (IsInitialLoad == true)
            {
                return;
            }

            supressError = false;

            // Entering either form of the previous scrip again keeps the form as it is.
            if (!string.IsNullOrWhiteSpace(previousScripCode) && !string.IsNullOrWhiteSpace(previousScripId) && !isSlicedCompletion)
            {
                if (ScripCodeId.Equals(previousScripCode))
                {
                    isSlicedCompletion = false;
                }
                else if (ScripCodeId.Equals(previousScripId))
                {
                    isSlicedCompletion = false;
                }
                else
                {
                    isSlicedCompletion = true;
                }
            }

            // An empty entry resets the form and marks the code as NA.
            if (string.IsNullOrWhiteSpace(ScripCodeId) && !IsCalledFromMenuBar)
            {
                ResetScripCode();
                ClearSlicedCollection();
                ErrorMessage = "Please enter Valid ScripCode";
                IsCalledFromMenuBar = false;
                strScripCode = "NA";
                return;
            }

            IsInitialLoad = false;
            ErrorMessage = string.Empty;

            string scripErrorMessage = string.Empty;
            outputMessage = string.Empty;

            scripIdValidated = true;

            string scripMaster = Errors.MSG_285;
            long scripCode;
            bool isValidated = Int64.TryParse(ScripCodeId, out scripCode);
            if (!isValidated)
            {
                scripCode = CommonFunctions.GetScripCodeFromScripID(ScripCodeId);
                if (scripCode > 0)
                {
                    scripMaster = scripCode.ToString();
                    OrderSliceScripCode = scripMaster;
                }

                outputMessage = "NotNumber";
                // outputMessage NotNumber tells the validator the entry was a scrip id.
                Validations.ValidateScripCode1(Convert.ToString(scripCode), ref scripErrorMessage, ref outputMessage);

                if (scripErrorMessage != string.Empty)
                {
                    scripIdValidated = false;
                    ResetScripCode();
                    ErrorMessage = scripErrorMessage;
                    strScripCode = scripCode.ToString();
                    return;
                }

                this.scripIdstring = ScripCodeId;
                strScripCode = scripCode.ToString();

                // A code of zero or less means the id did not resolve.
                if (scripCode <= 0)
                {
                    ResetScripCode();
                    ErrorMessage = "Please enter valid ScripId";
                    return;
                }

                // A different scrip sets isSlicedCompletion, records the new scrip and resets the
                // form; the same scrip is recorded as current without a reset.
                if (!string.IsNullOrWhiteSpace(ActualScripCodeId))
                {
                    if (!ScripCodeId.Equals(previousScripCode))
                    {
                        if (ScripCodeId.Equals(previousScripId))
                        {
                            isSlicedCompletion = false;
                        }
                        else
                        {
                            isSlicedCompletion = true;
                        }
                    }
                    else
                    {
                        ActualScripCodeId = ScripCodeId;
                        previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                        previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                    }
                    if (isSlicedCompletion == true)
                    {
                        ActualScripCodeId = ScripCodeId;
                        previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                        previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                        ResetScripCode();
                    }
                }
                else
                {
                    ActualScripCodeId = ScripCodeId;
                    previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                    previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                }
            }
            else
            {
                // A numeric entry has to be a key of the combined scrip master.
                if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(Convert.ToInt64(ScripCodeId)))
                {
                    scripMaster = MasterSharedMemory.objScripMasterDictAll[scripCode].ScripId;

                    OrderSliceScripCode = ScripCodeId;
                    scripIdstring = CommonFunctions.GetScripId((long)Convert.ToInt32(ScripCodeId), Errors.MSG_410);
                    strScripCode = ScripCodeId;
                    if (!string.IsNullOrWhiteSpace(ActualScripCodeId))
                    {
                        if (!ScripCodeId.Equals(previousScripId))
                        {
                            if (ScripCodeId.Equals(previousScripCode))
                            {
                                isSlicedCompletion = false;
                            }
                            else
                            {
                                isSlicedCompletion = true;
                            }
                        }
                        else
                        {
                            ActualScripCodeId = ScripCodeId;
                            previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                            previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                        }

                        if (isSlicedCompletion == true)
                        {
                            ActualScripCodeId = ScripCodeId;
                            previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                            previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                            ResetScripCode();
                        }
                    }
                    else
                    {
                        ActualScripCodeId = ScripCodeId;
                        previousScripCode = !string.IsNullOrWhiteSpace(strScripCode) ? strScripCode : string.Empty;
                        previousScripId = !string.IsNullOrWhiteSpace(scripIdstring) ? scripIdstring : string.Empty;
                    }
                }
                else
                {
                    // Unknown code: the form is reset and supressError makes ValidDetails report
                    // MSG_287.
                    scripIdValidated = false;
                    supressError = true;
                    ResetScripCode();
                    strScripCode = scripCode.ToString();
                    ErrorMessage = Errors.MSG_287;
                    return;
                }
            }

            // An id outside scripIdList blanks the entry, which runs this handler again with empty
            // text.
            if (!string.IsNullOrWhiteSpace(scripIdstring) && scripIdList != null && scripIdList.Any())
            {
                bool isScripIDAvailable = scripIdList.Contains(scripIdstring);
                if (!isScripIDAvailable)
                {
                    ScripCodeId = string.Empty;
                    ErrorMessage = "Scrip ID not available";
                    strScripCode = "NA";
                    return;
                }
            }

            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode))
            {
                string scripSegValue = CommonFunctions.CheckForASMGSMScrips(Convert.ToInt32(OrderSliceScripCode));
                // MSG_462 or an empty result means the scrip carries no ASM/GSM restriction.
                if (scripSegValue.Equals(Errors.MSG_462) || scripSegValue.Equals(string.Empty))
                    ErrorMessage = string.Empty;
                else
                {
                    if (IsScripCodeChanged)
                    {
                        ErrorMessage = scripSegValue;
                        IsSuccessMessage = null;
                    }
                }

                var lttpbcat = CommonFunctions.GetLTPBCast(Convert.ToInt32(OrderSliceScripCode));
                // A broadcast price is used only when positive; after a reset (ResetField) the
                // price box is left empty once.
                if (!string.IsNullOrWhiteSpace(lttpbcat) && Convert.ToDecimal(lttpbcat) > decimal.Zero)
                {
                    LastTradedPrice = Convert.ToDecimal(lttpbcat) == decimal.Zero ? string.Empty : ResetField ? string.Empty : CommonFunctions.GetLTPBCast(Convert.ToInt32(OrderSliceScripCode)); //To Check for 0 and for initial values

                    if (ResetField)
                    {
                        ResetField = false;
                    }
                }

                // MarketLot comes from the scrip master entry for the resolved code.
                MarketLot = MasterSharedMemory.objScripMasterDictAll[(long)Convert.ToInt32(OrderSliceScripCode)].MarketLot;
            }
        }

        public bool IsBusyLoading
        {
            get
            {
                return isBusyLoading;
            }

            set
            {
                isBusyLoading = value;
                NotifyPropertyChanged("IsBusyLoading");
            }
        }

        /// <summary>
        /// Blanking the scrip runs ScripCodeIdChanged, which resets the form and sets the
        /// empty-scrip error.
        /// </summary>
        private void ClearScripCode()
        {
            ErrorMessage = string.Empty;
            ScripCodeId = string.Empty;
        }

        /// <summary>
        /// Clearall the Field - Helpfull in Navigation
        /// </summary>
        private void ResetScripCode()
        {
            IsSuccessMessage = false;
            LastTradedPrice = string.Empty;
            // orderPrice becomes zero so value and limit calculations wait for a new price.
            orderPrice = new decimal();
            cpBrokerCode = string.Empty;
            SelectedOrderType = Common.Enumerations.OrderPriceType.Limit;
            SelectedBuySellFlag = Common.Enumerations.Order.BuySellFlag.B;
            Price = null;
            Quantity = null;
            Value = null;

            // With IsRetainClient on, the client type, client code and CP code survive the reset.
            if (!IsRetainClient)
            {
                SelectedClientType = Common.Enumerations.Order.ClientTypes.CLIENT;
                ClientCodeId = string.Empty;
                CPCode = string.Empty;
            }

            MarketProtection = string.Empty;
            // IsAuto goes back to automatic, which also recomputes CanSliceAuto.
            IsAuto = true;
            DurationInSeconds = string.Empty;
            IntervalInSeconds = string.Empty;
            MaxVolume = string.Empty;
            SliceCount = null;
            SliceQuantity = null;

            DisplayIntervalMessage = string.Empty;
            FullSlicedMessage = string.Empty;
            PartialSlicedMessage = string.Empty;

            if (OrderSlicedList != null)
            {
                OrderSlicedList.Clear();
            }

            MarketLot = null;

            CustomDisclosedQuantity = Convert.ToInt32(disclosedQuantityPercentage);
            MinimumNumberOfSlices = string.Empty;
            MaximumNumberOfSlices = string.Empty;
            MaximumQuantityPerSlice = string.Empty;
            // Settings are applied again, restoring retention, input mode and the disclosed
            // percentage.
            RefreshOrderSlicingSettings();
            ErrorMessage = string.Empty;
            // Assigning ScripCodeId its own value re-runs ScripCodeIdChanged, so the kept scrip's
            // price and lot are loaded again before the limits are recomputed.
            if (!string.IsNullOrWhiteSpace(ScripCodeId) && scripIdValidated)
            {
                string scp = ScripCodeId;
                ScripCodeId = scp;
                DisplayMaximusnQtyAndMaxNumberOfSlices();
            }

            ocoErrorMessage = string.Empty;
            ocoOutputMessage = string.Empty;
            slicePrepareErrMsg = string.Empty;
            slicePrepareWarningMsg = string.Empty;
        }

        /// <summary>
        /// Client code handler. For BOW segments the id is checked against the CTCL id and used as
        /// is; otherwise it is completed, the CP code comes from the client master and the type
        /// from the client profile (OWN, CLC to CLIENT, SPL_CLI to SPLCLI, INS to INST). Typing OWN
        /// in any case selects OWN.
        /// </summary>
        private void ClientCodeIdChanged()
        {
            if (IsInitialLoad == true)
            {
                return;
            }

            CPCode = string.Empty;
            ValidationsOnButtonClick();
            // ClienttypeUpgrade is false while the type is set from the lookup, so
            // SelectedClientTypeChanged does not rewrite the client code; it is set back to true
            // at the end.
            ClienttypeUpgrade = false;

            if (ClientCodeIdUpgrade)
            {
                if ((SelectedSegment.Equals(SegmentId.BOWBSE.ToString()) || SelectedSegment.Equals(SegmentId.BOWNSE.ToString())) && !string.IsNullOrEmpty(ClientCodeId))
                {
                    string clientCodeIdErrorMessage = string.Empty;
                    Validations.ValidateBOWClientId(ClientCodeId, ref clientCodeIdErrorMessage, ref outputMessage);

                    if (clientCodeIdErrorMessage != string.Empty)
                    {
                        ErrorMessage = clientCodeIdErrorMessage + " Macth with " + SelectedSegment + " CTCL ID";
                        return;
                    }

                    NNFClientId = ClientCodeId;
                }
                else
                {
                    NNFClientId = CommonFunctions.SetCompleteClientID(ClientCodeId);
                    if (ClientProfilingVM.GetInstance.ObjClientCollection != null && ClientProfilingVM.GetInstance.ObjClientCollection.Any())
                    {
                        int clientID = ClientProfilingVM.GetInstance.ObjClientCollection.Where(__UserClientModel => __UserClientModel.ShortClientId == ClientCodeId || __UserClientModel.CompleteClientId == ClientCodeId).Count();
                        if (clientID > 0)
                        {
                            CPCode = MasterSharedMemory.objClientMasterDict.Values.Where(__UserClientModel => __UserClientModel.ShortClientId == ClientCodeId || __UserClientModel.CompleteClientId == ClientCodeId).FirstOrDefault().CPCodeEquity;

                            string Clienttype = ClientProfilingVM.GetInstance.ObjClientCollection.Where(__UserClientModel => __UserClientModel.ShortClientId == ClientCodeId || __UserClientModel.CompleteClientId == ClientCodeId).FirstOrDefault().ClientType;
                            switch (Clienttype)
                            {
                                case "OWN":
                                    SelectedClientType = Common.Enumerations.Order.ClientTypes.OWN;
                                    break;
                                case "CLC":
                                    SelectedClientType = Common.Enumerations.Order.ClientTypes.CLIENT;
                                    break;
                                case "SPL_CLI":
                                    SelectedClientType = Common.Enumerations.Order.ClientTypes.SPLCLI;
                                    break;
                                case "INS":
                                    SelectedClientType = Common.Enumerations.Order.ClientTypes.INST;
                                    break;
                            }
                        }

                        if (ClientCodeId.ToUpper() == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            SelectedClientType = Common.Enumerations.Order.ClientTypes.OWN;
                        }
                    }
                }
            }
            ClienttypeUpgrade = true;
        }

        /// <summary>
        /// Registers the slicing window and opens the settings window, reusing one that is already
        /// open; both are given the main window as owner.
        /// </summary>
        private void OpenSettingsWindow(object obj)
        {
            orderSlicingView = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
            if (orderSlicingView != null)
            {
                CommonFunctions.RemoveFromWindowsDict(orderSlicingView?.Name);
                CommonFunctions.AddInWindowsDict(orderSlicingView);
            }

            OrderSlicingSettingView settingView = Application.Current.Windows.OfType<OrderSlicingSettingView>().FirstOrDefault();
            if (settingView != null)
            {
                settingView.Owner = Application.Current.MainWindow;
                settingView.Show();
                settingView.Focus();
            }
            else
            {
                settingView = new OrderSlicingSettingView();
                settingView.Owner = Application.Current.MainWindow;
                settingView.Activate();
                settingView.Show();
            }
            CommonFunctions.RemoveFromWindowsDict(settingView?.Name);
            CommonFunctions.AddInWindowsDict(settingView);
        }

        /// <summary>
        /// Each call increments the session's MaxMessageTag and returns it, so every slice carries
        /// its own tag; responses are matched back to slices by it.
        /// </summary>
        public uint GetOrderMessageTag()
        {
            SessionMemory.GETInstance.MaxMessageTag = SessionMemory.GETInstance.MaxMessageTag + 1;
            uint messageTag = Convert.ToUInt32(SessionMemory.GETInstance.MaxMessageTag);
            return messageTag;
        }

        /// <summary>
        /// Slice command: clears earlier warnings, refuses plans above 9999 slices, runs
        /// ValidDetails, and for an instruction checks its state and price condition before
        /// PrepareSliceOrder. Without an instruction, slices are prepared only when a plan exists,
        /// meaning FullSlicedMessage is set.
        /// </summary>
        private void OpenOrderWindow(object obj)
        {
            ocoErrorMessage = string.Empty;
            ocoOutputMessage = string.Empty;
            slicePrepareErrMsg = string.Empty;
            slicePrepareWarningMsg = string.Empty;
            ocoNotPossible = true;
            slicePrepareCond = true;
            orderSlicingView?.tbScripCode.Focus();

            #region validation for slice Order
            ErrorMessage = string.Empty;
            IsSuccessMessage = false;

            if (OrderSlicedList != null && OrderSlicedList.Any())
            {
                OrderSlicedList.Clear();
            }
            // isExceed is set by DisplayMaximusnQtyAndMaxNumberOfSlices when even maximum-size
            // slices would number more than 9999.
            if (isExceed && (!string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) > 0))
            {
                ErrorMessage = "Entered Quantity Exceeding for 9999, Max Qty Per Slice is " + 9999 * Convert.ToInt64(MaximumQuantityPerSlice);
            }
            else if (maxSliceOrder + maxSliceOrderCompl > 9999)
            {
                ErrorMessage = "Entered no of Slice exceeding the maximum Slice" + 9999.ToString() + ".Plese modify the entry";
            }
            else
            {
                if (ValidDetails())
                {
                    MainInstructionModel instructionTemp = null;
                    if (SelectedInstructionIdentifier != null)
                    {
                        if (SelectedInstructionIdentifier != null && MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
                        {
                            MainWindowVM.GetInstance.InstructionMemory.TryGetValue((int)SelectedInstructionIdentifier, out instructionTemp);
                        }

                        if (instructionTemp != null)
                        {
                            if (instructionTemp.IsInstructionActive)
                            {
                                // If Pendnig Qty is 0 , Should not allow.
                                if (instructionTemp.PendingQuantity == 0)
                                {
                                    System.Windows.MessageBox.Show("Can't Slice such Order!!!", "Information", MessageBoxButton.OK, MessageBoxImage.Hand);
                                    return;
                                }

                                if (IsInstituteInstruction && CommonFunctions.CheckMaxSliceORder(instructionTemp.SplitInstructionID, maxSliceOrder + maxSliceOrderCompl))
                                {
                                    SliceValidation = "Resultant Slices cannot go beyond 9999 !";

                                    if (SliceValidation != string.Empty)
                                    {
                                        MessageBox.Show(SliceValidation);
                                        return;
                                    }
                                }

                                // With PriceCondition 0 on a limit instruction, a condition price
                                // that crosses the current price field (below it for a buy, above
                                // it for a sell) shows an alert, and acknowledging it with OK
                                // stops slicing.
                                if (IsInstituteInstruction && (int)instructionTemp.PriceCondition == 0 && instructionTemp.BuyOrSell == Common.Enumerations.Order.BuySellFlag.B.ToString() && instructionTemp.InstructionType == Common.Enumerations.OrderPriceType.Limit)
                                {
                                    var ltp = Convert.ToDecimal(LastTradedPrice);

                                    var cp = Convert.ToDecimal(instructionTemp.ConditionPrice);
                                    if (cp < ltp)
                                    {
                                        string CPAlert = "The entered Limit Price " + cp.ToString() + " crosses the Last Traded Price of the instrument, so the Instruction closes immediately on modifying it. Do you still want to modify?";
                                        var reply = MessageBox.Show(CPAlert, "Information", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
                                        if (reply == MessageBoxResult.OK)
                                        {
                                            return;
                                        }
                                    }
                                }

                                if (IsInstituteInstruction && (int)instructionTemp.PriceCondition == 0 && instructionTemp.BuyOrSell == Common.Enumerations.Order.BuySellFlag.S.ToString() && instructionTemp.InstructionType == Common.Enumerations.OrderPriceType.Limit)
                                {
                                    var ltp = Convert.ToDecimal(LastTradedPrice);

                                    var cp = Convert.ToDecimal(instructionTemp.ConditionPrice);
                                    if (cp > ltp)
                                    {
                                        string CPAlert = "The entered Limit Price " + cp.ToString() + " crosses the Last Traded Price of the instrument, so the Instruction closes immediately on modifying it. Do you still want to modify?";
                                        var reply = MessageBox.Show(CPAlert, "Information", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
                                        if (reply == MessageBoxResult.OK)
                                        {
                                            return;
                                        }
                                    }
                                }

                                // For market instructions the same crossing asks Yes or No, and No
                                // stops slicing.
                                if (IsInstituteInstruction && (int)instructionTemp.PriceCondition == 0 && instructionTemp.BuyOrSell == Common.Enumerations.Order.BuySellFlag.B.ToString() && instructionTemp.InstructionType == Common.Enumerations.OrderPriceType.Market)
                                {
                                    var ltp = Convert.ToDecimal(LastTradedPrice);

                                    var cp = Convert.ToDecimal(instructionTemp.ConditionPrice);

                                    if (cp < ltp)
                                    {
                                        string CPAlert = "Current asking price is more than your limit price.Are you sure you want to bypass your Limit?";
                                        var reply = MessageBox.Show(CPAlert, "Please Confirm", System.Windows.MessageBoxButton.YesNo);
                                        if (reply == MessageBoxResult.No)
                                        {
                                            return;
                                        }
                                    }
                                }

                                if (IsInstituteInstruction && (int)instructionTemp.PriceCondition == 0 && instructionTemp.BuyOrSell == Common.Enumerations.Order.BuySellFlag.S.ToString() && instructionTemp.InstructionType == Common.Enumerations.OrderPriceType.Market)
                                {
                                    var ltp = Convert.ToDecimal(LastTradedPrice);

                                    var cp = Convert.ToDecimal(instructionTemp.ConditionPrice);
                                    if (cp > ltp)
                                    {
                                        string CPAlert = "Current asking price is more than your limit price.Are you sure you want to bypass your Limit?";
                                        var reply = MessageBox.Show(CPAlert, "Please Confirm", System.Windows.MessageBoxButton.YesNo);
                                        if (reply == MessageBoxResult.No)
                                        {
                                            return;
                                        }
                                    }
                                }
                                // To Prepare Slice Order
                                PrepareSliceOrder();
                            }
                            else
                            {
                                CommonFunctions.InactiveInstructionValidation(instructionTemp.SplitInstructionID);
                            }
                        }
                    }
                    else
                    {
                        if (!string.IsNullOrWhiteSpace(FullSlicedMessage))
                        {
                            PrepareSliceOrder();
                        }
                    }
                }
            }
            #endregion  validation for slice Order
        }
        /// <summary>
        /// Prepare Order Slice after all validations before submitting the Orders
        /// </summary>
        public void PrepareSliceOrder()
        {
            ObservableCollection<OrderModel> firstSliceInput = new ObservableCollection<OrderModel>();
            ObservableCollection<OrderModel> secondSliceInput = new ObservableCollection<OrderModel>();
            OrderSlicingView orderSlicingView = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
            DateTime time_per_slice = new DateTime();
            TimeSpan span_time_per_slice = new TimeSpan();

            #region TimeBased and NormalSlices
            // Time-based slices need a valid window and a spacing: the fixed interval in automatic
            // mode with a usable interval, otherwise the window divided over the slice total.
            if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
            {
                var isValid = ValidateTime(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text);

                if (!isValid)
                {
                    return;
                }

                if (IsAuto && CanSliceAuto && !string.IsNullOrWhiteSpace(IntervalInSeconds) && Convert.ToInt32(IntervalInSeconds) > 0)
                {
                    time_per_slice = Convert.ToDateTime(orderSlicingView.dpStartTime.Text);
                    TimeSpan span = TimeSpan.FromSeconds(Convert.ToInt32(IntervalInSeconds));
                    // Spacings are kept negative, as getDurationTimeSpan returns them, and each
                    // slice time is advanced by subtracting the spacing.
                    span_time_per_slice = -span;
                }
                else
                {
                    span_time_per_slice = getDurationTimeSpan(orderSlicingView.dpStartTime.Text, orderSlicingView.dpEndTime.Text, out time_per_slice);
                }

                // A spacing shorter than MinimumTimeSpan refuses the plan.
                var validTimeSpan = validateTimeSpan(span_time_per_slice);
                if (!validTimeSpan)
                {
                    return;
                }
            }

            if (OrderSlicedList != null && (maxSliceOrder >= 0 && max_Turnover >= 0 || maxSliceOrderCompl >= 0 && disclosedQty >= 0))
            {
                OrderSlicedList.Clear();

                #region Local Variebles
                string scripCode = strScripCode;
                string InscripId = scripIdstring;
                string marketSegmentId = Common.Enumerations.Order.ScripSegment.Equity.ToString();
                string buySell = SelectedBuySellFlag.ToString();
                string disclosedQuantity = string.Empty;
                string goodTillDate = string.Empty;
                string price = LastTradedPrice.ToString();
                string AHPlaced = string.Empty;
                string participantCode = strParticipantCode;
                // OWN orders carry OWN as client; all others carry NNFClientId.
                string clientType = SelectedClientType == Common.Enumerations.Order.ClientTypes.OWN ? Common.Enumerations.Order.ClientTypes.OWN.ToString() : NNFClientId;
                // Market orders go out as STP_L with the off-market flag and the protection
                // percentage; limit orders go out as L.
                string orderType = SelectedOrderType == Common.Enumerations.OrderPriceType.Market ? OrderType.STP_L.ToString() : OrderType.L.ToString();
                string retentionType = SelectedRetaintionType.ToString();

                string cpbrokerCode = cpBrokerCode;
                bool offMktFlg = SelectedOrderType == Common.Enumerations.OrderPriceType.Market;
                bool allOrNoneFlag = false;

                string marketProtection = SelectedOrderType == Common.Enumerations.OrderPriceType.Market ? MarketProtection : string.Empty;

                string source = Common.Enumerations.Order.OrderSource.D.ToString();
                // One primary id for the whole batch: the scrip id followed by the running
                // OrderSliceCount, which this increments; SetOrderCollections saves the new count.
                string primarySliceOrderId = scripIdstring + Convert.ToString(UtilityOrderDetails.GETInstance.OrderSliceCount++);

                #endregion

                // Total Number of Slices
                for (int firstSlice = 0; firstSlice < maxSliceOrder; firstSlice++)
                {
                    OrderModel adSlicedOrder = new OrderModel();

                    adSlicedOrder.IsOCOOrder = false;
                    adSlicedOrder.ScreenId = 17;
                    adSlicedOrder.MessageTag = GetOrderMessageTag();
                    adSlicedOrder.PrimarySliceOrderId = primarySliceOrderId;

                    if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
                    {
                        adSlicedOrder.SliceTimer = time_per_slice;
                        // Time-based slices carry ScreenId 19, so the normal response handler,
                        // which counts only 17, ignores them.
                        adSlicedOrder.ScreenId = 19;
                    }

                    adSlicedOrder.OrderSliceKey = string.Format("{0}_{1}", adSlicedOrder.ScripCode, adSlicedOrder.MessageTag);
                    adSlicedOrder.PriceS = SelectedOrderType == Common.Enumerations.OrderPriceType.Market ? "Market Protection" + string.Format(" @ {0} %", Convert.ToDecimal(MarketProtection)) + " from market" : LastTradedPrice.ToString();
                    adSlicedOrder.Status = OrderExecutionStatus.ReadySlice.ToString();
                    adSlicedOrder.TimeBasedStatus = Model.Institution.TimeBasedStatus.PS;

                    goodTillDate = max_Turnover.ToString();
                    // The disclosed quantity is derived from the slice quantity and the chosen
                    // percentage.
                    disclosedQuantity = CalculateDisclosedQuantity(max_Turnover);
                    CommonFunctions.ModelCreation(scripCode, InscripId, marketSegmentId, buySell, goodTillDate, disclosedQuantity, price, AHPlaced, participantCode, clientType, orderType, retentionType, cpbrokerCode, offMktFlg, allOrNoneFlag, marketProtection, source, ref adSlicedOrder);
                    adSlicedOrder.SliceID = 10; //Can be used to Identify in BrokerForm , its order block to update the Status
                    firstSliceInput.Add(adSlicedOrder);

                    // Start 10:00 with spacing -60 s places slices at 10:00, 10:01, 10:02 and so
                    // on, continuing into the second group.
                    time_per_slice = time_per_slice.Add(-span_time_per_slice); // increasing duration timeSpan in every slice time
                }

                // Partial slices
                if (maxSliceOrderCompl > 0)
                {
                    for (int secondQuantity = 0; secondQuantity < maxSliceOrderCompl; secondQuantity++)
                    {
                        OrderModel secondQuantityOrder = new OrderModel();

                        secondQuantityOrder.IsOCOOrder = false;
                        secondQuantityOrder.ScreenId = 17;
                        secondQuantityOrder.MessageTag = GetOrderMessageTag();
                        secondQuantityOrder.PrimarySliceOrderId = primarySliceOrderId;

                        if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
                        {
                            secondQuantityOrder.SliceTimer = time_per_slice;
                            secondQuantityOrder.ScreenId = 19;
                        }

                        secondQuantityOrder.OrderSliceKey = string.Format("{0}_{1}", secondQuantityOrder.ScripCode, secondQuantityOrder.MessageTag);
                        secondQuantityOrder.PriceS = SelectedOrderType == Common.Enumerations.OrderPriceType.Market ? "Market Protection" + string.Format(" @ {0} %", Convert.ToDecimal(MarketProtection)) + " from market" : LastTradedPrice.ToString();
                        secondQuantityOrder.Status = OrderExecutionStatus.ReadySlice.ToString();
                        secondQuantityOrder.TimeBasedStatus = Model.Institution.TimeBasedStatus.PS;

                        goodTillDate = disclosedQty.ToString();
                        disclosedQuantity = CalculateDisclosedQuantity((long)disclosedQty);
                        CommonFunctions.ModelCreation(scripCode, InscripId, marketSegmentId, buySell, goodTillDate, disclosedQuantity, price, AHPlaced, participantCode, clientType, orderType, retentionType, cpbrokerCode, offMktFlg, allOrNoneFlag, marketProtection, source, ref secondQuantityOrder);
                        secondQuantityOrder.SliceID = 10; //Can be used to Identify in BrokerForm , its order block to update the Status

                        secondSliceInput.Add(secondQuantityOrder);
                        time_per_slice = time_per_slice.Add(-span_time_per_slice); // increasing duration timeSpan in every slice time
                    }
                }

                // Validations in PrepareSlicing
                if (firstSliceInput != null && firstSliceInput.Any())
                {
                    ocoNotPossible = Validations.OrderSettingValidationForQtyAndValue(firstSliceInput.First(), ref ocoErrorMessage, ref ocoOutputMessage);
                }
                if (secondSliceInput != null && secondSliceInput.Any())
                {
                    slicePrepareCond = Validations.OrderSettingValidationForQtyAndValue(secondSliceInput.First(), ref slicePrepareErrMsg, ref slicePrepareWarningMsg);
                }


                var OutputInfoErrorMessage = string.Empty;

                // Check failures are joined into one text, with newlines turned into " ; ".
                if (!ocoNotPossible)
                {
                    ocoErrorMessage = ocoErrorMessage.Replace("\n", " ; ");
                    if (String.IsNullOrWhiteSpace(PartialSlicedMessage))
                        OutputInfoErrorMessage = "Qty " + FullSlicedMessage + " in slice of " + ocoErrorMessage.TrimEnd() + "\n";
                    else
                        OutputInfoErrorMessage = "Qty " + PartialSlicedMessage + " in slice of " + ocoErrorMessage.TrimEnd() + "\n";
                }

                if (!slicePrepareCond)
                {
                    slicePrepareErrMsg = slicePrepareErrMsg.Replace("\n", " ; ");
                    OutputInfoErrorMessage = OutputInfoErrorMessage + "Qty " + FullSlicedMessage + " in slice of " + slicePrepareErrMsg.TrimEnd();
                }

                var lastOutputInfoMessage = string.Empty;

                // A YesOrNo result from either group asks the user, and only Yes keeps the slices;
                // any other result keeps them without asking.
                if (ocoOutputMessage == "YesOrNo" || slicePrepareWarningMsg == "YesOrNo")
                {
                    lastOutputInfoMessage = OutputInfoErrorMessage + ".Do you want to continue?";
                    MessageBoxResult boxResult = MessageBox.Show(lastOutputInfoMessage, "Confirmation", MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (MessageBoxResult.Yes == boxResult)
                    {
                        SetOrderCollections(firstSliceInput, secondSliceInput);
                    }
                }

                else
                {
                    SetOrderCollections(firstSliceInput, secondSliceInput);
                }
                firstSliceInput = null;
                secondSliceInput = null;
            }
            #endregion  TimeBased and NormalSlices
        }

        /// <summary>
        /// To get timeSpan from UI and convert it into timeSpan
        /// </summary>
        private TimeSpan getDurationTimeSpan(string startTime, string stopTime, out DateTime start_time)
        {
            DisplayIntervalMessage = string.Empty;
            TimeSpan span_time_per_slice;
            if (string.IsNullOrWhiteSpace(startTime) || string.IsNullOrWhiteSpace(stopTime))
            {
                start_time = new DateTime();
                return new TimeSpan();
            }
            DateTime start = Convert.ToDateTime(startTime);
            DateTime stop = Convert.ToDateTime(stopTime);

            // Start minus stop, so the duration is negative for a valid window.
            TimeSpan duration = new TimeSpan(start.Ticks - stop.Ticks);

            // To avoid Divide By zero Errors
            int abc = maxSliceOrder + maxSliceOrderCompl;
            if (abc - 1 > 0)
            {
                TimeSpan temp = new TimeSpan(duration.Ticks / (abc - 1));
                // Rebuilding from hours, minutes and seconds drops fractions of a second and whole
                // days.
                span_time_per_slice = new TimeSpan(temp.Hours, temp.Minutes, temp.Seconds);
            }
            else
            {
                // With no plan the spacing is zero; with a single slice the whole window is used.
                if (abc == 0)
                {
                    start_time = start;
                    return new TimeSpan();
                }

                TimeSpan temp = new TimeSpan(duration.Ticks / abc);
                span_time_per_slice = new TimeSpan(temp.Hours, temp.Minutes, temp.Seconds);
            }

            if (!IsAuto)
            {
                // In manual mode the message shows the spacing as a positive value.
                DisplayIntervalMessage = "Displaying Interval : " + (-span_time_per_slice).ToString();
            }

            start_time = start;
            return span_time_per_slice;
        }

        /// <summary>
        /// To set the Collections after Prep
        /// </summary>
        private void SetOrderCollections(ObservableCollection<OrderModel> firstSliceInput, ObservableCollection<OrderModel> secondSliceInput)
        {
            if (OrderSlicedList != null && OrderSlicedList.Any())
            {
                OrderSlicedList.Clear();
            }

            if (firstSliceInput != null && firstSliceInput.Any())
            {
                foreach (OrderModel item in firstSliceInput)
                {
                    OrderSlicedList.Add(item);
                }
            }


            if (secondSliceInput != null && secondSliceInput.Any())
            {
                foreach (OrderModel item in secondSliceInput)
                {
                    OrderSlicedList.Add(item);
                }
            }

            if (SelectedSliceType == Common.Enumerations.SliceType.TimeBased)
            {
                IsSuccessMessage = true;
                ErrorMessage = "Order Slicing has been initiated";
            }


            // The running slice count is saved under SeqNumbers / SliceCount after each prepared
            // batch.
            MainWindowVM.parserOS.AddSetting("SeqNumbers", "SliceCount", UtilityOrderDetails.GETInstance.OrderSliceCount.ToString());
            MainWindowVM.parserOS.SaveSettings();
        }

        private string CalculateDisclosedQuantity(int quantity, long diclosedQuantityPercentage)
        {
            decimal disclosedQuantity = (quantity * diclosedQuantityPercentage) / 100;

            int remainder = 0;

            int quotient = Math.DivRem(quantity, Convert.ToInt32(diclosedQuantityPercentage), out remainder);

            if (remainder != 0)
            {
                if (disclosedQuantity != remainder)
                {
                    disclosedQuantity = disclosedQuantity + 1;
                }
            }

            return disclosedQuantity.ToString();
        }

        /// <summary>
        /// Disclosed quantity for one slice: slice quantity times the percentage, rounded up, then
        /// made a whole number of lots: at least one lot, rounded up to the next lot, or down to
        /// whole lots when rounding up would exceed MaximumQuantityPerSlice. Example: 1000 at 10%
        /// with lot 30 gives 100, rounded to 120; 100 at 10% gives 10, so 30.
        /// </summary>
        private string CalculateDisclosedQuantity(long quantity)
        {
            double disclosedQuantity, disclosedQuantityValuePart;
            string dc_qty;
            long quotientval;
            int possibledisclosedQty;

            // Without a percentage the error is set and MSG_285 is returned in place of a
            // quantity.
            if (CustomDisclosedQuantity == null)
            {
                ErrorMessage = "Disclosed Quantity Cannot be Empty";
                return Errors.MSG_285;
            }
            //Quantity to send in Disclosed Part
            disclosedQuantity = quantity * (long)CustomDisclosedQuantity / 100d;
            disclosedQuantityValuePart = Math.Ceiling(disclosedQuantity);
            possibledisclosedQty = Convert.ToInt32(disclosedQuantityValuePart);

            if (possibledisclosedQty < MarketLot)
            {
                dc_qty = MarketLot.ToString();
                return dc_qty;
            }

            //To get whether its multiple of market lot or not
            if (possibledisclosedQty % MarketLot == 0)
            {
                return possibledisclosedQty.ToString();
            }

            //To get the multiple for the Marketlot and add 1 lot to get valid dc_qty
            quotientval = Convert.ToInt32(possibledisclosedQty) / (long)MarketLot;
            long multiple = quotientval + 1;

            long mul = (long)MarketLot;
            long DCQTYVAL = multiple * mul;

            //To check if Dc_qty value is greater than the max qty for each sclice
            if (DCQTYVAL > Convert.ToInt64(MaximumQuantityPerSlice))
            {
                long val1 = quotientval;

                long? val2 = MarketLot;

                long? val3 = (val1 * val2);

                dc_qty = val3.ToString();
            }
            else
            {
                dc_qty = DCQTYVAL.ToString();
            }
            return dc_qty;
        }

        /// <summary>
        /// Checks everything before slices are built, in order: blocked scrip, instruction
        /// selected, price, quantity, value, market protection, slice quantity, CP code, required
        /// fields, disclosed percentage, timing, manual inputs, pending quantity, BOW client id and
        /// plan limits. The first failure sets ErrorMessage, focuses the field and returns false.
        /// </summary>
        private bool ValidDetails()
        {
            bool isValid = true;

            // NA marks a failed scrip entry and is treated as empty.
            if (OrderSliceScripCode == "NA")
            {
                OrderSliceScripCode = string.Empty;
            }

            long scripID = CommonFunctions.GetScripCodeFromScripID(ScripCodeId);

            if (scripID > 0)
            {
                // The scrip counts as blocked when it is in TempBlockList with Scrip4L6LBlock set,
                // or when its group is in ScripBlockLst with GrpFandGChecked, GrpPChecked or
                // GrpT2TChecked on; answering No clears the form.
                if (CommonFunctions.Scrip4L6LBlock == true && MasterSharedMemory.TempBlockList.Contains(scripID) || OrderProfilingVM.GetInstance.GrpFandGChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName) || OrderProfilingVM.GetInstance.GrpPChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName) || OrderProfilingVM.GetInstance.GrpT2TChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName))
                {
                    string blockedScripMessage = "Scrip is in the blocked list. Do you want to continue?";
                    MessageBoxResult blockedResult = MessageBox.Show(blockedScripMessage, "Please Confirm", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                    if (blockedResult == MessageBoxResult.No)
                    {
                        ClearField();
                        return false;
                    }
                }
            }
            else if (scripID == 0)
            {
                if (!string.IsNullOrEmpty(OrderSliceScripCode))
                {
                    scripID = Convert.ToInt64(OrderSliceScripCode);
                    if (CommonFunctions.Scrip4L6LBlock == true && MasterSharedMemory.TempBlockList.Contains(scripID) || OrderProfilingVM.GetInstance.GrpFandGChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName) || OrderProfilingVM.GetInstance.GrpPChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName) || OrderProfilingVM.GetInstance.GrpT2TChecked == true && CommonFunctions.ScripBlockLst.Contains(MasterSharedMemory.objScripMasterDictAll[scripID].GroupName))
                    {
                        string blockedScripMessage = "Scrip is in the blocked list. Do you want to continue?";
                        MessageBoxResult blockedResult = MessageBox.Show(blockedScripMessage, "Please Confirm", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (blockedResult == MessageBoxResult.No)
                        {
                            ClearField();
                            return false;
                        }
                    }
                }
            }

            if (IsInstituteInstruction && SelectedInstructionIdentifier == null)
            {
                ErrorMessage = "Please Select the Instruction Identifier !";
                isValid = false;
                return isValid;
            }

            string priceErrorMessage = string.Empty, priceOutputMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(LastTradedPrice))
            {
                Validations.ValidatePrice1(OrderSliceScripCode, LastTradedPrice.ToString(), ref priceErrorMessage, ref priceOutputMessage, 'R');
            }

            // MSG_030 from the price check stops slicing without showing a message here.
            if (priceErrorMessage == Errors.MSG_030)
            {
                isValid = false;
                return isValid;
            }

            string quantityErrorMessage = string.Empty, quantityOutputMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(Quantity))
            {
                Validations.ValidateQuantity1(OrderSliceScripCode, Quantity, ref quantityErrorMessage, ref quantityOutputMessage);
                if (!string.IsNullOrEmpty(quantityErrorMessage))
                {
                    isValid = false;
                    ErrorMessage = quantityErrorMessage + " for Quantity";
                    return isValid;
                }
            }

            string valueErrorMessage = string.Empty, valueOutputMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(Value))
            {
                Validations.ValidateValueForOrderSlicing(OrderSliceScripCode, Value, ref valueErrorMessage, ref valueOutputMessage, 'R');
                if (!string.IsNullOrEmpty(valueErrorMessage))
                {
                    isValid = false;
                    ErrorMessage = valueErrorMessage;
                    return isValid;
                }
            }

            string marketProtectionErrorMessage = string.Empty, marketProtectionOutputMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(MarketProtection))
            {
                Validations.ValidateMarketProtectionPercentageUI(OrderSliceScripCode, MarketProtection, ref marketProtectionErrorMessage, ref marketProtectionOutputMessage);
                if (!string.IsNullOrEmpty(marketProtectionErrorMessage))
                {
                    isValid = false;
                    ErrorMessage = marketProtectionErrorMessage;
                    return isValid;
                }
            }

            string sliceQuantityErrorMessage = string.Empty, sliceQuantityOutputMessage = string.Empty;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && SliceQuantity != null)
            {
                Validations.ValidateQuantity1(OrderSliceScripCode, SliceQuantity.ToString(), ref sliceQuantityErrorMessage, ref sliceQuantityOutputMessage);
                if (!string.IsNullOrEmpty(sliceQuantityErrorMessage))
                {
                    isValid = false;
                    ErrorMessage = sliceQuantityErrorMessage;
                    return isValid;
                }
            }

            string CPCodeErroMsg = string.Empty, CPInfoMsg = string.Empty;
            cpBrokerCode = CPCode;
            strParticipantCode = SelectedClientType.ToString();
            bool isCPCodeValid = false;
            if (!string.IsNullOrWhiteSpace(OrderSliceScripCode))
            {
                // ValidateCPCode1 may rewrite the participant and CP codes; when it accepts and
                // the type is neither OWN nor CLIENT, the type becomes CLIENT with the returned CP
                // code.
                isCPCodeValid = Validations.ValidateCPCode1(OrderSliceScripCode, ref strParticipantCode, OrderType.STP_L.ToString(), ref cpBrokerCode, ref CPCodeErroMsg, ref CPInfoMsg, "ScripCode");
                if (isCPCodeValid && SelectedClientType != Common.Enumerations.Order.ClientTypes.OWN && SelectedClientType != Common.Enumerations.Order.ClientTypes.CLIENT)
                {
                    SelectedClientType = Common.Enumerations.Order.ClientTypes.CLIENT;
                    CPCode = cpBrokerCode;
                }
            }

            if (string.IsNullOrWhiteSpace(ScripCodeId))
            {
                ErrorMessage = "Please Enter the Valid ScripCode";
                isValid = false;
                orderSlicingView?.tbScripId.Focus();
                return isValid;
            }
            else if (!scripIdValidated)
            {
                ErrorMessage = supressError ? Errors.MSG_287 : "Please Enter the ScripCode in " + SelectedSegment.ToString();
                isValid = false;
                orderSlicingView?.tbScripId.Focus();
                return isValid;
            }
            else if (string.IsNullOrWhiteSpace(LastTradedPrice))
            {
                ErrorMessage = "Please enter the price";
                isValid = false;
                orderSlicingView?.tbPrice.Focus();
                return isValid;
            }
            else if (!string.IsNullOrWhiteSpace(LastTradedPrice) && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) == 0)
            {
                ErrorMessage = "Price Entered is very high, Maximum Quantity per Slice is 0";
                isValid = false;
                orderSlicingView?.tbPrice.Focus();
                return isValid;
            }
            else if (!string.IsNullOrWhiteSpace(priceErrorMessage))
            {
                ErrorMessage = priceErrorMessage;
                isValid = false;
                orderSlicingView?.tbPrice.Focus();
                return isValid;
            }
            else if (!(!string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0) || !string.IsNullOrWhiteSpace(Value) && Convert.ToDecimal(Value) <= decimal.Zero)
            {
                ErrorMessage = IsQuantity ? "Please Enter Quantity" : "Please Enter Value to check the Quantity";
                isValid = false;
                orderSlicingView?.tbInput.Focus();
                return isValid;
            }
            else if (!IsQuantity && string.IsNullOrWhiteSpace(Value))
            {
                ErrorMessage = "Please Enter Value";
                isValid = false;
                orderSlicingView?.tbInput.Focus();
                return isValid;
            }
            else if (string.IsNullOrWhiteSpace(ClientCodeId))
            {
                ErrorMessage = "Please Enter ClientID";
                isValid = false;
                orderSlicingView?.tbClientId.Focus();
                return isValid;
            }
            else if (!isCPCodeValid)
            {
                isValid = false;
                return isValid;
            }
            else if (MarketLot == null)
            {
                ErrorMessage = "Market Lot is not available for the Scrip";
                isValid = false;
                return isValid;
            }
            else if (CustomDisclosedQuantity == null)
            {
                ErrorMessage = "Please Enter Disclosed Quantity";
                isValid = false;
                orderSlicingView?.tbDisclosedQuantity.Focus();
                return isValid;
            }
            else if (CustomDisclosedQuantity <= 0)
            {
                ErrorMessage = "Disclosed quantity cannot be 0";
                isValid = false;
                orderSlicingView?.tbDisclosedQuantity.Focus();
                return isValid;
            }
            else if (!(CustomDisclosedQuantity >= 10 && CustomDisclosedQuantity <= 100))
            {
                ErrorMessage = "Enter Values between 10-100 Only.";
                isValid = false;
                orderSlicingView?.tbDisclosedQuantity.Focus();
                return isValid;
            }
            else if (SelectedOrderType == Common.Enumerations.OrderPriceType.Market && string.IsNullOrWhiteSpace(MarketProtection))
            {
                ErrorMessage = "Please Enter Market Protection";
                isValid = false;
                orderSlicingView?.tbMarketProtection.Focus();
                return isValid;
            }

            // Duration must be 1 to 59940 seconds (999 minutes). When it is empty, time-based
            // slicing is refused, and otherwise the interval (1 to 3600 seconds) or the max volume
            // (1 to 50) is range checked instead.
            if (!string.IsNullOrWhiteSpace(DurationInSeconds))
            {
                int duration = Convert.ToInt32(DurationInSeconds);
                if (duration == 0)
                {
                    ErrorMessage = "Duration cannot be 0";
                    isValid = false;
                    orderSlicingView?.tbDuration.Focus();
                    return isValid;
                }

                if (Convert.ToInt32(DurationInSeconds) > 59940)
                {
                    ErrorMessage = "Duration cannot exceed 59940 seconds";
                    isValid = false;
                    orderSlicingView?.tbDuration.Focus();
                    return isValid;
                }
            }
            else
            {
                if (string.IsNullOrWhiteSpace(DurationInSeconds) && IsTimeBasedTimer)
                {
                    ErrorMessage = "Please Enter Duration";
                    isValid = false;
                    orderSlicingView?.tbDuration.Focus();
                    return isValid;
                }

                if (!string.IsNullOrWhiteSpace(IntervalInSeconds))
                {
                    int interval = Convert.ToInt32(IntervalInSeconds);
                    if (interval == 0)
                    {
                        ErrorMessage = "Interval cannot be 0";
                        isValid = false;
                        orderSlicingView?.tbInterval.Focus();
                        return isValid;
                    }

                    if (interval < 0 || interval > 3600)
                    {
                        ErrorMessage = "Interval should be between 1 and 3600 seconds";
                        isValid = false;
                        orderSlicingView?.tbInterval.Focus();
                        return isValid;
                    }
                }
                else if (!string.IsNullOrWhiteSpace(MaxVolume))
                {
                    int volume = Convert.ToInt32(MaxVolume);
                    if (volume == 0)
                    {
                        ErrorMessage = "Max Volume cannot be 0";
                        isValid = false;
                        orderSlicingView?.tbMaxVolume.Focus();
                        return isValid;
                    }

                    if (volume < 0 || volume > 50)
                    {
                        ErrorMessage = "Max Volume should be between 1 and 50";
                        isValid = false;
                        orderSlicingView?.tbMaxVolume.Focus();
                        return isValid;
                    }
                }
            }

            // Manual by count: the count has to lie between MinimumNumberOfSlices and
            // MaximumNumberOfSlices. Manual by quantity: at most MaximumQuantityPerSlice and
            // Quantity, and at most 9999 slices.
            if (!IsAuto && IsManualSlice)
            {
                if (IsSlicing && string.IsNullOrEmpty(SliceCount))
                {
                    ErrorMessage = "Please Enter Slice Count";
                    isValid = false;
                    orderSlicingView?.tbSliceCount.Focus();
                    return isValid;
                }

                if (IsSlicing && !string.IsNullOrWhiteSpace(SliceCount) && Convert.ToInt32(SliceCount) <= 0)
                {
                    ErrorMessage = "Please Enter Valid Quantity";
                    isValid = false;
                    orderSlicingView?.tbSliceCount.Focus();
                    return isValid;
                }

                if (IsSlicing && !string.IsNullOrWhiteSpace(MinimumNumberOfSlices) && !string.IsNullOrWhiteSpace(SliceCount) && Convert.ToInt32(SliceCount) < Convert.ToInt32(MinimumNumberOfSlices))
                {
                    ErrorMessage = "Slice Count is Less than the Minimum Number of Slices";
                    isValid = false;
                    orderSlicingView?.tbSliceCount.Focus();
                    return isValid;
                }

                if (IsSlicing && !string.IsNullOrWhiteSpace(SliceCount) && !string.IsNullOrWhiteSpace(MaximumNumberOfSlices) && Convert.ToInt32(SliceCount) > Convert.ToInt32(MaximumNumberOfSlices))
                {
                    ErrorMessage = "Slice Count Exceeds the Maximum Number of Slices";
                    isValid = false;
                    orderSlicingView?.tbSliceCount.Focus();
                    return isValid;
                }
            }
            else if (!IsAuto && !IsManualSlice)
            {
                if (string.IsNullOrEmpty(SliceQuantity))
                {
                    ErrorMessage = "Please Enter Slice Quantity";
                    isValid = false;
                    orderSlicingView?.tbSliceQuantity.Focus();
                    return isValid;
                }

                if (!string.IsNullOrWhiteSpace(SliceQuantity) && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt32(SliceQuantity) > Convert.ToInt64(MaximumQuantityPerSlice))
                {
                    ErrorMessage = "Slice Quantity should be with in " + MaximumQuantityPerSlice;
                    isValid = false;
                    orderSlicingView?.tbSliceQuantity.Focus();
                    return isValid;
                }

                if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(SliceQuantity) && Convert.ToInt32(SliceQuantity) > Convert.ToInt32(Quantity))
                {
                    ErrorMessage = "Slice Quantity cannot be greater than the Quantity";
                    isValid = false;
                    orderSlicingView?.tbSliceQuantity.Focus();
                    return isValid;
                }

                if (maxSliceOrderPerc > 9999)
                {
                    ErrorMessage = "Entered Quantity exceeding for 9999" + " Increase Quantity";
                    isValid = false;
                    orderSlicingView?.tbSliceQuantity.Focus();
                    return isValid;
                }
            }

            if (IsInstituteInstruction && SelectedInstructionIdentifier != null && MainWindowVM.GetInstance.InstructionMemory.ContainsKey((int)SelectedInstructionIdentifier))
            {
                if (Convert.ToInt64(Quantity) > Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[(int)SelectedInstructionIdentifier].PendingQuantity))
                {
                    ErrorMessage = "Sliced Quantity can be greater than instruction Pending Quantity";
                    isValid = false;
                    return isValid;
                }
            }

            // Any BOW segment requires the client id to match that segment's CTCL id.
            if (!SelectedSegment.Equals(SegmentId.ZALVITRO.ToString()))
            {
                SliceValidation = string.Empty;
                Validations.ValidateBOWClientId(ClientCodeId, ref SliceValidation, ref outputMessage);
                if (SliceValidation != string.Empty)
                {
                    ErrorMessage = "Client ID " + SliceValidation + " Macth with " + SelectedSegment + " CTCL ID";
                    isValid = false;
                    return isValid;
                }
            }

            // Empty limits mean no price and lot have been applied yet; slicing stops without a
            // message.
            if (string.IsNullOrEmpty(MinimumNumberOfSlices) || string.IsNullOrEmpty(MaximumNumberOfSlices))
            {
                isValid = false;
                orderSlicingView?.tbPrice.Focus();
                return isValid;
            }

            // Automatic time-based slicing with an interval: the interval must be at least 20
            // seconds and the expected slice count must meet the same limits as a manual count.
            if (IsTimeBasedTimer && !string.IsNullOrEmpty(IntervalInSeconds) && IsAuto)
            {
                if (Convert.ToInt32(IntervalInSeconds) < 20)
                {
                    ErrorMessage = "Duration should be greater than Interval";
                    isValid = false;
                    return isValid;
                }

                if (Convert.ToInt32(getPossibleNumberOfSlicesInterval) > 9999)
                {
                    ErrorMessage = "Possible number of Slices exceeds the Maximum number of Slices";
                    isValid = false;
                    return isValid;
                }

                if (Convert.ToInt32(getPossibleNumberOfSlicesInterval) > Convert.ToInt32(Quantity))
                {
                    ErrorMessage = "Possible number of Slices exceeds the Entered Quantity";
                    isValid = false;
                    return isValid;
                }

                if (Convert.ToInt32(getPossibleNumberOfSlicesInterval) < Convert.ToInt32(MinimumNumberOfSlices))
                {
                    ErrorMessage = "Possible number of Slices is less than the Minimum number of Slices";
                    isValid = false;
                    return isValid;
                }

                if (Convert.ToInt32(getPossibleNumberOfSlicesInterval) > Convert.ToInt32(MaximumNumberOfSlices))
                {
                    ErrorMessage = "Possible number of Slices exceeds the Maximum number of Slices";
                    isValid = false;
                    return isValid;
                }
            }

            // A manual time-based plan spreads slices over the window, so an interval cannot be
            // combined with it.
            if (IsTimeBasedTimer && !IsAuto && !string.IsNullOrEmpty(IntervalInSeconds))
            {
                ErrorMessage = "Interval cannot be used with Manual slicing";
                isValid = false;
                return isValid;
            }

            NotifyPropertyChanged("ErrorMessage");
            return isValid;
        }

        /// <summary>
        /// The spacing arrives negative; when its size is below MinimumTimeSpan the plan is
        /// refused, so -15 seconds against 20 fails.
        /// </summary>
        public bool validateTimeSpan(TimeSpan timeSpan)
        {
            if (TimeSpan.Compare(MinimumTimeSpan, -timeSpan) == 1)
            {
                ErrorMessage = "Minimum Interval should be " + MinimumTimeSpan.ToString() + " but the Interval is " + (-timeSpan).ToString();
                return false;
            }

            return true;
        }

        /// <summary>
        /// Both texts must parse as dates; the start must not be earlier than now and the end must
        /// be after the start.
        /// </summary>
        public bool ValidateTime(string startTime, string stopTime)
        {
            if (string.IsNullOrEmpty(startTime))
            {
                ErrorMessage = "Please Enter Start Time";
                return false;
            }
            else if (string.IsNullOrEmpty(stopTime))
            {
                ErrorMessage = "Please Enter End Time";
                return false;
            }

            DateTime start = Convert.ToDateTime(startTime);
            DateTime stop = Convert.ToDateTime(stopTime);
            if (start < DateTime.Now)
            {
                ErrorMessage = "Could not Validate. Please try Again";
                return false;
            }
            else if (stop <= start)
            {
                ErrorMessage = "End Time should be greater than Start Time";
                return false;
            }

            return true;
        }

        /// <summary>
        /// Used by the best-five command. A non-numeric entry is resolved to a code stored in
        /// strScripCode; a numeric entry must map to a scrip id. Every failure shows MSG_306.
        /// </summary>
        private bool ValidateScripCode(string scripCodeId)
        {
            int scripMode = 0;
            if (string.IsNullOrEmpty(scripCodeId))
            {
                ErrorMessage = Errors.MSG_306;
                return false;
            }

            bool parsedValue = int.TryParse(scripCodeId, out scripMode);
            if (!parsedValue)
            {
                strScripCode = CommonFunctions.GetScripCodeFromScripID(scripCodeId).ToString();
                if (Convert.ToInt32(strScripCode) == 0)
                {
                    ErrorMessage = Errors.MSG_306;
                    return false;
                }
            }
            else
            {
                string scripCodeValue = CommonFunctions.GetScripId(Convert.ToInt64(scripCodeId), Errors.MSG_285);
                if (string.IsNullOrEmpty(scripCodeValue))
                {
                    ErrorMessage = Errors.MSG_306;
                    return false;
                }
            }
            return true;
        }

        #region Cascade Event

        /// <summary>
        /// Zeroes the plan and its messages so no old plan survives an input change.
        /// </summary>
        private void ClearSlicedCollection()
        {
            FullSlicedMessage = string.Empty;
            PartialSlicedMessage = string.Empty;
            DisplayIntervalMessage = string.Empty;
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;
        }

        /// <summary>
        /// To get the user parameters from the settings window
        /// </summary>
        private void SettingValue()
        {
            // 999 lakhs gives 99900000.
            maxValue_su = maxValue * 100000;
        }

        /// <summary>
        /// Price handler: validates the price for the scrip, stores it in orderPrice and recomputes
        /// the limits, then reruns QuantityChanged or ValueChanged for the active input mode so the
        /// other field follows the new price. A failed check shows the helper's message, with
        /// MSG_030 replaced by MSG_117.
        /// </summary>
        private void LastTradedPriceChanged()
        {
            if (IsInitialLoad)
            {
                return;
            }

            if (string.IsNullOrWhiteSpace(LastTradedPrice))
            {
                return;
            }

            MinimumNumberOfSlices = string.Empty;
            MaximumNumberOfSlices = string.Empty;
            MaximumQuantityPerSlice = string.Empty;

            ClearSlicedCollection();
            ErrorMessage = string.Empty;
            isOCOErrorMessage = string.Empty;
            isOCOOutputMessage = string.Empty;

            if (!string.IsNullOrWhiteSpace(ScripCodeId) || !string.IsNullOrWhiteSpace(OrderSliceScripCode))
            {
                Validations.ValidatePrice1(Convert.ToString(OrderSliceScripCode), LastTradedPrice.ToString(), ref isOCOErrorMessage, ref isOCOOutputMessage, 'R');
                if (string.IsNullOrWhiteSpace(isOCOErrorMessage))
                {
                    orderPrice = Convert.ToDecimal(LastTradedPrice);
                    DisplayMaximusnQtyAndMaxNumberOfSlices();

                    if (LastTradedPrice != null && orderPrice != null && orderPrice > 0 && (!string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0 || Value != null && Convert.ToDecimal(Value) > decimal.Zero))
                    {
                        // To recalculate the Quantigy or Value if price changed
                        if (IsQuantity && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0)
                        {
                            QuantityChanged();
                        }
                        else if (!IsQuantity && Value != null && Convert.ToDecimal(Value) > decimal.Zero)
                        {
                            ValueChanged();
                        }
                    }
                }
                else
                {
                    if (isOCOErrorMessage == Errors.MSG_030)
                    {
                        isOCOErrorMessage = Errors.MSG_117;
                    }
                    ErrorMessage = isOCOErrorMessage;

                }
            }
        }

        /// <summary>
        /// Normal automatic plan: full slices of MaximumQuantityPerSlice plus one slice for the
        /// rest. Example: 2500 with 1000 per slice gives 2 of 1000 and 1 of 500; 500 alone gives a
        /// single slice of 500 held in the second group.
        /// </summary>
        public void AutoSlicing()
        {
            ClearSlicedCollection();
            SettingValue();
            DisplayMaximusnQtyAndMaxNumberOfSlices();

            if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt64(MaximumQuantityPerSlice) > 0 && orderPrice > 0 && maxValue_su > 0 && MarketLot.Value > 0)
            {
                long totalQuantity = Convert.ToInt32(Quantity);
                int fullSlices = Convert.ToInt32(Math.Floor(totalQuantity / Convert.ToDecimal(MaximumQuantityPerSlice)));
                int remainder = Convert.ToInt32(totalQuantity % Convert.ToInt64(MaximumQuantityPerSlice));

                if (remainder != 0)
                {
                    if (fullSlices == 0)
                    {
                        FullSlicedMessage = 1.ToString() + " Slice of " + remainder.ToString() + " each";
                        maxSliceOrderCompl = 1;
                        disclosedQty = remainder;
                    }
                    else
                    {
                        FullSlicedMessage = fullSlices.ToString() + " Slice of " + MaximumQuantityPerSlice + " each";
                        PartialSlicedMessage = 1.ToString() + " Slice of " + remainder.ToString() + " each";
                        maxSliceOrder = fullSlices;
                        max_Turnover = Convert.ToInt64(MaximumQuantityPerSlice);
                        maxSliceOrderCompl = 1;
                        disclosedQty = remainder;
                    }
                }
                else
                {
                    FullSlicedMessage = fullSlices.ToString() + " Slice of " + MaximumQuantityPerSlice + " each";
                    PartialSlicedMessage = string.Empty;
                    maxSliceOrder = fullSlices;
                    max_Turnover = Convert.ToInt64(MaximumQuantityPerSlice);
                    maxSliceOrderCompl = 0;
                    disclosedQty = 0;
                }
            }
        }

        #region SliceQuantity
        /// <summary>
        /// Manual per-slice-quantity handler: slice total is Quantity / SliceQuantity rounded up
        /// and capped at 9999. Example: 1050 by 100 gives 10 slices of 100 and 1 of 50.
        /// </summary>
        private void SliceQuantityChanged()
        {
            if (IsInitialLoad)
            {
                return;
            }

            // False means a count-based plan was just built, so this pass is skipped and the flag
            // set back to true.
            if (sliceCountUpgrade)
            {
                if (SliceQuantity != null)
                {
                    ErrorMessage = string.Empty;
                    DisplayIntervalMessage = string.Empty;
                    FullSlicedMessage = string.Empty;
                    PartialSlicedMessage = string.Empty;

                    ValidationsOnButtonClick();
                    isOCOErrorMessage = string.Empty;
                    isOCOOutputMessage = string.Empty;

                    Validations.ValidateQuantity1(Convert.ToString(OrderSliceScripCode), SliceQuantity.ToString(), ref isOCOErrorMessage, ref isOCOOutputMessage);
                    if (string.IsNullOrWhiteSpace(isOCOErrorMessage))
                    {
                        if (!string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(SliceQuantity) && Convert.ToInt32(SliceQuantity) > 0 && !string.IsNullOrWhiteSpace(Quantity) && Convert.ToInt32(Quantity) > 0)
                        {
                            Validations.ValidateQuantity1(Convert.ToString(OrderSliceScripCode), SliceQuantity.ToString(), ref isOCOErrorMessage, ref isOCOOutputMessage);
                            if (string.IsNullOrWhiteSpace(isOCOErrorMessage))
                            {
                                if (!string.IsNullOrWhiteSpace(SliceQuantity) && !string.IsNullOrWhiteSpace(MaximumQuantityPerSlice) && Convert.ToInt32(SliceQuantity) > Convert.ToInt64(MaximumQuantityPerSlice))
                                {
                                    ErrorMessage = "Slice Quantity should be with in " + Convert.ToInt64(MaximumQuantityPerSlice);
                                    NotifyPropertyChanged("ErrorMessage");
                                    return;
                                }

                                maxSliceOrderPerc = 0;
                                int second_quantity1 = Convert.ToInt32(SliceQuantity);
                                int third_quantity1 = Convert.ToInt32(Quantity);
                                maxSliceOrderPerc = third_quantity1 / second_quantity1;
                                if (maxSliceOrderPerc > 9999)
                                {
                                    ErrorMessage = "Entered Quantity exceeding for 9999" + " Increase Quantity";
                                    maxSliceOrder = 0;
                                    max_Turnover = 0;
                                    maxSliceOrderCompl = 0;
                                    disclosedQty = 0;
                                    FullSlicedMessage = string.Empty;
                                    PartialSlicedMessage = string.Empty;
                                    DisplayIntervalMessage = string.Empty;
                                    return;
                                }

                                int rem = third_quantity1 % second_quantity1;
                                int getval = maxSliceOrderPerc;
                                if (rem != 0) maxSliceOrderPerc = maxSliceOrderPerc + 1;

                                QtyValForSliceCount(getval, maxSliceOrderPerc, rem, second_quantity1);
                            }
                            else
                            {
                                ErrorMessage = isOCOErrorMessage;
                                NotifyPropertyChanged("ErrorMessage");
                                return;
                            }
                        }
                        else
                        {
                            if (!string.IsNullOrWhiteSpace(SliceQuantity) && Convert.ToInt32(SliceQuantity) <= 0)
                            {
                                ErrorMessage = "Please Enter Valid Quantity";
                                orderSlicingView?.tbSliceQuantity.Focus();
                                return;
                            }

                        }
                    }
                    else
                    {
                        ErrorMessage = isOCOErrorMessage;
                        return;
                    }
                }
            }

            sliceCountUpgrade = true;
        }

        #endregion SliceQuantity

        #region SliceCount
        /// <summary>
        /// Manual slice-count handler: checks the count against 9999, the quantity and the slice
        /// limits, then splits Quantity into lot-sized slices. Example: 1050 in 10 slices with lot
        /// 10 gives 100 each and 50 left, which is 5 lots, so 5 slices of 110 and 5 of 100.
        /// </summary>
        private void SliceCountChanged()
        {
            if (IsInitialLoad)
            {
                return;
            }

            if (slicequantityUpgrade)
            {

                ErrorMessage = string.Empty;
                FullSlicedMessage = string.Empty;
                PartialSlicedMessage = string.Empty;
                DisplayIntervalMessage = string.Empty;

                ValidationsOnButtonClick();
                if (!string.IsNullOrWhiteSpace(Quantity) && !string.IsNullOrWhiteSpace(OrderSliceScripCode) && !string.IsNullOrWhiteSpace(SliceCount) && Convert.ToInt32(SliceCount) > 0
                && !string.IsNullOrWhiteSpace(MinimumNumberOfSlices) && Convert.ToInt32(MinimumNumberOfSlices) > 0)
                {
                    if (Convert.ToInt32(SliceCount) > 9999)
                    {
                        ErrorMessage = "Resultant Slices cannot go beyond 9999 !";
                        return;
                    }
                    else if (Convert.ToInt32(SliceCount) > Convert.ToInt32(Quantity))
                    {
                        ErrorMessage = "Slice Count Exceeds the Entered Quantity";
                        return;
                    }
                    else if (Convert.ToInt32(SliceCount) < Convert.ToInt32(MinimumNumberOfSlices))
                    {
                        ErrorMessage = "Slice Count is Less than the Minimum Number of Slices";
                        return;
                    }
                    else if (Convert.ToInt32(SliceCount) > Convert.ToInt32(MaximumNumberOfSlices))
                    {
                        ErrorMessage = "Slice Count Exceeds the Maximum Number of Slices";
                        return;
                    }
                    else
                    {
                        long possibleSliceQuantity = Convert.ToInt32(Quantity) / Convert.ToInt32(SliceCount);

                        if (possibleSliceQuantity > Convert.ToInt64(MaximumQuantityPerSlice))
                        {
                            possibleSliceQuantity = Convert.ToInt64(MaximumQuantityPerSlice);
                        }

                        if (possibleSliceQuantity % MarketLot.Value != 0)
                        {
                            possibleSliceQuantity = possibleSliceQuantity - (possibleSliceQuantity % MarketLot.Value);
                        }

                        long SecondSliceQuantity = Convert.ToInt32(Quantity) - (possibleSliceQuantity * Convert.ToInt32(SliceCount));

                        if (SecondSliceQuantity % MarketLot.Value != 0)
                        {
                            ErrorMessage = "20 sec interval not possible";
                            return;
                        }

                        if (Convert.ToInt32(SliceCount) == 9999 && Convert.ToInt32(MinimumNumberOfSlices) == 9999 && Convert.ToInt32(MaximumNumberOfSlices) == 9999)
                        {
                            FullQtyForSliceCount(possibleSliceQuantity);
                        }
                        else
                        {
                            if (SecondSliceQuantity != 0)
                            {
                                SecondSliceQuantity = SecondSliceQuantity / MarketLot.Value;
                                FullPartialQtyForSliceCount(SecondSliceQuantity, possibleSliceQuantity, MarketLot.Value);
                            }
                            else
                            {
                                FullQtyForSliceCount(possibleSliceQuantity);
                            }
                        }
                    }
                }
                else
                {
                    if (!string.IsNullOrWhiteSpace(SliceCount) && Convert.ToInt32(SliceCount) == 0)
                    {
                        ErrorMessage = "Please Enter Valid Quantity";
                        orderSlicingView?.tbSliceCount.Focus();
                        return;
                    }

                }
            }

            slicequantityUpgrade = true;
        }

        /// <summary>
        /// One-group plan: SliceCount slices of the given quantity and no second group; the next
        /// SliceQuantityChanged pass is skipped.
        /// </summary>
        private void FullQtyForSliceCount(long possibleSliceQuantity)
        {
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;

            FullSlicedMessage = SliceCount + " Slice of " + possibleSliceQuantity.ToString() + " each";
            PartialSlicedMessage = string.Empty;

            maxSliceOrder = Convert.ToInt32(SliceCount);
            max_Turnover = Convert.ToInt32(possibleSliceQuantity);

            sliceCountUpgrade = false;
        }

        /// <summary>
        /// Same one-group plan with the slice count passed in, used by the interval plan.
        /// </summary>
        private void FullQtyForSliceCount(int SliceCount, long possibleSliceQuantity)
        {
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;

            FullSlicedMessage = SliceCount + " Slice of " + possibleSliceQuantity.ToString() + " each";
            PartialSlicedMessage = string.Empty;

            maxSliceOrder = Convert.ToInt32(SliceCount);
            max_Turnover = Convert.ToInt32(possibleSliceQuantity);

            sliceCountUpgrade = false;
        }

        /// <summary>
        /// Plan where possibleNumberOfSlices slices carry one extra lot: those form the first group
        /// (quantity plus one lot) and the remaining slices the second group (quantity).
        /// </summary>
        private void FullPartialQtyForSliceCount(long possibleNumberOfSlices, long possibleSliceQuantity, int marketLot, int totalNumberOfSlices)
        {
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;

            int FullSliceCount = Convert.ToInt32(totalNumberOfSlices) - Convert.ToInt32(possibleNumberOfSlices);
            FullSlicedMessage = FullSliceCount + " Slice of " + possibleSliceQuantity.ToString() + " each";
            long PartialSliceQty = possibleSliceQuantity + marketLot;
            PartialSlicedMessage = (Convert.ToInt32(totalNumberOfSlices) - FullSliceCount) + " Slice of " + PartialSliceQty + " each";
            maxSliceOrderCompl = FullSliceCount;
            disclosedQty = Convert.ToInt32(possibleSliceQuantity);
            maxSliceOrder = Convert.ToInt32(possibleNumberOfSlices);
            max_Turnover = Convert.ToInt32(PartialSliceQty);

            sliceCountUpgrade = false;
        }

        /// <summary>
        /// Same split as above, with the total taken from SliceCount.
        /// </summary>
        private void FullPartialQtyForSliceCount(long possibleNumberOfSlices, long possibleSliceQuantity, int marketLot)
        {
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;


            int FullSliceCount = Convert.ToInt32(SliceCount) - Convert.ToInt32(possibleNumberOfSlices);
            FullSlicedMessage = FullSliceCount + " Slice of " + possibleSliceQuantity.ToString() + " each";
            long PartialSliceQty = possibleSliceQuantity + (long)marketLot;
            PartialSlicedMessage = (Convert.ToInt32(SliceCount) - FullSliceCount) + " Slice of " + PartialSliceQty + " each";
            maxSliceOrderCompl = FullSliceCount;
            disclosedQty = Convert.ToInt32(possibleSliceQuantity);
            maxSliceOrder = Convert.ToInt32(possibleNumberOfSlices);
            max_Turnover = Convert.ToInt32(PartialSliceQty);

            sliceCountUpgrade = false;
        }

        /// <summary>
        /// Builds the per-slice-quantity plan: second_quantity full slices of size second, then
        /// maxQuantity - second_quantity slices holding the remainder rem; with no remainder only
        /// the full slices. The next SliceCount pass is skipped.
        /// </summary>
        private void QtyValForSliceCount(int second_quantity, int maxQuantity, int rem, int second)
        {
            maxSliceOrder = 0;
            max_Turnover = 0;
            maxSliceOrderCompl = 0;
            disclosedQty = 0;

            FullSlicedMessage = string.Empty;
            PartialSlicedMessage = string.Empty;
            DisplayIntervalMessage = string.Empty;

            if (rem == 0)
            {
                FullSlicedMessage = maxQuantity.ToString() + " Slice of " + second.ToString() + " each";
                maxSliceOrder = maxQuantity;
                max_Turnover = second;
                slicequantityUpgrade = false;

            }
            else
            {
                int val = maxQuantity - second_quantity;

                FullSlicedMessage = second_quantity.ToString() + " Slice of " + second.ToString() + " each";
                PartialSlicedMessage = val.ToString() + " Slice of " + rem.ToString() +
                    " each";

                maxSliceOrder = second_quantity;
                max_Turnover = second;
                maxSliceOrderCompl = val;
                disclosedQty = rem;

                slicequantityUpgrade = false;
            }
        }
        #endregion SliceCount

        #endregion Cascade Event

        #region BestFive

        /// <summary>
        /// Opens the best five window for the scrip after checking the entry, the user's own scrip
        /// block and the segment login; an open window is reused.
        /// </summary>
        private void OpenBestFive(object parameter)
        {
            if (this.ValidateScripCode(ScripCodeId))
            {
                if (!string.IsNullOrWhiteSpace(strScripCode))
                {

                    long scripCode;
                    if (Convert.ToInt32(strScripCode) > 0)
                    {
                        scripCode = Convert.ToInt32(strScripCode);
                        // A true result from the block check stops here.
                        if (CommonFunctions.GetStatusForScripBlockByUser(scripCode, 1))
                        {
                            return;
                        }
                    }
                    if (!(Convert.ToInt32(strScripCode) > 0))
                    {
                        ErrorMessage = Errors.MSG_828;
                        return;
                    }

                    string isLoggedInError = string.Empty, SegmentNames = string.Empty;

                    Validations.ValidateSegLoginForOrders1(strScripCode, ref isLoggedInError, ref SegmentNames, false);
                    if (string.IsNullOrWhiteSpace(isLoggedInError))
                    {
                        orderSlicingView = Application.Current.Windows.OfType<OrderSlicingView>().FirstOrDefault();
                        if (orderSlicingView != null)
                        {
                            CommonFunctions.RemoveFromWindowsDict(orderSlicingView?.Name);
                            CommonFunctions.AddInWindowsDict(orderSlicingView);
                        }
                        CommonFunctions.CallBestFiveUsingScripCode(Convert.ToInt32(strScripCode));
                        BestFiveVM.MemberQueryBF();

                        BestFiveMarketPicture bestFive = Application.Current.Windows.OfType<BestFiveMarketPicture>().FirstOrDefault();
                        if (bestFive != null)
                        {
                            bestFive.Owner = Application.Current.MainWindow;
                            bestFive.Activate();
                            bestFive.Show();
                        }
                        else
                        {
                            bestFive = new BestFiveMarketPicture();
                            bestFive.Activate();
                            bestFive.Owner = Application.Current.MainWindow;
                            bestFive.Activate();
                            bestFive.Show();
                        }


                    }
                    else
                    {
                        ErrorMessage = isLoggedInError;
                        NotifyPropertyChanged("ErrorMessage");
                    }
                }
                else
                {
                    ErrorMessage = Errors.MSG_306;
                }
            }
        }

        #endregion BestFive

        /// <summary>
        /// BOW NSE and BOW ZALVITRO orders go through the BOW request path.
        /// </summary>
        private void DeriveBowSegment(OrderModel orderSliceModel)
        {
            // Called at send time for normal slices and at store time for time-based ones, so the
            // segment selected at that moment decides the path.
            if (SelectedSegment == SegmentId.BOWNSE.ToString() || SelectedSegment == SegmentId.BOWBSE.ToString())
            {
                orderSliceModel.IsBOWOrder = true;
            }
            else
            {
                orderSliceModel.IsBOWOrder = false;
            }
        }
        #endregion global variables and constructor
    }
}
