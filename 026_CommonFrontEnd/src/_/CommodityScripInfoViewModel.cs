/*
 * Backs a scrip information window for commodity contracts. Each contract attribute, a caption for
 * it and several visibility strings are exposed as properties that raise PropertyChanged on every
 * set. One shared instance comes from GetInstance, whose constructor finds an open ScripInfo3
 * window, connects a DataAccessLayer and loads a local master into a dictionary through
 * SetValuesSERVER. SetValues fills the properties from the ZALVITRO commodity dictionaries in
 * MasterSharedMemory, and SetValuesNSE fills them from that local master. Both first call
 * NonZALVITROData so values left by the previous scrip are cleared. Escape hides the window and
 * hands focus back to its owner and the main window.
 */
#pragma warning disable 1591
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using Finisar.SQLite;
using System.Linq;
using CommonFrontEnd.Model;

namespace 슥
{
    /// <summary>
    /// A stateful view model whose static fields are shared by every instance; each construction
    /// replaces the data access layer, the local master and the window reference.
    /// </summary>
    internal class CommodityScripInfoViewModel : INotifyPropertyChanged
    {
        #region Variables
        /// <summary>
        /// Replaced by every constructor call; SetValuesSERVER opens and closes connection 0 on it.
        /// </summary>
        public static DataAccessLayer objDataAccessLayer;
        /// <summary>
        /// Local master keyed by scrip code, rebuilt by SetValuesSERVER and read by SetValuesNSE;
        /// the new dictionary is assigned before any row is read, so a failed load leaves only the
        /// rows read up to the failure.
        /// </summary>
        public static Dictionary<long, ScripHelpZALVITROModel> objCommodityMaster;
        private string _ProductType;
        private string _Asset;
        private string _Expiry;
        private string _StrikePrice;
        private string _OptionType;
        private string _Scripcode;
        private string _ContractName;
        private string _AssetGroup;
        private int _Quoteqty;
        private string _QuoteUnit;
        private int _TradableLot;
        private string _TradingUnit;
        private string _TickSize;
        private string _ScripDescription;
        private string _TenderStartDate;
        private string _TenderEndDate;
        private int _DeliveryMechanism;
        private int _DeliveryWeight;
        private string _DeliveryUnit;
        private string _SpreadContractLeg1;
        private string _SpreadContractLeg2;
        private int _CapacityGroupID;
        private int _AllowedDeviationQTY;
        private string _Multiplier;
        private int _BasePrice;
        private string _AssetDescription;
        private string _DeliveryStartDate;
        private string _DeliveryEndDate;
        /// <summary>
        /// The leg tokens are set by SetValues and SetValuesCO but are not cleared by
        /// NonZALVITROData, so they carry over between scrips until overwritten.
        /// </summary>
        private long _ContractTokenNum_Leg1;
        private long _ContractTokenNum_Leg2;
        private long _NTAScripCode;
        private int _StrategyId;
        private int _NoofLegsinStrategy;
        private string _Eligibility;
        private string _SPDVisible;
        private string _COVisible;
        private string _AllowDeviationVisible;
        private string _TradableLotVisible;
        private string _DeliveryUnitVisible;
        private string _ProductSymbolVisible;
        private string _CapacityGroupIDVisible;
        private string _ProductTypeLable;
        private string _AssetLable;
        private string _ContractNameLable;
        private string _ExpiryLable;
        private string _OptionTypeLable;
        private string _ScripCodeLable;
        private string _AssetGroupLable;
        private string _StrikePriceLabel;
        private string _TenderstartdateLable;
        private string _TenderenddateLable;
        private string _ScripdescriptionLable;
        private string _DeliverymechanismLable;
        private string _MultiplierLable;
        private string _QuoteQtyLabel;
        private string _QuoteUnitLabel;
        private string _DeliveryWeightLable;
        /// <summary>
        /// Holds the first ScripInfo3 among the application's open windows at construction time, or
        /// null if none was open then; CloseWindow looks it up again before using it.
        /// </summary>
        private static ScripInfo3 objScripInfo;
        private RelayCommand _myLocationChanged;
        private RelayCommand _closeOnEscape;
        /// <summary>
        /// Created lazily by GetInstance on first access and then kept for the life of the process.
        /// </summary>
        private static CommodityScripInfoViewModel _instance;
        #endregion
        #region Properties 
        /// <summary>
        /// Every property below follows one pattern: store the value, then raise PropertyChanged
        /// with a name taken from b.wn. There is no equality check, so bound controls are notified
        /// even when the new value equals the old one.
        /// </summary>
        public string ProductType
        {
            get { return this._ProductType; }
            set
            {
                this._ProductType = value;
                OnPropertyChanged(b.wn.쌚());
            }
        }

        public string Asset
        {
            get { return this._Asset; }
            set
            {
                this._Asset = value;
                OnPropertyChanged(b.wn.싁슪());
            }
        }

        public string Expiry
        {
            get { return this._Expiry; }
            set
            {
                this._Expiry = value;
                OnPropertyChanged(b.wn.싁싴());
            }
        }

        public string StrikePrice
        {
            get { return this._StrikePrice; }
            set
            {
                this._StrikePrice = value;
                OnPropertyChanged(b.wn.싁());
            }
        }

        public string OptionType
        {
            get { return this._OptionType; }
            set
            {
                this._OptionType = value;
                OnPropertyChanged(b.wn.싎());
            }
        }

        public string Scripcode
        {
            get { return this._Scripcode; }
            set
            {
                this._Scripcode = value;
                OnPropertyChanged(b.wn.슴싘());
            }
        }

        public string ContractName
        {
            get { return this._ContractName; }
            set
            {
                this._ContractName = value;
                OnPropertyChanged(b.wn.슴슺());
            }
        }

        public string AssetGroup
        {
            get { return this._AssetGroup; }
            set
            {
                this._AssetGroup = value;
                OnPropertyChanged(b.wn.싁쌄());
            }
        }

        /// <summary>
        /// Quoteqty is an int, so SetValuesNSE converts the master's text with Convert.ToInt32, and
        /// non-numeric text throws there.
        /// </summary>
        public int Quoteqty
        {
            get { return this._Quoteqty; }
            set
            {
                this._Quoteqty = value;
                OnPropertyChanged(b.wn.슴쌁());
            }
        }

        public string QuoteUnit
        {
            get { return this._QuoteUnit; }
            set
            {
                this._QuoteUnit = value;
                OnPropertyChanged(b.wn.싁싗());
            }
        }

        public int TradableLot
        {
            get { return this._TradableLot; }
            set
            {
                this._TradableLot = value;
                OnPropertyChanged(b.wn.싁싮());
            }
        }

        public string TradingUnit
        {
            get { return this._TradingUnit; }
            set
            {
                this._TradingUnit = value;
                OnPropertyChanged(b.wn.싏());
            }
        }

        public string TickSize
        {
            get { return this._TickSize; }
            set
            {
                this._TickSize = value;
                OnPropertyChanged(b.wn.슴());
            }
        }

        public string ScripDescription
        {
            get { return this._ScripDescription; }
            set
            {
                this._ScripDescription = value;
                OnPropertyChanged(b.wn.슴싊());
            }
        }

        /// <summary>
        /// Dates are kept as preformatted strings; SetValues leaves them empty when the formatted
        /// source date equals a fixed b.wn constant.
        /// </summary>
        public string TenderStartDate
        {
            get { return this._TenderStartDate; }
            set
            {
                this._TenderStartDate = value;
                OnPropertyChanged(b.wn.슴심());
            }
        }

        public string TenderEndDate
        {
            get { return this._TenderEndDate; }
            set
            {
                this._TenderEndDate = value;
                OnPropertyChanged(b.wn.슴싽());
            }
        }

        public string DeliveryStartDate
        {
            get { return this._DeliveryStartDate; }
            set
            {
                this._DeliveryStartDate = value;
                OnPropertyChanged(b.wn.슴슮());
            }
        }

        public string DeliveryEndDate
        {
            get { return this._DeliveryEndDate; }
            set
            {
                this._DeliveryEndDate = value;
                OnPropertyChanged(b.wn.슴쌕());
            }
        }

        public int DeliveryMechanism
        {
            get { return this._DeliveryMechanism; }
            set
            {
                this._DeliveryMechanism = value;
                OnPropertyChanged(b.wn.싁쌞());
            }
        }

        public int DeliveryWeight
        {
            get { return this._DeliveryWeight; }
            set
            {
                this._DeliveryWeight = value;
                OnPropertyChanged(b.wn.싁쌕());
            }
        }

        public string DeliveryUnit
        {
            get { return this._DeliveryUnit; }
            set
            {
                this._DeliveryUnit = value;
                OnPropertyChanged(b.wn.싁슨());
            }
        }

        public string SpreadContractLeg1
        {
            get { return this._SpreadContractLeg1; }
            set
            {
                this._SpreadContractLeg1 = value;
                OnPropertyChanged(b.wn.슴슨());
            }
        }

        public string SpreadContractLeg2
        {
            get { return this._SpreadContractLeg2; }
            set
            {
                this._SpreadContractLeg2 = value;
                OnPropertyChanged(b.wn.슴쌃());
            }
        }

        public int CapacityGroupID
        {
            get { return this._CapacityGroupID; }
            set
            {
                this._CapacityGroupID = value;
                OnPropertyChanged(b.wn.싡싟());
            }
        }

        public int AllowedDeviationQTY
        {
            get { return this._AllowedDeviationQTY; }
            set
            {
                this._AllowedDeviationQTY = value;
                OnPropertyChanged(b.wn.슴쌆());
            }
        }

        /// <summary>
        /// Multiplier is a string because SetValues fills it with Convert.ToString of a value read
        /// from objScripMasterDictAll.
        /// </summary>
        public string Multiplier
        {
            get { return this._Multiplier; }
            set
            {
                this._Multiplier = value;
                OnPropertyChanged(b.wn.스());
            }
        }

        public int BasePrice
        {
            get { return this._BasePrice; }
            set
            {
                this._BasePrice = value;
                OnPropertyChanged(b.wn.싡쌢());
            }
        }

        public string AssetDescription
        {
            get { return this._AssetDescription; }
            set
            {
                this._AssetDescription = value;
                OnPropertyChanged(b.wn.싁싃());
            }
        }

        public long ContractTokenNum_Leg1
        {
            get { return this._ContractTokenNum_Leg1; }
            set
            {
                this._ContractTokenNum_Leg1 = value;
                OnPropertyChanged(b.wn.싉식());
            }
        }

        public long ContractTokenNum_Leg2
        {
            get { return this._ContractTokenNum_Leg2; }
            set
            {
                this._ContractTokenNum_Leg2 = value;
                OnPropertyChanged(b.wn.싉싣());
            }
        }

        /// <summary>
        /// NTAScripCode, StrategyId and NoofLegsinStrategy are set only by SetValuesCO, and nothing
        /// in this class clears them.
        /// </summary>
        public long NTAScripCode
        {
            get { return this._NTAScripCode; }
            set
            {
                this._NTAScripCode = value;
                OnPropertyChanged(b.wn.싉싈());
            }
        }

        public int StrategyId
        {
            get { return this._StrategyId; }
            set
            {
                this._StrategyId = value;
                OnPropertyChanged(b.wn.슴싏());
            }
        }

        public int NoofLegsinStrategy
        {
            get { return this._NoofLegsinStrategy; }
            set
            {
                this._NoofLegsinStrategy = value;
                OnPropertyChanged(b.wn.싉싩());
            }
        }

        /// <summary>
        /// Eligibility is emptied by SetValues for each ZALVITRO scrip it fills, and is set from
        /// the spread dictionary by SetValuesCO.
        /// </summary>
        public string Eligibility
        {
            get { return this._Eligibility; }
            set
            {
                this._Eligibility = value;
                OnPropertyChanged(b.wn.싉싘());
            }
        }



        /// <summary>
        /// The visibility properties are strings rather than booleans. SetValues and SetValuesNSE
        /// assign them from b.wn constants, and the two methods use different constants for all of
        /// them except SPDVisible.
        /// </summary>
        public string SPDVisible
        {
            get { return this._SPDVisible; }
            set
            {
                this._SPDVisible = value;
                OnPropertyChanged(b.wn.슴싙());
            }
        }

        public string COVisible
        {
            get { return this._COVisible; }
            set
            {
                this._COVisible = value;
                OnPropertyChanged(b.wn.슴쌞());
            }
        }

        public string AllowDeviationVisible
        {
            get { return this._AllowDeviationVisible; }
            set
            {
                this._AllowDeviationVisible = value;
                OnPropertyChanged(b.wn.슴싆());
            }
        }


        public string TradableLotVisible
        {
            get { return this._TradableLotVisible; }
            set
            {
                this._TradableLotVisible = value;
                OnPropertyChanged(b.wn.슴싪());
            }
        }

        public string DeliveryUnitVisible
        {
            get { return this._DeliveryUnitVisible; }
            set
            {
                this._DeliveryUnitVisible = value;
                OnPropertyChanged(b.wn.슴쌗());
            }
        }

        public string ProductSymbolVisible
        {
            get { return this._ProductSymbolVisible; }
            set
            {
                this._ProductSymbolVisible = value;
                OnPropertyChanged(b.wn.슴싇());
            }
        }

        public string CapacityGroupIDVisible
        {
            get { return this._CapacityGroupIDVisible; }
            set
            {
                this._CapacityGroupIDVisible = value;
                OnPropertyChanged(b.wn.슴슳());
            }
        }

        /// <summary>
        /// Captions are reassigned on every SetValues or SetValuesNSE call, so one text box can
        /// mean something different per segment; SetValuesNSE relies on this when it places
        /// differently named master fields into the same properties.
        /// </summary>
        public string ProductTypeLable
        {
            get { return this._ProductTypeLable; }
            set
            {
                this._ProductTypeLable = value;
                OnPropertyChanged(b.wn.슴싕());
            }
        }

        public string AssetLable
        {
            get { return this._AssetLable; }
            set
            {
                this._AssetLable = value;
                OnPropertyChanged(b.wn.슴싅());
            }
        }

        public string ContractNameLable
        {
            get { return this._ContractNameLable; }
            set
            {
                this._ContractNameLable = value;
                OnPropertyChanged(b.wn.슴슬());
            }
        }

        public string ExpiryLable
        {
            get { return this._ExpiryLable; }
            set
            {
                this._ExpiryLable = value;
                OnPropertyChanged(b.wn.슴싱());
            }
        }

        public string OptionTypeLable
        {
            get { return this._OptionTypeLable; }
            set
            {
                this._OptionTypeLable = value;
                OnPropertyChanged(b.wn.슴싳());
            }
        }

        public string ScripCodeLable
        {
            get { return this._ScripCodeLable; }
            set
            {
                this._ScripCodeLable = value;
                OnPropertyChanged(b.wn.슴슦());
            }
        }

        public string AssetGroupLable
        {
            get { return this._AssetGroupLable; }
            set
            {
                this._AssetGroupLable = value;
                OnPropertyChanged(b.wn.슴싺());
            }
        }

        public string StrikePriceLabel
        {
            get { return this._StrikePriceLabel; }
            set
            {
                this._StrikePriceLabel = value;
                OnPropertyChanged(b.wn.슴싋());
            }
        }

        public string TenderstartdateLable
        {
            get { return this._TenderstartdateLable; }
            set
            {
                this._TenderstartdateLable = value;
                OnPropertyChanged(b.wn.슴싨());
            }
        }

        public string TenderenddateLable
        {
            get { return this._TenderenddateLable; }
            set
            {
                this._TenderenddateLable = value;
                OnPropertyChanged(b.wn.슴싻());
            }
        }

        public string ScripdescriptionLable
        {
            get { return this._ScripdescriptionLable; }
            set
            {
                this._ScripdescriptionLable = value;
                OnPropertyChanged(b.wn.슴쌡());
            }
        }

        public string DeliverymechanismLable
        {
            get { return this._DeliverymechanismLable; }
            set
            {
                this._DeliverymechanismLable = value;
                OnPropertyChanged(b.wn.슴싶());
            }
        }

        public string MultiplierLable
        {
            get { return this._MultiplierLable; }
            set
            {
                this._MultiplierLable = value;
                OnPropertyChanged(b.wn.슴슫());
            }
        }

        public string QuoteQtyLabel
        {
            get { return this._QuoteQtyLabel; }
            set
            {
                this._QuoteQtyLabel = value;
                OnPropertyChanged(b.wn.슴슯());
            }
        }

        public string QuoteUnitLabel
        {
            get { return this._QuoteUnitLabel; }
            set
            {
                this._QuoteUnitLabel = value;
                OnPropertyChanged(b.wn.슴쌉());
            }
        }

        public string DeliveryWeightLable
        {
            get { return this._DeliveryWeightLable; }
            set
            {
                this._DeliveryWeightLable = value;
                OnPropertyChanged(b.wn.슴싍());
            }
        }
        #endregion
        #region Delegates
        /// <summary>
        /// Built on first access and cached; the command parameter goes straight to
        /// CommonFunctions.SetWindowsLocation.
        /// </summary>
        public RelayCommand myLocationChanged
        {
            get
            {
                return _myLocationChanged ??
                    (_myLocationChanged = new RelayCommand(x => CommonFunctions.SetWindowsLocation(x)));
            }
        }
        /// <summary>
        /// Cached like myLocationChanged; executing it runs HandleCloseOnEscape, which hides the
        /// window through CloseWindow.
        /// </summary>
        public RelayCommand CloseOnEscape
        {
            get
            {
                return _closeOnEscape ??
                    (_closeOnEscape = new RelayCommand(HandleCloseOnEscape));
            }
        }
        #endregion Delegates
        /// <summary>
        /// The order matters: the connection must exist before SetValuesSERVER reads the master.
        /// Because the fields are static, each new instance reloads the master for every user of
        /// the class.
        /// </summary>
        public CommodityScripInfoViewModel()
        {
            objScripInfo = System.Windows.Application.Current.Windows.OfType<ScripInfo3>().FirstOrDefault();
            objDataAccessLayer = new DataAccessLayer();
            // Connects with index 0, the same index SetValuesSERVER later opens, queries and
            // closes.
            objDataAccessLayer.Connect(0);
            SetValuesSERVER();
        }

        /// <summary>
        /// Does nothing unless the window is visible. Otherwise it looks the window up again,
        /// stores its position, re-enables and activates its owner, removes its entry from the
        /// windows dictionary and hides it instead of closing it, so the same window object stays
        /// alive.
        /// </summary>
        private void CloseWindow(object obj)
        {
            if (objScripInfo.IsVisible)
            {
                // Refreshing the reference keeps the static field pointing at the first ScripInfo3
                // open now, not the one found at construction.
                objScripInfo = System.Windows.Application.Current.Windows.OfType<ScripInfo3>().FirstOrDefault();
                CommonFunctions.SetWindowsLocation(objScripInfo);
                if (objScripInfo.Owner != null)
                {
                    // The owner is enabled before Focus and Activate, because a disabled window
                    // cannot take focus.
                    objScripInfo.Owner.IsEnabled = true;
                    objScripInfo.Owner.Focus();
                    objScripInfo.Owner.Activate();
                }
                CommonFunctions.RemoveFromWindowsDict(objScripInfo?.Name);
                objScripInfo?.Hide();

                // After the window is hidden, focus moves on to the main window.
                MainWindowVM.FocusOnMainWindow();
            }
        }

        /// <summary>
        /// Fills the window for a ZALVITRO commodity scrip: clears old values first so fields from a
        /// previous scrip do not remain, then sets this segment's visibility and captions, then
        /// copies the contract details.
        /// </summary>
        internal void SetValues(int ScripCode)
        {
            NonZALVITROData();

            // These six visibility strings share one b.wn constant. SPDVisible is set only later,
            // inside the fill branch, so for an unknown code it keeps whatever value the previous
            // call left.
            COVisible = b.wn.쌢싊();
            AllowDeviationVisible = b.wn.쌢싊();
            TradableLotVisible = b.wn.쌢싊();
            DeliveryUnitVisible = b.wn.쌢싊();
            ProductSymbolVisible = b.wn.쌢싊();
            CapacityGroupIDVisible = b.wn.쌢싊();

            // ExpiryLable reuses the constant that the Expiry property raises as its change name;
            // ContractNameLable and ScripCodeLable use the same constants as SetValuesNSE.
            ProductTypeLable = b.wn.슴싸();
            AssetLable = b.wn.슴쌝();
            ContractNameLable = b.wn.슴쌇();
            ExpiryLable = b.wn.싁싴();
            OptionTypeLable = b.wn.슴슿();
            ScripCodeLable = b.wn.슴쌎();
            AssetGroupLable = b.wn.슴싷();
            StrikePriceLabel = b.wn.슴승();
            TenderstartdateLable = b.wn.슴쌂();
            TenderenddateLable = b.wn.슴싞();
            ScripdescriptionLable = b.wn.슴싵();
            DeliverymechanismLable = b.wn.슴싲();
            MultiplierLable = b.wn.슴싄();
            QuoteQtyLabel = b.wn.슴쌏();
            QuoteUnitLabel = b.wn.슴싥();
            DeliveryWeightLable = b.wn.슴쌐();


            // Only codes present in the ZALVITRO commodity dictionary are filled; otherwise the window
            // keeps the values cleared by NonZALVITROData.
            if (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Any(x => x.Key == ScripCode))
            {
                // Codes need more than six decimal characters. 1234567 renders as seven characters
                // and is filled, while 123456 renders as six and is skipped, so the cleared values
                // stay. A negative code counts its minus sign as a character.
                if (ScripCode.ToString().Length > 6)
                {
                    // Each field looks the dictionary up again with the same key, which the Any
                    // check above has already found.
                    ProductType = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].ProductType;
                    Asset = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].Asset;
                    // Expiry is parsed with Convert.ToDateTime and reformatted with the b.wn.슻쌂
                    // pattern, which the tender and delivery dates reuse. An unparsable value
                    // throws FormatException, and this method does not catch it.
                    Expiry = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].Expiry).ToString(b.wn.슻쌂());
                    ContractName = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].InstrumentLongName;
                    string OptionTe = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].OptionType;
                    // An option type equal to the b.wn.슱 constant is shown as a different fixed
                    // text instead of as stored.
                    if (OptionTe == b.wn.슱())
                    {
                        OptionType = b.wn.슴슾();
                    }
                    else
                    {
                        OptionType = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].OptionType;
                    }
                    string StrikePriceString = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].StrikePrice.ToString();
                    // The strike price is stored in hundredths, so a stored 250000 becomes 2500
                    // before formatting. A value whose text equals the b.wn.쌋쌀 constant skips the
                    // division and is shown as the b.wn.슱 text.
                    if (StrikePriceString == b.wn.쌋쌀())
                    {
                        StrikePrice = b.wn.슱();
                    }
                    else
                    {
                        StrikePrice = (Convert.ToDecimal(StrikePriceString) / 100).ToString(b.wn.슶쌓());
                    }
                    Quoteqty = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].QuoteQty;
                    QuoteUnit = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].QuoteUnit;
                    AssetGroup = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].AssetGroup;
                    // Scripcode shows the dictionary's ContractTokenNumber, not the ScripCode
                    // argument.
                    Scripcode = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].ContractTokenNumber.ToString();
                    TradingUnit = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TradingUnit;
                    // The tick size is also stored in hundredths: a stored 5 becomes 0.05, and
                    // String.Format then applies the b.wn.싧쌃 pattern.
                    TickSize = String.Format(b.wn.싧쌃(), (Convert.ToDecimal(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TickSize) / 100));
                    string TenderStartdateLocal = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TenderStart).ToString(b.wn.슻쌂());
                    // The formatted date is compared with a fixed constant. A match leaves the
                    // field empty; otherwise the same source value is parsed and formatted again
                    // and assigned. The tender end and both delivery dates below repeat this
                    // check.
                    if (TenderStartdateLocal == b.wn.슴쌣())
                    {
                        TenderStartDate = string.Empty;
                    }
                    else
                    {
                        TenderStartDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TenderStart).ToString(b.wn.슻쌂());
                    }
                    string TenderEndDatelocal = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TenderEnd).ToString(b.wn.슻쌂());
                    if (TenderEndDatelocal == b.wn.슴쌣())
                    {
                        TenderEndDate = string.Empty;
                    }
                    else
                    {
                        TenderEndDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].TenderEnd).ToString(b.wn.슻쌂());
                    }
                    ScripDescription = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].ScripDesc1;
                    DeliveryMechanism = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryMechanism;
                    DeliveryWeight = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryWeight;
                    // TradableLot takes QuantityMultiplier, while Multiplier below comes from a
                    // different dictionary.
                    TradableLot = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].QuantityMultiplier;
                    DeliveryUnit = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryUnit;
                    CapacityGroupID = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].CapacityGroupID;
                    AllowedDeviationQTY = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].AllowedDeviationQty;
                    // The Any check above covers only the commodity dictionary, so this lookup
                    // also needs the code to be present in objScripMasterDictAll.
                    Multiplier = Convert.ToString(MasterSharedMemory.objScripMasterDictAll[ScripCode].TradableLotValue);
                    string DeliveryStartdateLocal = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryStart).ToString(b.wn.슻쌂());
                    if (DeliveryStartdateLocal == b.wn.슴쌣())
                    {
                        DeliveryStartDate = string.Empty;
                    }
                    else
                    {
                        DeliveryStartDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryStart).ToString(b.wn.슻쌂());
                    }
                    string DeliveryEnddateLocal = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryEnd).ToString(b.wn.슻쌂());
                    if (DeliveryEnddateLocal == b.wn.슴쌣())
                    {
                        DeliveryEndDate = string.Empty;
                    }
                    else
                    {
                        DeliveryEndDate = Convert.ToDateTime(MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[ScripCode].DeliveryEnd).ToString(b.wn.슻쌂());
                    }
                    // Eligibility is emptied here and is set again only by SetValuesCO.
                    Eligibility = string.Empty;
                    // SPDVisible is assigned only on this filled path, using the constant that
                    // SetValuesNSE uses for every visibility string.
                    SPDVisible = b.wn.슴싔();
                    // Spread legs are filled only when the code is also in the spread dictionary;
                    // otherwise the leg tokens keep whatever the previous scrip set, since
                    // NonZALVITROData does not reset them.
                    if (MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO.Any(x => x.Key == ScripCode))
                    {
                        ContractTokenNum_Leg1 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].ContractTokenNumLeg1;
                        ContractTokenNum_Leg2 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].ContractTokenNumLeg2;
                    }
                }
            }
        }
        /// <summary>
        /// Copies leg tokens and strategy details for a spread code straight from
        /// objMasterCommoditySpreadDictBaseZALVITRO. Unlike SetValues, it does not check that the
        /// code is present, so the caller must pass a code the dictionary holds. It neither clears
        /// nor touches any other field.
        /// </summary>
        internal void SetValuesCO(int ScripCode)
        {
            ContractTokenNum_Leg1 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].ContractTokenNumLeg1;
            ContractTokenNum_Leg2 = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].ContractTokenNumLeg2;
            NTAScripCode = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].NTAScripCode;
            StrategyId = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].StrategyID;
            NoofLegsinStrategy = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].NoofLegsinStrategy;
            Eligibility = MasterSharedMemory.objMasterCommoditySpreadDictBaseZALVITRO[ScripCode].Eligibility;
        }



        /// <summary>
        /// Resets the contract fields to empty strings or zero before a refill. The visibility
        /// strings, captions, leg tokens, NTAScripCode, StrategyId, NoofLegsinStrategy,
        /// Eligibility, BasePrice and both spread contract names are left as they were.
        /// </summary>
        public void NonZALVITROData()
        {
            ProductType = string.Empty;
            Asset = string.Empty;
            ContractName = string.Empty;
            Expiry = string.Empty;
            OptionType = string.Empty;
            Scripcode = string.Empty;
            AssetGroup = string.Empty;
            StrikePrice = string.Empty;
            ScripDescription = string.Empty;
            Quoteqty = 0;
            QuoteUnit = string.Empty;
            TradingUnit = string.Empty;
            TickSize = string.Empty;
            TenderStartDate = string.Empty;
            TenderEndDate = string.Empty;

            DeliveryMechanism = 0;
            DeliveryWeight = 0;
            TradableLot = 0;
            DeliveryUnit = string.Empty;
            CapacityGroupID = 0;
            AllowedDeviationQTY = 0;
            Multiplier = string.Empty;
            DeliveryStartDate = string.Empty;
            DeliveryEndDate = string.Empty;
        }

        /// <summary>
        /// Fills the window for the non-ZALVITRO segment: clears old values, sets this segment's
        /// visibility and captions, then copies fields from the locally loaded master.
        /// </summary>
        public void SetValuesNSE(int ScripCode)
        {
            NonZALVITROData();

            // Every visibility string gets the same b.wn constant here, which differs from the one
            // SetValues uses for six of them.
            SPDVisible = b.wn.슴싔();
            COVisible = b.wn.슴싔();
            AllowDeviationVisible = b.wn.슴싔();
            TradableLotVisible = b.wn.슴싔();
            DeliveryUnitVisible = b.wn.슴싔();
            ProductSymbolVisible = b.wn.슴싔();
            CapacityGroupIDVisible = b.wn.슴싔();

            // Several captions differ from those in SetValues because the boxes below hold
            // differently sourced data; MultiplierLable and QuoteUnitLabel share one constant.
            ProductTypeLable = b.wn.슴슼();
            AssetLable = b.wn.슴슷();
            ContractNameLable = b.wn.슴쌇();
            ExpiryLable = b.wn.싟싱();
            OptionTypeLable = b.wn.슴쌊();
            ScripCodeLable = b.wn.슴쌎();
            AssetGroupLable = b.wn.슴쌌();
            StrikePriceLabel = b.wn.슴쌍();
            TenderstartdateLable = b.wn.슴싼();
            TenderenddateLable = b.wn.슴스();
            ScripdescriptionLable = b.wn.슴슸();
            DeliverymechanismLable = b.wn.슴쌟();
            MultiplierLable = b.wn.슴싌();
            QuoteQtyLabel = b.wn.슴싫();
            QuoteUnitLabel = b.wn.슴싌();
            DeliveryWeightLable = b.wn.슴십();

            // An empty master skips the whole block, leaving the cleared values from NonZALVITROData on
            // screen.
            if (objCommodityMaster.Count > 0)
            {
                // Here the threshold is more than five characters: 500001 renders as six and is
                // filled, while 12345 is skipped. The int code widens to the long key, and a long
                // enough code that is absent from the master makes the indexer throw
                // KeyNotFoundException.
                if (ScripCode.ToString().Length > 5)
                {
                    Asset = objCommodityMaster[ScripCode].ScripId;
                    // Expiry shows one of three fixed texts, chosen by comparing the master's
                    // Status with two constants; any other status falls through to the last text.
                    var objStatus = objCommodityMaster[ScripCode].Status;
                    if (objStatus == b.wn.싧슦())
                    {
                        Expiry = b.wn.슻싧();
                    }
                    else if (objStatus == b.wn.슴싹())
                    {
                        Expiry = b.wn.슻싉();
                    }
                    else
                    {
                        Expiry = b.wn.슱();
                    }

                    // The remaining fields map master members onto properties with different
                    // names. OptionType shows IsinCode, TenderStartDate and TenderEndDate show the
                    // two halves of the split column, and both StrikePrice and TradingUnit show
                    // TradingUnit.
                    ContractName = objCommodityMaster[ScripCode].SecurityName;
                    ProductType = objCommodityMaster[ScripCode].GroupName;
                    OptionType = objCommodityMaster[ScripCode].IsinCode;
                    StrikePrice = objCommodityMaster[ScripCode].TradingUnit;
                    // Convert.ToInt32 on the stored text throws FormatException when the text is
                    // not numeric.
                    Quoteqty = Convert.ToInt32(objCommodityMaster[ScripCode].CallAuctionIndicator);
                    QuoteUnit = objCommodityMaster[ScripCode].ProductSymbol;
                    AssetGroup = objCommodityMaster[ScripCode].CapacityGroupID;
                    Scripcode = objCommodityMaster[ScripCode].ScripCode.ToString();
                    TradingUnit = objCommodityMaster[ScripCode].TradingUnit;
                    TickSize = objCommodityMaster[ScripCode].TickSize.ToString();
                    TenderStartDate = objCommodityMaster[ScripCode].PartitionId;
                    TenderEndDate = objCommodityMaster[ScripCode].ProductId;
                    ScripDescription = objCommodityMaster[ScripCode].FillerSecurityTypeFlag.ToString();
                    // DeliveryMechanism and DeliveryWeight parse the SettlementCycle and
                    // TradableLotSize text, and throw FormatException on non-numeric text just as
                    // Quoteqty does.
                    DeliveryMechanism = Convert.ToInt32(objCommodityMaster[ScripCode].SettlementCycle);
                    DeliveryWeight = Convert.ToInt32(objCommodityMaster[ScripCode].TradableLotSize);
                }
            }
        }
        /// <summary>
        /// Rebuilds objCommodityMaster from the local database. It opens connection 0, runs the
        /// query text from b.wn.슴쌑 and turns each row into a ScripHelpZALVITROModel keyed by its
        /// scrip code. Any exception is logged and ends the load, keeping the rows read so far, and
        /// the finally block closes the connection on both paths.
        /// </summary>
        public void SetValuesSERVER()
        {
            try
            {
                objDataAccessLayer.OpenConnection(0);
                string string_Query = b.wn.슴쌑();
                // The new dictionary is assigned before reading, so SetValuesNSE sees an empty or
                // partial master if the query fails.
                objCommodityMaster = new Dictionary<long, ScripHelpZALVITROModel>();
                SQLiteDataReader myReader = objDataAccessLayer.ExecuteDataReader(0, string_Query, CommandType.Text, null);
                while (myReader.Read())
                {
                    ScripHelpZALVITROModel objBibhag = new ScripHelpZALVITROModel();
                    // The code is read as an int and widened to long for the key when the row is
                    // added below.
                    objBibhag.ScripCode = Convert.ToInt32(myReader[b.wn.싉싷()]);
                    objBibhag.ExchangeCode = myReader[b.wn.슴슰()].ToString();
                    objBibhag.ScripId = myReader[b.wn.싉승()].ToString();
                    objBibhag.SecurityName = myReader[b.wn.싉쌂()].ToString();
                    // The split column must contain a hyphen. For text like A-B, PartitionId gets
                    // A and ProductId gets B, and any further parts are ignored. Text without a
                    // hyphen makes testSplit[1] throw IndexOutOfRangeException, which the catch
                    // below logs.
                    var testSplit = myReader[b.wn.싉슿()].ToString().Split('-');
                    objBibhag.PartitionId = testSplit[0];
                    objBibhag.ProductId = testSplit[1];
                    objBibhag.TradingUnit = Convert.ToString(myReader[b.wn.싏()]);
                    objBibhag.GroupName = myReader[b.wn.싉싺()].ToString();
                    objBibhag.ProductSymbol = myReader[b.wn.슴싑()].ToString();
                    objBibhag.FillerSecurityTypeFlag = Convert.ToString(myReader[b.wn.슴싓()]);
                    objBibhag.CallAuctionIndicator = Convert.ToString(myReader[b.wn.싉슲()]);//Quote
                    objBibhag.TradableLotSize = Convert.ToString(myReader[b.wn.싉쌎()]);
                    // TickSize must convert to double; SetValuesNSE shows it again through
                    // ToString.
                    objBibhag.TickSize = Convert.ToDouble(myReader[b.wn.슴()]);
                    objBibhag.Status = Convert.ToString(myReader[b.wn.싟싱()]); //string(Expiry)
                    objBibhag.CapacityGroupID = Convert.ToString(myReader[b.wn.싡싟()]);
                    objBibhag.IsinCode = Convert.ToString(myReader[b.wn.슴싒()]);//OptionType
                    objBibhag.SettlementCycle = Convert.ToString(myReader[b.wn.싉싵()]);//DeliveryMechanism
                    // Add throws ArgumentException on a repeated scrip code, which also ends the
                    // load through the catch.
                    objCommodityMaster.Add(Convert.ToInt64(objBibhag.ScripCode), objBibhag);
                }
            }
            catch (Exception ex) {
                // The error is logged with -1 and a b.wn text and not rethrown, so the constructor
                // carries on with whatever rows were loaded.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            finally
            {
                // Runs after both success and failure, so connection 0 is closed either way.
                objDataAccessLayer.CloseConnection(0);
            }
        }

        /// <summary>
        /// Returns the shared instance and creates it on first access; creation connects and loads
        /// the master, so the first call does database work.
        /// </summary>
        public static CommodityScripInfoViewModel GetInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new CommodityScripInfoViewModel();
                }
                return _instance;
            }
        } 

        // ********* IMPLEMENTATION OF INotifyPropertyChanged ******************************
        [field: NonSerialized]
        [field: System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)]
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged only when at least one handler is attached; the setters here
        /// always pass a b.wn name, not the default empty one.
        /// </summary>
        private void OnPropertyChanged(string propertyName = "")
        {
            var tempEvent = PropertyChanged;
            if (tempEvent != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Hands the command parameter to CloseWindow, which does not use it.
        /// </summary>
        private void HandleCloseOnEscape(object x)
        {
            CloseWindow(x);
        }
    }
}
#pragma warning restore 1591
