/*
 * Runs an option calculator window. The user picks a segment, an underlying and a strike, then
 * enters either a volatility or the call and put premiums. The view model returns premiums or
 * implied volatility, plus delta, gamma, theta, vega and rho, for both the call and the put.
 * Choosing an underlying loads its futures contracts and token numbers from the shared master
 * dictionaries, reads the spot price, and requests a quote when no price is known. Broadcast
 * callbacks later refresh the spot and the option last traded prices through those stored tokens.
 * OnClickOfCalculate validates and rescales the text inputs, then calls CalcPrice_Option or
 * CalcVolatility_Option, followed by CalculateGreek, which reads public fields those pricing calls
 * leave behind. The results go out as a call row and a put row in the static
 * OptionCalculatorOutput collection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Collections.ObjectModel;
using CommonFrontEnd.Common;
using System.IO;
using System.ComponentModel.Design;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using BroadcastMaster;
using BroadcastReceiver;
using System.Windows;
using System.Windows.Media;
using CommonFrontEnd.Model.OptionChainWindow;
using System.Diagnostics;
using System.Windows.Threading;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.View.Option_Chain;
using System.Windows.Controls;


namespace CommonFrontEnd.ViewModel
{
    public class OptionCalculatorVM : BaseViewModel
    {
        /// <summary>
        /// Backing instance for GETInstance. It is created on the first read of that property and
        /// then returned to every caller that goes through it.
        /// </summary>
        static OptionCalculatorVM objOptionCalculatorVM;
        /// <summary>
        /// Handle to the calculator window, found by type among the application's open windows. It
        /// may be null when the constructor runs before the window exists, so _Escape looks it up
        /// again before using it.
        /// </summary>
        static CommonFrontEnd.View.OptionCaculator objOptioncalculator;
        /// <summary>
        /// Process started by TwsHelpFile. It is static, so one help viewer is tracked for the
        /// whole application, and a still-running one is killed before the next is launched.
        /// </summary>
        public static System.Diagnostics.Process HelpFileCHMProcess;//help file
        /// <summary>
        /// Number of time steps in the binomial tree. The arrays allocated in the constructor are
        /// exactly MAX_TREELEVELS+1 levels by MAX_TREELEVELS+2 nodes (256 by 257). Raising this
        /// value without enlarging them makes Binomial_Option index past the array bounds.
        /// </summary>
        public Int32 MAX_TREELEVELS;
        /// <summary>
        /// Iteration cap for the bisection in CalcVolatility_Option. It is converted to Int32
        /// there, so the search runs at most 500 rounds.
        /// </summary>
        public double MAXCOUNT;
        /// <summary>
        /// Bracket and stop width for CalcVolatility_Option. The seeds are in percent, because
        /// CalcPrice_Option divides volatility by 100, so the search spans 0.00001 to 100000
        /// percent. TOLERENCE is compared with the price gap between the two bracket ends, not with
        /// a volatility width.
        /// </summary>
        public double MINSEED, MAXSEED, TOLERENCE;
        public bool flag = false;
        /// <summary>
        /// Last traded price text for the call, copied into the call row's LTP column by
        /// fillDatagrid. GetExpiry(string) empties it and fills it again, and UpdateLTP replaces it
        /// when a broadcast for CALLAssetTokenNumber arrives.
        /// </summary>
        public string DisplayCall;
        /// <summary>
        /// Put counterpart of DisplayCall, filled by the same methods from the PE contract or from
        /// broadcasts for PUTAssetTokenNumber.
        /// </summary>
        public string DisplayPut;
        /// <summary>
        /// Asset and contract tokens of the currency futures contract chosen by
        /// PopulateDataForOptionCalculator; when several contracts match, the last one wins.
        /// SpotPriceBroadcast passes them to GetCurrencyUnderlyingValue.
        /// </summary>
        public Int64 UsedAssetTokenNumberCurrency;
        public Int64 UsedContractTokenNumberCurrency;
        /// <summary>
        /// Commodity counterparts of the currency tokens above. PopulateDataForOptionCalculator
        /// sets them, last match winning, and SpotPriceBroadcast uses them in
        /// GetCommodityUnderlyingValue.
        /// </summary>
        public Int64 UsedCommodityContractTokenNum;
        public Int64 UsedCommodityAssetTokenNum;
        /// <summary>
        /// Time to expiry in days. CalcPrice_Option and CalculateGreek divide it by 365 to get
        /// years. OnClickOfCalculate rejects negative values. At zero the pricing routines return
        /// intrinsic value, while CalculateGreek returns early.
        /// </summary>
        public Double TimetoExpire;
        #region BSM
        /// <summary>
        /// Inputs stored by CalcPrice_Option with rates and volatility as fractions and time in
        /// years. BSM_Option and Binomial_Option compute from these fields, so they give correct
        /// results only when reached through CalcPrice_Option.
        /// </summary>
        public double m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, m_OVolatility_d, m_OTimetoExpire_d;
        /// <summary>
        /// Style and option-type strings of the last CalcPrice_Option call, kept beside the scaled
        /// inputs.
        /// </summary>
        public string m_OAmerEuro_b, m_OCallPut_b;
        /// <summary>
        /// d1 and d2 of the closed-form model and their normal cumulative values, left by the last
        /// BSM_Option run. The European branch of CalculateGreek reads them, so it describes
        /// whatever inputs were priced last.
        /// </summary>
        public double m_Dist1_d, m_Dist2_d, m_NormDist1_ld, m_NormDist2_ld, m_NormNegDist1_ld, m_NormNegDist2_ld;
        #endregion

        #region Binomial
        /// <summary>
        /// Binomial step length in years plus the up and down probabilities. Binomial_Option sets
        /// them, and CalculateGreek uses m_timeinterval_d as the time step for the American theta.
        /// </summary>
        public double m_timeinterval_d, m_Otimeinterval_d, m_OactualProb_d, m_OProbUp_d, m_OProbDn_d;
        /// <summary>
        /// Price lattice. Entry [level, i] holds spot × u^i × d^(level−i), where i counts up moves.
        /// Every Binomial_Option call clears and rebuilds it.
        /// </summary>
        public double[,] m_PriceTree_d;
        /// <summary>
        /// Option value at each lattice node. Entry [0,0] is the price Binomial_Option returns, and
        /// the American greeks in CalculateGreek read levels 0 to 2 of it.
        /// </summary>
        public double[,] m_PremiumTree_d;
        #endregion

        #region Greeks
        /// <summary>
        /// Scratch output of CalculateGreek. OnClickOfCalculate copies these into the Call_ or Put_
        /// properties right after each call, because the next call overwrites them.
        /// </summary>
        public double m_Delta_d, m_Rho_d, m_Theta_d, m_Gamma_d, m_Vega_d;

        #endregion

        private string _ScripSelectedSegment = string.Empty;



        private string _IntrTypeSelected;


        Color _ThemeBrushColor;
        Color _ThemeFontBrushColor;
        private Brush _ThemeBrush;
        private Brush _ThemeFontBrush;
        private static ObservableCollection<OptionCalculatorModel> _OptionCalculatorOutput;
        private string _SubIntrTypeSelected;
        private List<string> _IntrTypeLst;
        private int _DecimalPoint;
        private double _CallPremiumValue;
        private double _PutPremiumValue;
        private double _Call_Delta;
        private string _SystemTimeText;
        private double _Call_Rho;
        private double _Call_Theta;
        private double _Call_Gamma;
        private double _Call_Vega;
        private double _Put_Delta;
        private double _Put_Rho;
        private double _Put_Theta;
        private double _Put_Gamma;
        private double _Put_Vega;
        private Int64 _AssetTokenNumber;
        private Int64 _CALLAssetTokenNumber;
        private Int64 _PUTAssetTokenNumber;
        private BindingList<string> _ScripSegmentLst;
        private BindingList<string> _StyleItemSelected;
        private string _CallPut;
        private string _Selected_EXCH;
        private string _StrikePriceText;
        private string _SelectedExpiryDate;
        private string _SpotPriceText;
        private bool _IsVolatility;
        private bool _IsPremimumChecked;
        private string _StyleSelected;
        private string _InteresteRateText;
        private string _DividendYieldText;
        private string _VolatilityText;
        private string _PremiumCallText;
        private string _PremiumPutText;
        private string _ReplyOptionBox;
        private List<string> _Exchange;
        private ObservableCollection<string> _UnderLyingAssetLst;
        private string _UnderAssetSelected;
        private string _UsedIntrType;
        private Int64 _UsedScripCode;
        private ObservableCollection<OptionCalculatorModel> _OptionCalculatorLtpItemSource;
        private ObservableCollection<OptionCalculatorModel> _OptionCalculatorItemSource;
        private OptionCalculatorModel _SelectedItemOptionCalculator;
        private string _ReplyBoxTextColor;

        /// <summary>
        /// Lazily creates one view model on the first read and returns that same object on every
        /// later read.
        /// </summary>
        public static OptionCalculatorVM GETInstance
        {
            get
            {
                if (objOptionCalculatorVM == null)
                {
                    objOptionCalculatorVM = new OptionCalculatorVM();
                }
                return objOptionCalculatorVM;
            }
        }

        /// <summary>
        /// For Option Calculator segments etc
        /// </summary>
        public string ScripSelectedSegment
        {
            get
            {
                return _ScripSelectedSegment;
            }
            set
            {
                _ScripSelectedSegment = value;
                NotifyPropertyChanged("ScripSelectedSegment");
                // Selecting the placeholder only stores it and notifies. A real segment rebuilds
                // the style list and resets the strike default.
                if (value != LocalResources.Common_TextBoxDefaultValue)
                {
                    // Each real segment choice resets the style list to European and American,
                    // with European selected.
                    PopulateStyle();
                    // The derivative segment gets the plain strike default and the currency
                    // segment the four-decimal default. Any other segment, such as commodity,
                    // keeps the current strike text.
                    if (ScripSelectedSegment == LocalResources.Common_Sem_DerivativeSegment)
                    {


                        StrikePriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    }
                    else if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
                    {


                        StrikePriceText = LocalResources.Common_TextBoxDefaultValue_4Zeros;


                    }

                }
            }
        }

        public string IntrTypeSelected
        {
            get
            {
                return _IntrTypeSelected;
            }
            set
            {
                // Null is ignored, so a combo box that clears its selection cannot erase the
                // stored type.
                if (value != null)
                {
                    _IntrTypeSelected = value;
                    NotifyPropertyChanged("IntrTypeSelected");
                    // A real type rebuilds the underlying list for the current segment. That list
                    // then selects an underlying, which loads its contracts and spot price.
                    if (value != LocalResources.Common_TextBoxDefaultValue) PopulateUnderlyingAsset(ScripSelectedSegment);
                }

            }
        }



        /// <summary>
        /// MarketWatch Color View Model
        /// </summary>
        
        public Color ThemeBrushColor
        {
            get
            {
                return _ThemeBrushColor;
            }
            set
            {
                _ThemeBrushColor = value;
                // Raises a change notice for the name "ThemeColor".
                NotifyPropertyChanged("ThemeColor");
            }
        }
        public Color ThemeFontBrushColor
        {
            get
            {
                return _ThemeFontBrushColor;
            }
            set
            {
                _ThemeFontBrushColor = value;
                NotifyPropertyChanged("ThemeFontBrushColor");
            }
        }
        public Brush ThemeBrush
        {
            get
            {
                return _ThemeBrush;
            }
            set
            {
                _ThemeBrush = value;
                NotifyPropertyChanged("ThemeBrush");
            }
        }
        public Brush ThemeFontBrush
        {
            get
            {
                return _ThemeFontBrush;
            }
            set
            {
                _ThemeFontBrush = value;
                NotifyPropertyChanged("ThemeFontBrush");
            }
        }
        /// <summary>
        /// Static, so the result rows are shared across instances; changes are announced through
        /// NotifyStaticPropertyChanged.
        /// </summary>
        public static ObservableCollection<OptionCalculatorModel> OptionCalculatorOutput
        {
            get
            {
                return _OptionCalculatorOutput;
            }
            set
            {
                _OptionCalculatorOutput = value;
                NotifyStaticPropertyChanged("OptionCalculatorOutput");
            }
        }

        public string SubIntrTypeSelected
        {
            get
            {
                return _SubIntrTypeSelected;
            }
            set
            {
                _SubIntrTypeSelected = value;
                NotifyPropertyChanged("SubIntrTypeSelected");

            }
        }

        public List<string> IntrTypeLst
        {
            get
            {
                return _IntrTypeLst;
            }
            set
            {
                _IntrTypeLst = value;
                NotifyPropertyChanged("IntrTypeLst");
            }
        }
        public int DecimalPoint
        {
            get
            {
                return _DecimalPoint;
            }
            set
            {
                _DecimalPoint = value;
                NotifyPropertyChanged("DecimalPoint");
            }
        }
        /// <summary>
        /// In volatility mode this holds the computed call premium. In premium mode
        /// OnClickOfCalculate stores the implied volatility here, and fillDatagrid shows it in the
        /// Volatility column.
        /// </summary>
        public double CallPremiumValue
        {
            get
            {
                return _CallPremiumValue;
            }
            set
            {
                _CallPremiumValue = value;
                NotifyPropertyChanged("CallPremiumValue");
            }
        }
        /// <summary>
        /// Put counterpart of CallPremiumValue: the computed put premium in volatility mode, the
        /// implied volatility in premium mode.
        /// </summary>
        public double PutPremiumValue
        {
            get
            {
                return _PutPremiumValue;
            }
            set
            {
                _PutPremiumValue = value;
                NotifyPropertyChanged("PutPremiumValue");
            }
        }
        public double Call_Delta
        {
            get
            {
                return _Call_Delta;
            }
            set
            {
                _Call_Delta = value;
                NotifyPropertyChanged("Call_Delta");
            }
        }
        public string SystemTimeText
        {
            get
            {
                return _SystemTimeText;
            }
            set
            {
                _SystemTimeText = value;
                NotifyPropertyChanged("SystemTimeText");
            }
        }
        public double Call_Rho
        {
            get
            {
                return _Call_Rho;
            }
            set
            {
                _Call_Rho = value;
                NotifyPropertyChanged("Call_Rho");
            }
        }
        public double Call_Theta
        {
            get
            {
                return _Call_Theta;
            }
            set
            {
                _Call_Theta = value;
                NotifyPropertyChanged("Call_Theta");
            }
        }
        public double Call_Gamma
        {
            get
            {
                return _Call_Gamma;
            }
            set
            {
                _Call_Gamma = value;
                NotifyPropertyChanged("Call_Gamma");
            }
        }
        public double Call_Vega
        {
            get
            {
                return _Call_Vega;
            }
            set
            {
                _Call_Vega = value;
                NotifyPropertyChanged("Call_Vega");
            }
        }
        public double Put_Delta
        {
            get
            {
                return _Put_Delta;
            }
            set
            {
                _Put_Delta = value;
                NotifyPropertyChanged("Put_Delta");
            }
        }
        public double Put_Rho
        {
            get
            {
                return _Put_Rho;
            }
            set
            {
                _Put_Rho = value;
                NotifyPropertyChanged("Put_Rho");
            }
        }
        public double Put_Theta
        {
            get
            {
                return _Put_Theta;
            }
            set
            {
                _Put_Theta = value;
                NotifyPropertyChanged("Put_Theta");
            }
        }
        public double Put_Gamma
        {
            get
            {
                return _Put_Gamma;
            }
            set
            {
                _Put_Gamma = value;
                NotifyPropertyChanged("Put_Gamma");
            }
        }
        public double Put_Vega
        {
            get
            {
                return _Put_Vega;
            }
            set
            {
                _Put_Vega = value;
                NotifyPropertyChanged("Put_Vega");
            }
        }
        /// <summary>
        /// Token of the underlying, derived by SpotPriceBroadcast. Broadcasts carrying this token
        /// are routed to UpdateOC, and CreateMemberQueryRequest uses it as the default scrip code
        /// of a quote request.
        /// </summary>
        public Int64 AssetTokenNumber
        {
            get
            {
                return _AssetTokenNumber;
            }
            set
            {
                _AssetTokenNumber = value;
                NotifyPropertyChanged("AssetTokenNumber");
            }
        }
        /// <summary>
        /// Set by the derivative branch of GetExpiry(string) when a call contract had to be
        /// queried. Later broadcasts with this token are routed to UpdateLTP to fill DisplayCall.
        /// </summary>
        public Int64 CALLAssetTokenNumber
        {
            get
            {
                return _CALLAssetTokenNumber;
            }
            set
            {
                _CALLAssetTokenNumber = value;
                NotifyPropertyChanged("CALLAssetTokenNumber");
            }
        }

        /// <summary>
        /// Put counterpart of CALLAssetTokenNumber. It routes broadcasts for the queried put
        /// contract to UpdateLTP.
        /// </summary>
        public Int64 PUTAssetTokenNumber
        {
            get
            {
                return _PUTAssetTokenNumber;
            }
            set
            {
                _PUTAssetTokenNumber = value;
                NotifyPropertyChanged("PUTAssetTokenNumber");
            }
        }
        public BindingList<string> ScripSegmentLst
        {
            get
            {
                return _ScripSegmentLst;
            }
            set
            {
                _ScripSegmentLst = value;
                NotifyPropertyChanged("ScripSegmentLst");

            }
        }

        public BindingList<string> StyleItemSelected
        {
            get
            {
                return _StyleItemSelected;
            }
            set
            {
                _StyleItemSelected = value;
                NotifyPropertyChanged("StyleItemSelected");

            }
        }
        public string CallPut
        {
            get
            {
                return _CallPut;
            }
            set
            {
                _CallPut = value;
                NotifyPropertyChanged("CallPut");
            }
        }
        public string Selected_EXCH
        {
            get
            {
                return _Selected_EXCH;
            }
            set
            {
                _Selected_EXCH = value;
                NotifyPropertyChanged("Selected_EXCH");
                // Every exchange change rebuilds the segment list and forces the derivative
                // segment, which also resets the style list and the strike text.
                GetExpiry();
            }
        }
        public string StrikePriceText
        {
            get
            {
                return _StrikePriceText;
            }
            set
            {
                _StrikePriceText = value;
                NotifyPropertyChanged("StrikePriceText");
            }
        }
        public string SelectedExpiryDate
        {
            get
            {
                return _SelectedExpiryDate;
            }
            set
            {
                _SelectedExpiryDate = value;
                NotifyPropertyChanged("SelectedExpiryDate");
            }
        }
        public string SpotPriceText
        {
            get
            {
                return _SpotPriceText;
            }
            set
            {
                _SpotPriceText = value;
                NotifyPropertyChanged("SpotPriceText");
            }
        }
        public bool IsVolatility
        {
            get
            {
                return _IsVolatility;
            }
            set
            {
                _IsVolatility = value;
                NotifyPropertyChanged("IsVolatility");
                // Turning one mode on turns the other off. The paired setter then receives false
                // and stops, so the two never recurse. Setting false leaves the other flag as it
                // is, so both can be false.
                if (value == true) IsPremimumChecked = false;
            }
        }

        public bool IsPremimumChecked
        {
            get
            {
                return _IsPremimumChecked;
            }
            set
            {
                _IsPremimumChecked = value;
                NotifyPropertyChanged("IsPremimumChecked");
                // Mirror of the IsVolatility setter. OnClickOfCalculate reads only IsVolatility,
                // so this flag matters through the reset it performs there.
                if (value == true) IsVolatility = false;

            }
        }

        public string StyleSelected
        {
            get
            {
                return _StyleSelected;
            }
            set
            {
                _StyleSelected = value;
                NotifyPropertyChanged("StyleSelected");
            }
        }
        public string InteresteRateText
        {
            get
            {
                return _InteresteRateText;
            }
            set
            {
                _InteresteRateText = value;
                NotifyPropertyChanged("InteresteRateText");
            }
        }
        public string DividendYieldText
        {
            get
            {
                return _DividendYieldText;
            }
            set
            {
                _DividendYieldText = value;
                NotifyPropertyChanged("DividendYieldText");
            }
        }
        public string VolatilityText
        {
            get
            {
                return _VolatilityText;
            }
            set
            {
                _VolatilityText = value;
                NotifyPropertyChanged("VolatilityText");
            }
        }
        public string PremiumCallText
        {
            get
            {
                return _PremiumCallText;
            }
            set
            {
                _PremiumCallText = value;
                NotifyPropertyChanged("PremiumCallText");


            }
        }
        public string PremiumPutText
        {
            get
            {
                return _PremiumPutText;
            }
            set
            {
                _PremiumPutText = value;
                NotifyPropertyChanged("PremiumPutText");
            }
        }
        public string ReplyOptionBox
        {
            get
            {
                return _ReplyOptionBox;
            }
            set
            {
                _ReplyOptionBox = value;
                NotifyPropertyChanged("ReplyOptionBox");
            }
        }
        public List<string> Exchange
        {
            get
            {
                return _Exchange;
            }
            set
            {
                _Exchange = value;
                NotifyPropertyChanged("Exchange");
            }
        }
        public ObservableCollection<string> UnderLyingAssetLst
        {
            get
            {
                return _UnderLyingAssetLst;
            }
            set
            {
                _UnderLyingAssetLst = value;
                NotifyPropertyChanged("UnderLyingAssetLst");
            }
        }
        public string UnderAssetSelected
        {
            get
            {
                return _UnderAssetSelected;
            }
            set
            {
                // Only a new, non-null underlying runs the chain below, so re-selecting the
                // current one neither clears the form nor fetches prices again.
                if (value != null && _UnderAssetSelected != value)
                {
                    _UnderAssetSelected = value;
                    NotifyPropertyChanged("UnderAssetSelected");
                    // The placeholder, set when a segment has no underlyings, is stored without
                    // loading anything.
                    if (value != LocalResources.Common_TextBoxDefaultValue)
                    {
                       
                        DateTime Time = CommonFunctions.GetCurrentTime();
                        // The time stamp uses CommonFunctions.GetCurrentTime and the
                        // Common_TimeFormat pattern.
                        SystemTimeText = Convert.ToDateTime(Time).ToString(LocalResources.Common_TimeFormat);

                        // The order matters. ClearFields resets the inputs.
                        // PopulateDataForOptionCalculator then picks the futures contract and its
                        // tokens, and only after that can SpotPriceBroadcast derive
                        // AssetTokenNumber and read the spot price from them.
                        ClearFields();
                        PopulateDataForOptionCalculator(ScripSelectedSegment);
                        SpotPriceBroadcast();
                        // When no spot price could be found, a quote is requested for the
                        // underlying token. Its broadcast later arrives through
                        // objBroadCastProcessor_OnBroadCastRecievedNew and UpdateOC.
                        if (SpotPriceText == LocalResources.Common_TextBoxDefaultValue || SpotPriceText== LocalResources.Common_TextBoxDefaultValue_0Zeros)
                        {
                            MemberQueryOC(AssetTokenNumber);
                        }
                    }
                }
                else if (value == null)
                {
                    // For null, the stored value is kept and the notice is raised again, so bound
                    // controls re-read the underlying that is still selected.
                    NotifyPropertyChanged("UnderAssetSelected");
                }

            }
        }
        /// <summary>
        /// Instrument Type which is used in the option calculator, for getting the LTP of the selected scrip
        /// </summary>
        public string UsedIntrType
        {
            get
            {
                return _UsedIntrType;
            }
            set
            {
                // Null is ignored. The value is FutIndex or FutStock for derivatives and is passed
                // to GetAssetTokenNumber and GetSpotprice.
                if (value != null)
                {

                    _UsedIntrType = value;
                    NotifyPropertyChanged("UsedIntrType");
                }
            }
        }
        public Int64 UsedScripCode
        {
            get
            {
                return _UsedScripCode;
            }
            set
            {
                _UsedScripCode = value;
                NotifyPropertyChanged("UsedScripCode");
            }
        }
        public ObservableCollection<OptionCalculatorModel> OptionCalculatorLtpItemSource
        {
            get
            {
                return _OptionCalculatorLtpItemSource;

            }
            set
            {
                _OptionCalculatorLtpItemSource = value;
                NotifyPropertyChanged("OptionCalculatorLtpItemSource");
            }
        }
        public ObservableCollection<OptionCalculatorModel> OptionCalculatorItemSource
        {
            get
            {
                return _OptionCalculatorItemSource;

            }
            set
            {
                _OptionCalculatorItemSource = value;
                NotifyPropertyChanged("OptionCalculatorItemSource");
            }
        }

        public OptionCalculatorModel SelectedItemOptionCalculator
        {
            get { return _SelectedItemOptionCalculator; }
            set
            {
                _SelectedItemOptionCalculator = value;

                NotifyPropertyChanged("SelectedItemOptionCalculator");
            }
        }

        public string ReplyBoxTextColor
        {
            get
            {
                return _ReplyBoxTextColor;
            }
            set
            {
                // Null is ignored, so the reply text always keeps a color.
                if (value != null)
                {
                    _ReplyBoxTextColor = value;

                    NotifyPropertyChanged("ReplyBoxTextColor");
                }
            }
        }

        private RelayCommand _CalculateInterestRate;
        private RelayCommand _Escape_ShortCut;
        private RelayCommand _CalculateCommand;


        /// <summary>
        /// PopUp Help file for User
        /// </summary>
        private RelayCommand _TwsHelpFile;
        /// <summary>
        /// Each command is built on its first read and cached in its backing field, so bindings
        /// reuse the same instance.
        /// </summary>
        public RelayCommand CalculateInterestRate => _CalculateInterestRate ?? (_CalculateInterestRate = new RelayCommand(obj => SaveInterestRate()));
        public RelayCommand Escape_ShortCut => _Escape_ShortCut ?? (_Escape_ShortCut = new RelayCommand(_Escape));
        public RelayCommand CalculateCommand => _CalculateCommand ?? (_CalculateCommand = new RelayCommand(OnClickOfCalculate));
        public RelayCommand TwsHelpFile => _TwsHelpFile ?? (_TwsHelpFile = new RelayCommand(a =>
        {
            // Nothing happens when the help file is missing. Otherwise a still-running earlier
            // viewer is killed before the new one starts, so only one stays open.
            if (File.Exists(MainWindowVM.DirectoryCHMFile.ToString()))
            {

                if (HelpFileCHMProcess != null && !HelpFileCHMProcess.HasExited)
                {
                    HelpFileCHMProcess.Kill();
                }
                HelpFileCHMProcess = Process.Start(MainWindowVM.DirectoryCHMFile.ToString());
            }
        }));

        
        public OptionCalculatorVM()//constructor
        {
            // The pricing constants are set before anything else, because ExchangeCompSeg below
            // already cascades into the segment and style setters.
            MAX_TREELEVELS = 255;
            MAXCOUNT = 500;
            MINSEED = 1E-05;
            MAXSEED = 100000;
            TOLERENCE = 1E-08;
            flag = false;
            // Both trees are sized MAX_TREELEVELS+1 by MAX_TREELEVELS+2 to match the loops in
            // Binomial_Option.
            m_PriceTree_d = new double[256, 257];
            m_PremiumTree_d = new double[256, 257];
            DateTime Datefromcommonfunction = CommonFunctions.GetDate();
            Datefromcommonfunction = Datefromcommonfunction.Date;           
            // Today's date is stored through DateTime.ToString(). GetExpiry(string) compares this
            // text with each contract's display expiry string, so the two formats must agree for
            // any option contract to match.
            _SelectedExpiryDate = Datefromcommonfunction.ToString();            
            _SpotPriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            // Both mode flags are set true through the fields, bypassing the setters' mutual
            // exclusion. OnClickOfCalculate reads only IsVolatility, so the calculator starts in
            // volatility mode.
            _IsVolatility = true;
            _IsPremimumChecked = true;
            _VolatilityText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            _PremiumCallText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            _PremiumPutText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            _outputDataGrid = new DataGrid();
            // May be null if the window has not been created yet.
            objOptioncalculator = Application.Current.Windows.OfType<CommonFrontEnd.View.OptionCaculator>().FirstOrDefault();
            OptionCalculatorOutput = new ObservableCollection<OptionCalculatorModel>();
            // Assigning Selected_EXCH inside ExchangeCompSeg runs GetExpiry(), which selects the
            // derivative segment and so fills the style list and the strike default.
            ExchangeCompSeg();
            // Runs last, so any saved interest rate replaces whatever InteresteRateText held.
            ReadIntRateFromFile();
        }

        private void ExchangeCompSeg()
        {
            /* combobox of segment like ZALVITRO,NSE etc*/
            Exchange = new List<string>();
            // Assigning the setting already runs GetExpiry() through the Selected_EXCH setter.
            // When the setting is missing, the fallback below assigns the property again and
            // repeats that rebuild.
            Selected_EXCH = MainWindowVM.parserOS.GetSetting(ConstantParameters.Master, ConstantParameters.LogInExchange);

            // A missing exchange setting falls back to the ZALVITRO name. Only that exchange is offered
            // in the list.
            if (Selected_EXCH == null) Selected_EXCH = CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString();//for exchange
            Exchange.Add(CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString());
        }

        /// <summary>
        /// Fills the segment choices (derivative, currency, commodity, in that order) and selects
        /// derivative. This parameterless overload is separate from GetExpiry(string), which looks
        /// up option prices.
        /// </summary>
        private void GetExpiry()
        {
            try
            {
                // A new list is created on each call rather than the old one being cleared, so
                // bindings see a replaced collection.
                ScripSegmentLst = new BindingList<string>();
                ScripSegmentLst.Add(CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString());
                ScripSegmentLst.Add(CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString());//Segment
                ScripSegmentLst.Add(CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString());
                // Selecting the segment runs its setter: the style list is rebuilt and the strike
                // default set. The underlying list is not rebuilt here.
                ScripSelectedSegment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString();

            }
            catch (Exception ex)
            {
                // Failures are logged with LogError and not shown to the user.
                Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }

        private void PopulateStyle()//for Style EUROPEAN AMERICAN
        {
            try
            {
                // A fresh list is built on each call; European is selected so pricing defaults to
                // the closed-form model.
                StyleItemSelected = new BindingList<string>();
                StyleItemSelected.Add(ConstantParameters.optionStyleEuropean);
                StyleItemSelected.Add(ConstantParameters.optionStyleAmerican);
                StyleSelected = ConstantParameters.optionStyleEuropean;
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }

        }
        /* Starts filling the UnderLyingAssetLst combo box from objMasterDerivativeDictBase*/
        public void PopulateUnderlyingAsset(string Segment)
        {
            // Each segment branch reuses or creates UnderLyingAssetLst, fills it with distinct
            // underlying names from that segment's master dictionary, and selects one. The
            // selection goes through UnderAssetSelected, which loads contracts and the spot price.
            // A segment that matches no branch leaves the list and the selection as they were.
            try
            {
                string Underlying_Asset = string.Empty;
                string ExpiryDate = string.Empty;
                string SegName = ConstantParameters.SegmentOPTSTK;
                int IndexBf = 0;
                int LotSize = 5;
                if (Segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                {
                    if (UnderLyingAssetLst == null) UnderLyingAssetLst = new ObservableCollection<string>();
                    else UnderLyingAssetLst.Clear();



                    if (Segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        // Derivative underlyings are sorted by name and then de-duplicated, so
                        // each asset appears once even though many contracts share it.
                        var filteredValues = SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<SharedMemories.DerivativeMasterBase>().OrderBy(a => a.UnderlyingAsset).Select(s => s.UnderlyingAsset).Distinct();
                        foreach (var UnderAsset in filteredValues) UnderLyingAssetLst.Add(UnderAsset);
                    }
                    // The first entry is selected, or the placeholder when the master holds
                    // nothing. The placeholder stops the UnderAssetSelected chain.
                    if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0) UnderAssetSelected = UnderLyingAssetLst[0];
                    else { UnderAssetSelected = LocalResources.Common_TextBoxDefaultValue; }

                }

                if (Segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (UnderLyingAssetLst == null) UnderLyingAssetLst = new ObservableCollection<string>();
                    else UnderLyingAssetLst.Clear();



                    if (Segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        var filteredValues = SharedMemories.MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<SharedMemories.CurrencyMasterBase>().OrderBy(a => a.UnderlyingAsset).Select(s => s.UnderlyingAsset).Distinct();
                        foreach (var UnderAsset in filteredValues) UnderLyingAssetLst.Add(UnderAsset);
                    }
                    if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0)
                    {
                        // Currency prefers the OptionCalculator_UsdInr entry when the list
                        // contains it; otherwise the first name is selected.
                        if (UnderLyingAssetLst.Contains(LocalResources.OptionCalculator_UsdInr)) UnderAssetSelected = LocalResources.OptionCalculator_UsdInr;
                        else
                            UnderAssetSelected = UnderLyingAssetLst[0];
                    }
                    else
                    {
                        UnderAssetSelected = LocalResources.Common_TextBoxDefaultValue;
                    }
                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    if (UnderLyingAssetLst == null) UnderLyingAssetLst = new ObservableCollection<string>();
                    else UnderLyingAssetLst.Clear();



                    if (Segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        // Commodity names come from Asset and are only de-duplicated, not sorted,
                        // so they appear in the dictionary's enumeration order.
                        var filteredValues = SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<SharedMemories.ZALVITROCommodityMasterBaseCO>().Select(s => s.Asset).Distinct();
                        foreach (var UnderAsset in filteredValues) UnderLyingAssetLst.Add(UnderAsset);
                    }
                    if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0) UnderAssetSelected = UnderLyingAssetLst[0];
                    else { UnderAssetSelected = LocalResources.Common_TextBoxDefaultValue; }

                }

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }


        }


        /// <summary>
        /// Runs one calculation. It refreshes the contract prices, then validates and rescales each
        /// text input in a fixed order, stopping at the first invalid one with ReplyOptionBox set.
        /// It then prices or implies volatility for the call and the put, computes greeks right
        /// after each, and fills the output grid.
        /// </summary>
        public void OnClickOfCalculate(object obj)
        {
            try
            {
                ReplyOptionBox = string.Empty;
                // GetExpiry(string) runs before validation, on the raw strike text. It catches its
                // own exceptions, so a strike it cannot convert only leaves DisplayCall and
                // DisplayPut empty, and the checks below report the problem.
                GetExpiry(ScripSelectedSegment);
                if ((OptionCalculatorOutput != null) && (OptionCalculatorOutput.Count > 0)) OptionCalculatorOutput.Clear();
                // The error color is set first so that every early return shows its message in it;
                // fillDatagrid switches to the success color.
                ReplyBoxTextColor = LocalResources.Common_ErrorColor;
                // Valid strikes lie in (0, 9999999]. Text that Convert.ToDecimal cannot parse
                // throws; the catch at the bottom logs it, and no message is shown.
                if (string.IsNullOrWhiteSpace(StrikePriceText) || Convert.ToDecimal(StrikePriceText) <= 0 || Convert.ToDecimal(StrikePriceText) > 9999999m)
                {
                    if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
                        StrikePriceText = LocalResources.Common_TextBoxDefaultValue_4Zeros;
                    else
                        StrikePriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    ReplyOptionBox = LocalResources.OptionCalculator_StrikePrice_InvalidMessage;

                    return;
                }
                else if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
                {

                    // A currency strike is multiplied by 10000 and passed with four decimals to
                    // DisplayInDecimalFormatTouch; the other two segments use 100 and two
                    // decimals. The returned text replaces the input and is what later gets
                    // converted to double for pricing.
                    StrikePriceText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(StrikePriceText) * 10000, 4);

                }
                else if ((ScripSelectedSegment == LocalResources.Common_Sem_DerivativeSegment) || (ScripSelectedSegment == LocalResources.Common_Sem_CommoditySegment))
                    StrikePriceText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(StrikePriceText) * 100, 2);

                // No braces here. The first else below pairs with the call-premium check, and the
                // later else-if pairs with this if. The volatility checks therefore run only when
                // IsVolatility is true, and premium mode validates call, then put, then spot, then
                // premium against spot.
                if (!IsVolatility)

                    if (string.IsNullOrWhiteSpace(PremiumCallText) ||
                        Convert.ToDecimal(PremiumCallText) < 0 ||
                        Convert.ToDecimal(PremiumCallText) >= 21400000m)
                    {
                        PremiumCallText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                        ReplyOptionBox = LocalResources.OptionCalculator_CallPremium_InvalidMesage;
                        return;
                    }
                    else
                    {
                        PremiumCallText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(PremiumCallText) * 100, 2);
                        if (string.IsNullOrWhiteSpace(PremiumPutText) ||
                        Convert.ToDecimal(PremiumPutText) < 0 ||
                        Convert.ToDecimal(PremiumPutText) >= 21400000m)
                        {
                            // An invalid put premium is reset to the default and stops the run;
                            // the call premium has already been rewritten at this point.
                            PremiumPutText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                            ReplyOptionBox = LocalResources.OptionCalculator_PutPremium_InvalidMesage;
                            return;
                        }
                        else
                        {
                            PremiumPutText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(PremiumPutText) * 100, 2);
                            // Spot must lie in (0, 21400000]. The text is left as typed when it
                            // fails.
                            if (string.IsNullOrWhiteSpace(SpotPriceText) ||
                                Convert.ToDecimal(SpotPriceText) <= 0 ||
                                Convert.ToDecimal(SpotPriceText) > 21400000m)
                            {

                                ReplyOptionBox = LocalResources.OptionCalculator_SpotPrice_InvalidMesage;
                                return;
                            }
                            else
                            {
                                SpotPriceText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(SpotPriceText) * 100, 2);
                                //validating call and put premium should be less than Spot price
                                if (Convert.ToDecimal(PremiumCallText) >= Convert.ToDecimal(SpotPriceText) ||
                                    Convert.ToDecimal(PremiumPutText) >= Convert.ToDecimal(SpotPriceText))
                                {
                                    // Both premiums must be strictly below the spot, compared
                                    // after all three were rescaled the same way.
                                    ReplyOptionBox = LocalResources.OptionCalculator_PremiumSpotPrice_InvalidMesage;
                                    return;
                                }

                                PremiumCallText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(PremiumCallText) * 100, 2);
                            }

                        }

                    }
                else if (string.IsNullOrWhiteSpace(VolatilityText) ||
                        Convert.ToDecimal(VolatilityText) < 0 ||
                        Convert.ToDecimal(VolatilityText) > 99999m)
                {
                    ReplyOptionBox = LocalResources.OptionCalculator_Volatility_InvalidMessage;
                    return;
                }
                else
                {

                    // Volatility must lie in [0, 99999]. The rewritten text is what
                    // CalcPrice_Option later divides by 100.
                    VolatilityText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(VolatilityText) * 100, 2);

                    // Volatility mode checks the spot with the same (0, 21400000] range as premium
                    // mode.
                    if (string.IsNullOrWhiteSpace(SpotPriceText) ||
                                Convert.ToDecimal(SpotPriceText) <= 0 ||
                                Convert.ToDecimal(SpotPriceText) > 21400000m)
                    {

                        ReplyOptionBox = LocalResources.OptionCalculator_SpotPrice_InvalidMesage;
                        return;
                    }
                    else
                    {
                        SpotPriceText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(SpotPriceText) * 100, 2);

                    }

                }

                // The interest rate must lie in (0, 999], matching the range SaveInterestRate
                // accepts.
                if (string.IsNullOrWhiteSpace(InteresteRateText) ||
                           Convert.ToDecimal(InteresteRateText) <= 0 ||
                           Convert.ToDecimal(InteresteRateText) > 999m)
                {
                    ReplyOptionBox = LocalResources.OptionCalculator_InterestRate_InvalidMessage;
                    return;
                }
                else
                {
                    InteresteRateText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(InteresteRateText) * 100, 2);

                }

                // The dividend yield may be zero and at most 9999999.
                if (string.IsNullOrWhiteSpace(DividendYieldText) ||
                       Convert.ToDecimal(DividendYieldText) < 0 ||
                       Convert.ToDecimal(DividendYieldText) > 9999999m)
                {
                    ReplyOptionBox = LocalResources.OptionCalculator_DividendYield_TextText;
                    return;
                }
                else
                {
                    DividendYieldText = CommonFrontEnd.Common.CommonFunctions.DisplayInDecimalFormatTouch(Convert.ToDecimal(DividendYieldText) * 100, 2);

                }
                // TimetoExpire, in days, is checked after CalculateDate. A negative value stops
                // the run with the expiry message. Zero passes: the pricing routines then return
                // intrinsic value, and CalculateGreek leaves the greek fields as they were.
                CalculateDate();
                if (TimetoExpire < 0)
                {
                    ReplyOptionBox = LocalResources.OptionCalculator_SelExpDate_InvalidMessage;
                    return;
                }
                // Price mode runs when the spot is nonzero and volatility mode is on. Every other
                // case takes the implied-volatility branch, which treats the premium texts as
                // targets.
                if (Convert.ToDecimal(SpotPriceText) != 0 && IsVolatility)
                {

                    // The call is priced first and CalculateGreek runs immediately after, because
                    // the European greeks read d1, d2 and their normal values from the fields this
                    // pricing call set, and the American greeks read the trees it built.
                    CallPremiumValue = CalcPrice_Option(StyleSelected, Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(VolatilityText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Call);
                    CalculateGreek(Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(VolatilityText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Call, StyleSelected);
                    // When a greek's text form equals Common_NAN_String, it is zeroed before
                    // display, so a failed formula shows as 0 rather than as text.
                    if (Convert.ToString(m_Delta_d) == LocalResources.Common_NAN_String) { m_Delta_d = 0; }
                    Call_Delta = (m_Delta_d);
                    if (Convert.ToString(m_Rho_d) == LocalResources.Common_NAN_String) { m_Rho_d = 0; }
                    Call_Rho = m_Rho_d;
                    if (Convert.ToString(m_Theta_d) == LocalResources.Common_NAN_String) { m_Theta_d = 0; }
                    Call_Theta = m_Theta_d;
                    if (Convert.ToString(m_Gamma_d) == LocalResources.Common_NAN_String) { m_Gamma_d = 0; }
                    Call_Gamma = m_Gamma_d;
                    if (Convert.ToString(m_Vega_d) == LocalResources.Common_NAN_String) { m_Vega_d = 0; }
                    Call_Vega = m_Vega_d;

                    // The put pass repeats the same steps with the put type and overwrites the
                    // scratch fields left by the call.
                    PutPremiumValue = CalcPrice_Option(StyleSelected, Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(VolatilityText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Put);
                    CalculateGreek(Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(VolatilityText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Put, StyleSelected);
                    if (Convert.ToString(m_Delta_d) == LocalResources.Common_NAN_String) { m_Delta_d = 0; }
                    Put_Delta = (m_Delta_d);
                    if (Convert.ToString(m_Rho_d) == LocalResources.Common_NAN_String) { m_Rho_d = 0; }
                    Put_Rho = m_Rho_d;
                    if (Convert.ToString(m_Theta_d) == LocalResources.Common_NAN_String) { m_Theta_d = 0; }
                    Put_Theta = m_Theta_d;
                    if (Convert.ToString(m_Gamma_d) == LocalResources.Common_NAN_String) { m_Gamma_d = 0; }
                    Put_Gamma = m_Gamma_d;
                    if (Convert.ToString(m_Vega_d) == LocalResources.Common_NAN_String) { m_Vega_d = 0; }
                    Put_Vega = m_Vega_d;
                }
                else
                {
                    // CalcVolatility_Option returns a volatility in percent. It is stored in
                    // CallPremiumValue and passed to CalculateGreek as the volatility, while the
                    // shared fields still hold the state of the bisection's last pricing call.
                    CallPremiumValue = CalcVolatility_Option(StyleSelected, Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(PremiumCallText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Call);
                    CalculateGreek(Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(CallPremiumValue), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Call, StyleSelected);
                    if (Convert.ToString(m_Delta_d) == LocalResources.Common_NAN_String) { m_Delta_d = 0; }
                    Call_Delta = (m_Delta_d);
                    if (Convert.ToString(m_Rho_d) == LocalResources.Common_NAN_String) { m_Rho_d = 0; }
                    Call_Rho = m_Rho_d;
                    if (Convert.ToString(m_Theta_d) == LocalResources.Common_NAN_String) { m_Theta_d = 0; }
                    Call_Theta = m_Theta_d;
                    if (Convert.ToString(m_Gamma_d) == LocalResources.Common_NAN_String) { m_Gamma_d = 0; }
                    Call_Gamma = m_Gamma_d;
                    if (Convert.ToString(m_Vega_d) == LocalResources.Common_NAN_String) { m_Vega_d = 0; }
                    Call_Vega = m_Vega_d;

                    // Put implied volatility, found by the same bisection with PremiumPutText as
                    // the target and kept in PutPremiumValue.
                    PutPremiumValue = CalcVolatility_Option(StyleSelected, Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(PremiumPutText), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Put);
                    CalculateGreek(Convert.ToDouble(StrikePriceText), Convert.ToDouble(SpotPriceText), Convert.ToDouble(InteresteRateText), Convert.ToDouble(DividendYieldText), Convert.ToDouble(PutPremiumValue), TimetoExpire, LocalResources.Common_Op_OptCal_OptionType_Put, StyleSelected);
                    if (Convert.ToString(m_Delta_d) == LocalResources.Common_NAN_String) { m_Delta_d = 0; }
                    Put_Delta = (m_Delta_d);
                    if (Convert.ToString(m_Rho_d) == LocalResources.Common_NAN_String) { m_Rho_d = 0; }
                    Put_Rho = m_Rho_d;
                    if (Convert.ToString(m_Theta_d) == LocalResources.Common_NAN_String) { m_Theta_d = 0; }
                    Put_Theta = m_Theta_d;
                    if (Convert.ToString(m_Gamma_d) == LocalResources.Common_NAN_String) { m_Gamma_d = 0; }
                    Put_Gamma = m_Gamma_d;
                    if (Convert.ToString(m_Vega_d) == LocalResources.Common_NAN_String) { m_Vega_d = 0; }
                    Put_Vega = m_Vega_d;

                }
                // The input not used this round is reset: volatility after a premium run, both
                // premiums after a volatility run. fillDatagrid reads only the side that was used.
                if (!IsVolatility)
                {
                    VolatilityText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                }
                else
                {
                    PremiumCallText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    PremiumPutText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                }
                fillDatagrid();

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }
        /// <summary>
        /// Rebuilds the two output rows, call first, from the current premium, volatility, greek
        /// and LTP values, then sets the success color and a message that depends on the mode.
        /// UpdateLTP also calls it, so a broadcast refreshes the grid with the last computed
        /// values.
        /// </summary>
        public void fillDatagrid()
        {
            try
            {
                if ((OptionCalculatorOutput != null) && (OptionCalculatorOutput.Count > 0)) OptionCalculatorOutput.Clear();
                OptionCalculatorModel objOptionCalculatorModelCall = new OptionCalculatorModel();
                objOptionCalculatorModelCall.IsType = LocalResources.Common_Op_OptCal_OptionType_Call;
                // In premium mode the Premium column shows the entered text and the Volatility
                // column shows the computed value. In volatility mode the two are swapped.
                if (IsVolatility == false)
                {
                    objOptionCalculatorModelCall.Premium = string.Format(LocalResources.OptionCalculator_PremiumFormat, PremiumCallText);
                }
                else
                {
                    objOptionCalculatorModelCall.Premium = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, CallPremiumValue));
                }
                if (IsVolatility == true)
                {
                    objOptionCalculatorModelCall.Volatility = string.Format(LocalResources.OptionCalculator_PremiumFormat, VolatilityText);
                }
                else
                {
                    objOptionCalculatorModelCall.Volatility = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, CallPremiumValue));
                }
                // Greeks are formatted with OptionCalculator_Formatted_NumberFormat from the Call_
                // properties set in OnClickOfCalculate.
                objOptionCalculatorModelCall.Delta = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Call_Delta));
                objOptionCalculatorModelCall.Theta = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Call_Theta));
                objOptionCalculatorModelCall.Gamma = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Call_Gamma));
                objOptionCalculatorModelCall.Rho = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Call_Rho));
                objOptionCalculatorModelCall.Vega = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Call_Vega));
                // The LTP column shows DisplayCall, which may be the invalid-LTP text chosen in
                // GetExpiry(string).
                objOptionCalculatorModelCall.LTP = DisplayCall;
                OptionCalculatorOutput.Add(objOptionCalculatorModelCall);
                OptionCalculatorModel objOptionCalculatorModelPut = new OptionCalculatorModel();
                objOptionCalculatorModelPut.IsType = LocalResources.Common_Op_OptCal_OptionType_Put;
                if (IsVolatility == false)
                {
                    objOptionCalculatorModelPut.Premium = string.Format(LocalResources.OptionCalculator_PremiumFormat, PremiumPutText);
                }
                else
                {
                    objOptionCalculatorModelPut.Premium = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, PutPremiumValue));
                }
                if (IsVolatility == true)
                {
                    objOptionCalculatorModelPut.Volatility = string.Format(LocalResources.OptionCalculator_PremiumFormat, VolatilityText);
                }
                else
                {
                    objOptionCalculatorModelPut.Volatility = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, PutPremiumValue));
                }
                objOptionCalculatorModelPut.Delta = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Put_Delta));
                objOptionCalculatorModelPut.Gamma = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Put_Gamma));
                objOptionCalculatorModelPut.Rho = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Put_Rho));
                objOptionCalculatorModelPut.Vega = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Put_Vega));
                objOptionCalculatorModelPut.Theta = Convert.ToString(string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, Put_Theta));
                objOptionCalculatorModelPut.LTP = DisplayPut;
                OptionCalculatorOutput.Add(objOptionCalculatorModelPut);
                ReplyBoxTextColor = LocalResources.Common_SuccessColor;

                if (IsVolatility == true)
                {
                    // Volatility mode reports premiums as the result; premium mode reports
                    // volatility.
                    ReplyOptionBox = LocalResources.OptionCalculator_PremiumSuccessMessage;
                }
                else
                {
                    ReplyOptionBox = LocalResources.OptionCalculator_VolatilitySuccessMessage;
                }

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }

        }

        public DataGrid _outputDataGrid;

        public DataGrid outputDataGrid
        {
            get
            {
                return _outputDataGrid;
            }
            set
            {
                _outputDataGrid = value;
            }
        }
        /// <summary>
        /// Data Bind for the option Calc coomobo,Intrument type FUTCUR and OPTCUR
        /// </summary>
        /// <param name="Segment"></param>
        public void PopulateDataForOptionCalculator(string Segment)
        {
            // For the selected underlying, picks the futures contract whose tokens
            // SpotPriceBroadcast needs. The derivative and currency branches also list those
            // contracts in OptionCalculatorItemSource. The commodity branch only updates the
            // commodity token fields.
            try
            {
                string Underlying_Asset = string.Empty;
                if (Segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                {
                    if (OptionCalculatorItemSource == null) OptionCalculatorItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorItemSource.Clear();
                    // Only the first matching index or stock future sets UsedScripCode and
                    // UsedIntrType; later matches just add rows. "First" follows the dictionary's
                    // enumeration order.
                    bool IsCallPut = false;
                    foreach (var Deriv in SharedMemories.MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<SharedMemories.DerivativeMasterBase>().Where(a => a.UnderlyingAsset == UnderAssetSelected && (a.InstrumentType == Common.ConstantParameters.C_FUTIDX || a.InstrumentType == Common.ConstantParameters.C_FUTSTK)))
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        objOptionCalculatorModel.ScripId = Deriv.ScripId;
                        objOptionCalculatorModel.ScripCode = Deriv.ContractTokenNum;

                        OptionCalculatorItemSource.Add(objOptionCalculatorModel);
                        if (!IsCallPut)
                        {
                            UsedScripCode = Deriv.ContractTokenNum;

                            // FUTIDX maps to FutIndex and FUTSTK to FutStock, the instrument types
                            // GetAssetTokenNumber and GetSpotprice are given.
                            if (Deriv.InstrumentType == Common.ConstantParameters.C_FUTIDX) UsedIntrType = CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString();
                            else if (Deriv.InstrumentType == Common.ConstantParameters.C_FUTSTK) UsedIntrType = CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString();
                            IsCallPut = true;
                        }
                    }

                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (OptionCalculatorItemSource == null) OptionCalculatorItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorItemSource.Clear();
                    // Currency keeps every instrument type containing C_FUT for the selected
                    // underlying.
                    foreach (var Deriv in SharedMemories.MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<SharedMemories.CurrencyMasterBase>().Where(a => a.UnderlyingAsset == UnderAssetSelected && a.InstrumentType.Contains(ConstantParameters.C_FUT)))
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        objOptionCalculatorModel.ScripId = Deriv.ScripId;
                        objOptionCalculatorModel.ScripCode = Deriv.ContractTokenNum;
                        objOptionCalculatorModel.AssetTokenNumber = Deriv.AssestTokenNum;
                        // Each matching contract overwrites both currency tokens, so the last one
                        // enumerated is used for the spot price.
                        UsedAssetTokenNumberCurrency = Deriv.AssestTokenNum;
                        UsedContractTokenNumberCurrency = Deriv.ContractTokenNum;

                        OptionCalculatorItemSource.Add(objOptionCalculatorModel);

                    }

                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    if (OptionCalculatorItemSource == null) OptionCalculatorItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorItemSource.Clear();
                    foreach (var Deriv in SharedMemories.MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<SharedMemories.ZALVITROCommodityMasterBaseCO>().Where(a => a.Asset == UnderAssetSelected && a.ProductType.Contains(ConstantParameters.C_FUT)))
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        // The last matching commodity future wins here as well. No commodity rows
                        // are added to OptionCalculatorItemSource.
                        UsedCommodityContractTokenNum = Deriv.ContractTokenNumber;
                        UsedCommodityAssetTokenNum = Deriv.AssetCode;

                    }

                }

            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }

        /// <summary>
        /// Must be assigned before GetLTP runs. Otherwise the property access there throws, and
        /// GetLTP logs the error.
        /// </summary>
        public View.Option_Chain.OptionChain OptionChainWindow { get; set; }//Option Chain

        /// <summary>
        /// Copies the call and put last traded prices from the option chain's selected row into
        /// PremiumCallText and PremiumPutText. The row must be selected, and both its call and put
        /// codes must be present in the broadcast dictionary; otherwise the premium texts stay
        /// unchanged.
        /// </summary>
        public void GetLTP(string Segment, string strikeprice, string selectedexpirydate)//to show result of call and put at lower part of option calculator
        {
            try
            {
                string display = string.Empty;
                string ExpiryDate = string.Empty;
                if (Segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Derivative
                    // Convert.ToInt32 throws for text that is not a number or whose value times
                    // 100 exceeds the Int32 range; the catch below logs it and the premiums stay
                    // unchanged.
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(strikeprice) * 100);
                    ExpiryDate = selectedexpirydate;


                    if (OptionChainWindow.objOptionChainVM.SelectedItemOptionChain != null)
                    {

                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        OptionChainModel objOptionChainModel = OptionChainWindow.objOptionChainVM.SelectedItemOptionChain;
                        objOptionCalculatorModel.ScripId = objOptionChainModel.ScripCode.ToString();
                        // Both contracts must already be in the broadcast dictionary before either
                        // price is copied.
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.CallScripCode)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.PutScripCode)))
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            objOptionCalculatorModel.CallLTP = objOptionChainModel.CLTP.ToString();
                            PremiumCallText = objOptionCalculatorModel.CallLTP;
                            objOptionCalculatorModel.PutLTP = objOptionChainModel.PLTP.ToString();
                            PremiumPutText = objOptionCalculatorModel.PutLTP;
                        }
                    }

                    #endregion


                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Currency
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(strikeprice) * 100);
                    ExpiryDate = selectedexpirydate;


                    if (OptionChainWindow.objOptionChainVM.SelectedItemOptionChain != null)
                    {

                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        OptionChainModel objOptionChainModel = OptionChainWindow.objOptionChainVM.SelectedItemOptionChain;
                        objOptionCalculatorModel.ScripId = objOptionChainModel.ScripCode.ToString();
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.CallScripCode)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.PutScripCode)))
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            objOptionCalculatorModel.CallLTP = objOptionChainModel.CLTP.ToString();
                            PremiumCallText = objOptionCalculatorModel.CallLTP;
                            objOptionCalculatorModel.PutLTP = objOptionChainModel.PLTP.ToString();
                            PremiumPutText = objOptionCalculatorModel.PutLTP;
                        }
                    }
                   
                    #endregion


                }
                // The commodity branch compares against the OptionCalculator_CommodityOptions
                // resource, not the Commodity enum name the other two branches use.
                if (Segment == LocalResources.OptionCalculator_CommodityOptions)
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Commodity
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(strikeprice) * 100);
                    ExpiryDate = selectedexpirydate;


                    if (OptionChainWindow.objOptionChainVM.SelectedItemOptionChain != null)
                    {

                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        OptionChainModel objOptionChainModel = OptionChainWindow.objOptionChainVM.SelectedItemOptionChain;
                        objOptionCalculatorModel.ScripId = objOptionChainModel.ScripCode.ToString();
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.CallScripCode)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objOptionChainModel.PutScripCode)))
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            objOptionCalculatorModel.CallLTP = objOptionChainModel.CLTP.ToString();
                            PremiumCallText = objOptionCalculatorModel.CallLTP;
                            objOptionCalculatorModel.PutLTP = objOptionChainModel.PLTP.ToString();
                            PremiumPutText = objOptionCalculatorModel.PutLTP;
                        }
                    }
                    
                    #endregion


                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }

        }
        /// <summary>
        /// Finds the CE and PE contracts matching the selected underlying, expiry text and strike
        /// in the segment's master, and sets DisplayCall and DisplayPut. Each price comes from the
        /// live broadcast, or else from GetPrice, or else a quote request is sent. One row per
        /// contract is added to OptionCalculatorLtpItemSource.
        /// </summary>
        private void GetExpiry(string Segment)
        {
            try
            {
                string display = string.Empty;
                // Both texts are emptied first, so a segment that matches no branch leaves them
                // empty rather than stale.
                DisplayCall = string.Empty;
                DisplayPut = string.Empty;
                string ExpiryDate = string.Empty;
                if (Segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Derivative
                    // Strikes are compared in integer ticks, for example the text 18500 becomes
                    // 1850000. Text that cannot be converted throws, and the catch below logs it.
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(StrikePriceText) * 100);
                    if (SelectedExpiryDate != null)
                    {
                        ExpiryDate = SelectedExpiryDate.ToString();
                    }
                    // All conditions must match exactly, including the expiry string. Only CE and
                    // PE contracts pass, so at most a call and a put are expected for one strike
                    // and expiry.
                    foreach (var Deriv in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where(a => a.UnderlyingAsset == UnderAssetSelected && a.DisplayExpiryDate == ExpiryDate && a.StrikePrice == strikepricevalue && (a.OptionType == ConstantParameters.C_OptionType_CE || a.OptionType == ConstantParameters.C_OptionType_PE)).Distinct())
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        objOptionCalculatorModel.ScripId = Deriv.ScripId;
                        objOptionCalculatorModel.ScripCode = Deriv.ContractTokenNum;
                        // The live price is used only when the broadcast entry exists and its last
                        // trade rate is nonzero; a zero rate falls through to the market-closed
                        // path.
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNum)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(a => a.Key == Convert.ToInt32(Deriv.ContractTokenNum)).Select(s => s.Value.LastTradeRate_l).FirstOrDefault() != 0)
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                            {
                                // The broadcast rate is in hundredths, so LastTradeRate_l 12345
                                // becomes 123.45 before formatting.
                                objOptionCalculatorModel.CallLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNum)].LastTradeRate_l) / 100));
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.PutLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNum)].LastTradeRate_l) / 100));
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                        }
                        else
                        {
                            #region Initial Price While Market Closed
                            // Market-closed path. The price comes from GetPrice when the contract
                            // is in the derivative master; otherwise a quote is requested.
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNum)))
                            {
                                if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                                {
                                    objOptionCalculatorModel.CallLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNum))) / 100));
                                    DisplayCall = objOptionCalculatorModel.CallLTP;
                                }
                                else
                                {
                                    objOptionCalculatorModel.PutLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNum))) / 100));
                                    DisplayPut = objOptionCalculatorModel.PutLTP;
                                }
                            }
                            else
                            {
                                // Sending the quote also records the contract token, so its
                                // broadcast is later recognized by
                                // objBroadCastProcessor_OnBroadCastRecievedNew and routed to
                                // UpdateLTP.
                                if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                                {
                                    MemberQueryOC(Deriv.ContractTokenNum);
                                    CALLAssetTokenNumber = Deriv.ContractTokenNum;
                                }
                                else
                                {
                                    MemberQueryOC(Deriv.ContractTokenNum);
                                    PUTAssetTokenNumber = Deriv.ContractTokenNum;
                                }

                            }
                            // A zero or placeholder text is replaced by the invalid-LTP text, so
                            // the grid never shows a zero price on this path.
                            if (DisplayCall == LocalResources.Common_NumberWithFormat_000 || DisplayCall == LocalResources.Common_TextBoxDefaultValue)
                            {
                                DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                            }
                            if (DisplayPut == LocalResources.Common_NumberWithFormat_000 || DisplayPut == LocalResources.Common_TextBoxDefaultValue)
                            {
                                DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                            }
                            #endregion

                        }
                        // A row is added whichever path filled it; a query-only row carries empty
                        // LTP texts.
                        OptionCalculatorLtpItemSource.Add(objOptionCalculatorModel);
                    }
                    // With no matching contract, both sides show the invalid-LTP text.
                    if (OptionCalculatorLtpItemSource.Count == 0)
                    {
                        DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                        DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                    }
                    #endregion


                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Currency
                    // Currency strikes use four implied decimals, for example 82.5 becomes 825000
                    // ticks.
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(StrikePriceText) * 10000);
                    if (SelectedExpiryDate != null)
                    {
                        ExpiryDate = SelectedExpiryDate.ToString();
                    }
                    foreach (var Deriv in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where(a => a.UnderlyingAsset == UnderAssetSelected && a.DisplayExpiryDate == ExpiryDate && a.StrikePrice == strikepricevalue && (a.OptionType == ConstantParameters.C_OptionType_CE || a.OptionType == ConstantParameters.C_OptionType_PE)).Distinct())
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        objOptionCalculatorModel.ScripId = Deriv.ScripId;
                        objOptionCalculatorModel.ScripCode = Deriv.ContractTokenNum;
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNum)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(a => a.Key == Convert.ToInt32(Deriv.ContractTokenNum)).Select(s => s.Value.LastTradeRate_l).FirstOrDefault() != 0)
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                            {
                                // Currency rates are divided by 10000, so LastTradeRate_l 825000
                                // becomes 82.5 before formatting.
                                objOptionCalculatorModel.CallLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNum)].LastTradeRate_l) / 10000));
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.PutLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNum)].LastTradeRate_l) / 10000));
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                        }
                        else
                        {
                            #region Initial Price While Market Closed
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            // The currency market-closed path has no quote request. A token
                            // missing from the master leaves the texts as they were.
                            if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNum)))
                            {
                                if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                                {
                                    objOptionCalculatorModel.CallLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNum))) / 10000));
                                    DisplayCall = objOptionCalculatorModel.CallLTP;
                                }
                                else
                                {
                                    objOptionCalculatorModel.PutLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormat, (Convert.ToDecimal(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNum))) / 10000));
                                    DisplayPut = objOptionCalculatorModel.PutLTP;
                                }
                                if (DisplayCall == LocalResources.Common_NumberWithFormat_000 || DisplayCall == LocalResources.Common_TextBoxDefaultValue)
                                {
                                    DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                                }
                                if (DisplayPut == LocalResources.Common_NumberWithFormat_000 || DisplayPut == LocalResources.Common_TextBoxDefaultValue)
                                {
                                    DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                                }
                            }
                            #endregion

                        }
                        OptionCalculatorLtpItemSource.Add(objOptionCalculatorModel);
                    }
                    if (OptionCalculatorLtpItemSource.Count == 0)
                    {
                        DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                        DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                    }
                    #endregion


                }
                if (Segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    if (OptionCalculatorLtpItemSource == null) OptionCalculatorLtpItemSource = new ObservableCollection<OptionCalculatorModel>();
                    else OptionCalculatorLtpItemSource.Clear();
                    #region Commodity
                    int strikepricevalue = Convert.ToInt32(Convert.ToDecimal(StrikePriceText) * 100);
                    if (SelectedExpiryDate != null)
                    {
                        ExpiryDate = SelectedExpiryDate.ToString();
                    }
                    foreach (var Deriv in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>().Where(a => a.Asset == UnderAssetSelected && a.DisplayExpiry == ExpiryDate && a.StrikePrice == strikepricevalue && (a.OptionType == ConstantParameters.C_OptionType_CE || a.OptionType == ConstantParameters.C_OptionType_PE)).Distinct())
                    {
                        OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                        objOptionCalculatorModel.ScripCode = Deriv.ContractTokenNumber;
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNumber)) && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Where(a => a.Key == Convert.ToInt32(Deriv.ContractTokenNumber)).Select(s => s.Value.LastTradeRate_l).FirstOrDefault() != 0)
                        {
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                            {
                                // Commodity prices are divided by 100 but shown with the
                                // four-decimal OptionCalculator_Formatted_NumberFormatFour
                                // pattern.
                                objOptionCalculatorModel.CallLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormatFour, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNumber)].LastTradeRate_l) / 100));
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.PutLTP = string.Format(LocalResources.OptionCalculator_Formatted_NumberFormatFour, (Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(Deriv.ContractTokenNumber)].LastTradeRate_l) / 100));
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                        }
                        else
                        {
                            #region Initialize Value While Market is Closed
                            objOptionCalculatorModel.CallLTP = string.Empty;
                            objOptionCalculatorModel.PutLTP = string.Empty;
                            if (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.ContainsKey(Convert.ToInt32(Deriv.ContractTokenNumber)))
                            {
                                if (Deriv.OptionType == ConstantParameters.C_OptionType_CE)
                                {
                                    // Here GetPrice's value is converted to text without dividing
                                    // by 100 or formatting.
                                    objOptionCalculatorModel.CallLTP = (Convert.ToString(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNumber))));
                                    DisplayCall = objOptionCalculatorModel.CallLTP;
                                }
                                else
                                {
                                    objOptionCalculatorModel.PutLTP = (Convert.ToString(CommonFunctions.GetPrice(Convert.ToInt32(Deriv.ContractTokenNumber))));
                                    DisplayPut = objOptionCalculatorModel.PutLTP;
                                }
                                if (DisplayCall == LocalResources.Common_NumberWithFormat_000 || DisplayCall == LocalResources.Common_TextBoxDefaultValue)
                                {
                                    DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                                }
                                if (DisplayPut == LocalResources.Common_NumberWithFormat_000 || DisplayPut == LocalResources.Common_TextBoxDefaultValue)
                                {
                                    DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                                }
                            }
                            #endregion

                        }
                        OptionCalculatorLtpItemSource.Add(objOptionCalculatorModel);
                    }
                    if (OptionCalculatorLtpItemSource.Count == 0)
                    {
                        DisplayCall = LocalResources.OptionCalculator_LTP_InValid;
                        DisplayPut = LocalResources.OptionCalculator_LTP_InValid;
                    }
                    #endregion


                }
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }

        /* shows the underlying spot Price*/
        public void SpotPriceBroadcast()
        {
            // Reads the spot price for the contract picked by PopulateDataForOptionCalculator and
            // writes it to SpotPriceText. When nothing usable is found, the text falls back to the
            // plain zero default, which UnderAssetSelected treats as a signal to request a quote.
            try
            {
                // AssetTokenNumber is derived for every segment, which also points broadcast
                // routing at the new underlying.
                AssetTokenNumber = CommonFunctions.GetAssetTokenNumber(UsedScripCode, ScripSelectedSegment, UsedIntrType);
                if (ScripSelectedSegment == LocalResources.Common_Sem_DerivativeSegment)
                {
                    SpotPriceText = CommonFunctions.GetSpotprice(Convert.ToInt32(AssetTokenNumber), UsedIntrType);
                    // When GetSpotprice returns the placeholder, GetPrice's value divided by 100
                    // is used instead.
                    if (SpotPriceText == LocalResources.Common_TextBoxDefaultValue)
                    {
                        SpotPriceText = Convert.ToString(Convert.ToDecimal(CommonFunctions.GetPrice(Convert.ToInt32(AssetTokenNumber))) / 100);
                    }
                    if (SpotPriceText == LocalResources.Common_TextBoxDefaultValue || SpotPriceText == LocalResources.Common_NumberWithFormat_000)
                    {
                        SpotPriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    }
                }
                if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
                {
                    // Currency uses the contract and asset tokens chosen last in
                    // PopulateDataForOptionCalculator.
                    SpotPriceText = CommonFunctions.GetCurrencyUnderlyingValue(Convert.ToInt32(UsedContractTokenNumberCurrency), UsedAssetTokenNumberCurrency);
                    if (SpotPriceText == LocalResources.Common_TextBoxDefaultValue || SpotPriceText == LocalResources.Common_NumberWithFormat_000)
                    {
                        SpotPriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    }
                }
                if (ScripSelectedSegment == LocalResources.Common_Sem_CommoditySegment)
                {
                    // Commodity uses the same placeholder-or-zero fallback as currency.
                    SpotPriceText = CommonFunctions.GetCommodityUnderlyingValue(Convert.ToInt32(UsedCommodityContractTokenNum), UsedCommodityAssetTokenNum);
                    if (SpotPriceText == LocalResources.Common_TextBoxDefaultValue || SpotPriceText == LocalResources.Common_NumberWithFormat_000)
                    {
                        SpotPriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
                    }
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }

        /// <summary>
        /// Stores the inputs as fractions and years in the shared m_O fields, then dispatches by
        /// style: European to BSM_Option, American to Binomial_Option, any other style to -1. For
        /// example, a rate of 10, a dividend yield of 0, a volatility of 20 and 365 days become
        /// 0.10, 0, 0.20 and 1.0 year.
        /// </summary>
        private double CalcPrice_Option(string StrikePrice_Style, double m_OStrikePrice_d, double m_OSpotPrice_d, double m_OInterestRate_d, double m_ODividendYield_d, double m_OVolatility_d, double m_OTimetoExpire_d, string Standard_OPT_Output_CE_PE)
        {
            // The parameters share names with the fields, so this. selects the field. The fields
            // must be set before dispatch, because both pricing routines compute from them.
            this.m_OStrikePrice_d = m_OStrikePrice_d;
            this.m_OSpotPrice_d = m_OSpotPrice_d;
            this.m_OInterestRate_d = m_OInterestRate_d / 100.0;
            this.m_ODividendYield_d = m_ODividendYield_d / 100.0;
            this.m_OVolatility_d = m_OVolatility_d / 100.0;
            this.m_OTimetoExpire_d = m_OTimetoExpire_d / 365.0;
            this.m_OCallPut_b = Standard_OPT_Output_CE_PE;
            this.m_OAmerEuro_b = StrikePrice_Style;
            if (StrikePrice_Style == ConstantParameters.optionStyleEuropean)
            {
                return BSM_Option(m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, m_OVolatility_d, m_OTimetoExpire_d, Standard_OPT_Output_CE_PE);
            }
            else if (StrikePrice_Style == ConstantParameters.optionStyleAmerican)
            {
                return Binomial_Option(m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, m_OVolatility_d, m_OTimetoExpire_d, Standard_OPT_Output_CE_PE);
            }
            else
            {
                // -1 signals an unknown style string; OnClickOfCalculate would show it as the
                // premium.
                return -1;
            }
        }
        /// <summary>
        /// Bisects on volatility, in percent, until the option prices at the two bracket ends
        /// differ by less than TOLERENCE. It then returns the lower end. The target premium steers
        /// which half is kept. Each round prices three times, so American style builds three
        /// 255-level trees per round.
        /// </summary>
        private double CalcVolatility_Option(string StrikePrice_Style, double m_OStrikePrice_d, double m_OSpotPrice_d, double m_OInterestRate_d, double m_ODividendYield_d, double m_OPremimum_d, double m_OTimetoExpire_d, string Standard_OPT_Output_CE_PE)
        {
            double volatility = MINSEED;
            double vol_high = MAXSEED;
            double new_vol = 0;
            int counter = Convert.ToInt32(MAXCOUNT);
            double min_value = 0;
            double max_value = 0;
            double new_value = 0;
            // At most MAXCOUNT rounds. The post-decrement makes the test see 500, 499 and so on,
            // down to 1.
            while (counter-- > 0)
            {
                // The first midpoint of [0.00001, 100000] is about 50000. If the target lies
                // between the price at the low end and the price at the midpoint, the high end
                // drops to the midpoint, and the next midpoint is about 25000.
                new_vol = (volatility + vol_high) / 2.0;
                min_value = CalcPrice_Option(StrikePrice_Style, m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, volatility, m_OTimetoExpire_d, Standard_OPT_Output_CE_PE);
                max_value = CalcPrice_Option(StrikePrice_Style, m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, vol_high, m_OTimetoExpire_d, Standard_OPT_Output_CE_PE);
                new_value = CalcPrice_Option(StrikePrice_Style, m_OStrikePrice_d, m_OSpotPrice_d, m_OInterestRate_d, m_ODividendYield_d, new_vol, m_OTimetoExpire_d, Standard_OPT_Output_CE_PE);
                //Limiting the volatility to the Minimum SEED value
                if (min_value < MINSEED) volatility = MINSEED;
                //Limiting the volatility to the Maximum SEED value
                if (max_value > MAXSEED) vol_high = MAXSEED;
                //Tightening the minimum and maximum range of the volatility depending on the new_value obtained
                if ((m_OPremimum_d >= min_value) && (m_OPremimum_d <= new_value)) vol_high = new_vol;
                // When the target lies between the midpoint price and the high-end price, the low
                // end rises to the midpoint instead. If neither test holds, the bracket is
                // unchanged for that round.
                if ((m_OPremimum_d <= max_value) && (m_OPremimum_d >= new_value)) volatility = new_vol;
                //we break out of the loop when change is less than tolerance
                if (Math.Abs(min_value - max_value) < TOLERENCE) return volatility;

            }
            // If 500 rounds pass without convergence, the result is MAXSEED when the premium is at
            // least the strike, otherwise MINSEED.
            if (m_OPremimum_d >= m_OStrikePrice_d) return MAXSEED; else return MINSEED;
        }
        /// <summary>
        /// Computes delta, rho, theta, gamma and vega into the m_*_d fields. The European branch
        /// uses closed-form formulas and the d1 and d2 values from the preceding BSM_Option call.
        /// The American branch takes finite differences from the trees and two repriced bumps. Both
        /// branches finish by scaling to per-point and per-day units.
        /// </summary>
        private void CalculateGreek(double strikePrice, double SpotPrice, double IntrRate, double DY, double Volatility, double TimetoMaturity, string putcall, string Styleselected)
        {
            // With zero time, volatility or spot the method returns at once, and the greek fields
            // keep whatever the previous call left.
            if ((TimetoMaturity == 0) || (Volatility == 0) || (SpotPrice == 0)) return;

            if (Styleselected == ConstantParameters.optionStyleEuropean)
            {
                // These are the same scalings CalcPrice_Option applies, so the formulas work in
                // fractions and years.
                Volatility = Volatility / 100.0;
                IntrRate = IntrRate / 100.0;
                DY = DY / 100.0;
                TimetoMaturity = TimetoMaturity / 365.0;

                // q_dcf and r_dcf are the dividend and interest discount factors e^(−qT) and
                // e^(−rT).
                double q_dcf = Math.Exp(-DY * TimetoMaturity);
                double r_dcf = Math.Exp(-IntrRate * TimetoMaturity);
                if (putcall == LocalResources.Common_Op_OptCal_OptionType_Call)
                {
                    // Call delta is e^(−qT)·N(d1). Theta combines the decay term with the dividend
                    // and interest terms.
                    m_Delta_d = Math.Exp(-DY * TimetoMaturity) * m_NormDist1_ld;
                    m_Rho_d = strikePrice * TimetoMaturity * r_dcf * m_NormDist2_ld * q_dcf;
                    m_Theta_d = -(SpotPrice * calc_Gauss_function(m_Dist1_d) * Volatility * q_dcf / (2.0 * Math.Sqrt(TimetoMaturity))) + (DY * SpotPrice * m_NormDist1_ld * q_dcf) - (IntrRate * strikePrice * r_dcf * m_NormDist2_ld);
                }
                else if (putcall == LocalResources.Common_Op_OptCal_OptionType_Put)
                {
                    // Put delta is e^(−qT)·(N(d1) − 1), which lies between −e^(−qT) and 0; rho and
                    // theta use N(−d2) and N(−d1).
                    m_Delta_d = q_dcf * (m_NormDist1_ld - 1);
                    m_Rho_d = -strikePrice * TimetoMaturity * r_dcf * m_NormNegDist2_ld * q_dcf;
                    m_Theta_d = -(SpotPrice * calc_Gauss_function(m_Dist1_d) * Volatility * q_dcf / (2.0 * Math.Sqrt(TimetoMaturity))) - (DY * SpotPrice * m_NormNegDist1_ld * q_dcf) + (IntrRate * strikePrice * r_dcf * m_NormNegDist2_ld);
                }
                // Gamma and vega use the normal density at d1 and are the same for call and put.
                // Vega is per unit of volatility here and is divided by 100 below.
                m_Gamma_d = calc_Gauss_function(m_Dist1_d) * q_dcf / (SpotPrice * Volatility * Math.Sqrt(TimetoMaturity));
                m_Vega_d = SpotPrice * Math.Sqrt(TimetoMaturity) * calc_Gauss_function(m_Dist1_d) * q_dcf;
            }
            else if (Styleselected == ConstantParameters.optionStyleAmerican)
            {
                // Delta is the slope between the two level-1 nodes. For example, with spot 100 and
                // u ≈ 1.0126 those nodes sit near 101.26 and 98.755, so the value difference is
                // divided by about 2.505.
                m_Delta_d = (m_PremiumTree_d[1, 1] - m_PremiumTree_d[1, 0]) / (m_PriceTree_d[1, 1] - m_PriceTree_d[1, 0]);
                // Gamma is the change in slope across the three level-2 nodes, divided by half
                // their price span. Node [2,1] equals the spot, because u·d = 1, so [0,0] stands
                // in for its price.
                m_Gamma_d = ((m_PremiumTree_d[2, 2] - m_PremiumTree_d[2, 1]) / (m_PriceTree_d[2, 2] - m_PriceTree_d[0, 0]) - (m_PremiumTree_d[2, 1] - m_PremiumTree_d[2, 0]) / (m_PriceTree_d[0, 0] - m_PriceTree_d[2, 0])) / (0.5 * (m_PriceTree_d[2, 2] - m_PriceTree_d[2, 0]));
                // Node [2,1] has the same price as the root two steps later, so the value
                // difference over 2·dt gives theta per year.
                m_Theta_d = (m_PremiumTree_d[2, 1] - m_PremiumTree_d[0, 0]) / (2 * m_timeinterval_d);
                // The root value is saved first, because each repricing below rebuilds both trees
                // and overwrites the m_O fields.
                double PremiumTemp = m_PremiumTree_d[0, 0];
                // Vega comes from a 1 percent relative bump in volatility. Volatility is still in
                // percent here, and CalcPrice_Option scales it again.
                double PremiumTemp_1 = CalcPrice_Option(Styleselected, strikePrice, SpotPrice, IntrRate, DY, Volatility * 1.01, TimetoMaturity, putcall);
                m_Vega_d = (PremiumTemp_1 - PremiumTemp) / (0.01 * Volatility);
                // Rho uses a 1 percent relative bump in the rate in the same way. Afterwards the
                // shared fields and trees hold the state of this bumped pricing.
                PremiumTemp_1 = CalcPrice_Option(Styleselected, strikePrice, SpotPrice, IntrRate * 1.01, DY, Volatility, TimetoMaturity, putcall);
                m_Rho_d = (PremiumTemp_1 - PremiumTemp) / (0.01 * IntrRate);
            }
            // The final scaling gives rho and vega per one percentage point and theta per day. For
            // example, a vega of 37.5 becomes 0.375 and an annual theta of −6.5 becomes about
            // −0.0178.
            m_Rho_d = m_Rho_d / 100;
            m_Vega_d = m_Vega_d / 100;
            m_Theta_d = m_Theta_d / 365;


        }
        /// <summary>
        /// Standard normal density e^(−x²/2)/√(2π); at x = 0 it is about 0.3989.
        /// </summary>
        private double calc_Gauss_function(double x)
        {
            double gBS_gdash = Math.Exp(-Math.Pow(x, 2.0) / (2)) / Math.Sqrt(2.0 * Math.PI);
            return (gBS_gdash);
        }
        /// <summary>
        /// Standard normal cumulative probability from a fifth-order polynomial approximation.
        /// Negative inputs use symmetry, 1 − N(−x), and zero returns exactly 0.5. For x = 1: t ≈
        /// 0.8119, the polynomial sum ≈ 0.6557, and the result is 1 − 0.2420 × 0.6557 ≈ 0.8413.
        /// </summary>
        private double norm_func(double x)
        {
            if (x < 0)
            {
                double val = norm_func(-x);
                return (1.0 - val);
            }
            else if (x == 0) return 0.5;
            else
            {
                double t = 1.0 / (1.0 + (0.2316419 * x));
                // 0.39894228 is 1/√(2π), so this is the density at x that scales the polynomial in
                // t.
                double ret = (0.39894228 * Math.Exp(-(0.5) * Math.Pow(x, 2.0)));
                ret = 1.0 - (ret * (0.31938153 * t - 0.356563782 * Math.Pow(t, 2.0) + 1.781477937 * Math.Pow(t, 3.0) - 1.821255978 * Math.Pow(t, 4.0) + 1.330274429 * Math.Pow(t, 5.0)));
                return (ret);
            }
        }
        /// <summary>
        /// Returns x2 when the values are equal; Binomial_Option uses it to floor payoffs at zero
        /// and to choose early exercise.
        /// </summary>
        private double calc_Max(double x1, double x2)
        {
            if (x1 > x2) return x1;
            else return x2;
        }
        private double calc_Min(double x1, double x2)
        {
            if (x1 < x2) return x1;
            else return x2;
        }
        /// <summary>
        /// Closed-form European price with a continuous dividend yield, computed from the m_O
        /// fields. With spot 100, strike 100, rate 0.10, yield 0, volatility 0.20 and one year, d1
        /// = 0.6 and d2 = 0.4, giving a call of about 13.27 and a put of about 3.75.
        /// </summary>
        private double BSM_Option(double strikePrice, double spotPrice, double interestRate, double dividendYield, double volatility, double timeToExpire, string callPut)
        {
            double BSM_CallPremiumValue = 0.0;
            double BSM_PutPremiumValue = 0.0;
            // At or past expiry the call is spot minus strike and the put strike minus spot,
            // floored at zero. This return also avoids the division by zero in d1.
            if (m_OTimetoExpire_d <= 0.0)
            {
                if (callPut == LocalResources.Common_Op_OptCal_OptionType_Call)
                {
                    return (m_OSpotPrice_d > m_OStrikePrice_d ? m_OSpotPrice_d - m_OStrikePrice_d : 0.0);
                }
                else if (callPut == LocalResources.Common_Op_OptCal_OptionType_Put)
                {
                    return (m_OSpotPrice_d > m_OStrikePrice_d ? 0.0 : m_OStrikePrice_d - m_OSpotPrice_d);
                }
            }
            // d1 = (ln(S/K) + (r − q + σ²/2)T)/(σ√T). In the example, (0 + 0.12 × 1)/0.2 = 0.6.
            this.m_Dist1_d = (Math.Log(m_OSpotPrice_d / m_OStrikePrice_d)
                                     + (m_OInterestRate_d - m_ODividendYield_d
                                     + (0.5) * Math.Pow(m_OVolatility_d, 2.0))
                                     * m_OTimetoExpire_d) / (m_OVolatility_d * Math.Sqrt(m_OTimetoExpire_d));

            // d2 = d1 − σ√T, which is 0.4 in the example. CalculateGreek also reads both values
            // and their normal probabilities.
            this.m_Dist2_d = m_Dist1_d
                                  - (m_OVolatility_d * Math.Sqrt(m_OTimetoExpire_d));
            this.m_NormDist1_ld = norm_func(m_Dist1_d);
            this.m_NormNegDist1_ld = norm_func(-m_Dist1_d);
            this.m_NormDist2_ld = norm_func(m_Dist2_d);
            this.m_NormNegDist2_ld = norm_func(-m_Dist2_d);
            if (m_OTimetoExpire_d <= 0.0)
            {
                if (callPut == LocalResources.Common_Op_OptCal_OptionType_Call)
                {
                    BSM_CallPremiumValue = m_OSpotPrice_d > m_OStrikePrice_d ? m_OSpotPrice_d - m_OStrikePrice_d : 0.0;
                }
                else
                {
                    BSM_PutPremiumValue = m_OSpotPrice_d > m_OStrikePrice_d ? 0.0 : m_OStrikePrice_d - m_OSpotPrice_d;
                }
            }
            else
            {

                // The call is S·e^(−qT)·N(d1) − K·e^(−rT)·N(d2) and the put is K·e^(−rT)·N(−d2) −
                // S·e^(−qT)·N(−d1). Their difference equals S·e^(−qT) − K·e^(−rT), about 9.52 in
                // the example.
                double r_dcf = Math.Exp(-m_OInterestRate_d
                                        * m_OTimetoExpire_d);
                double q_dcf = Math.Exp(-m_ODividendYield_d
                                        * m_OTimetoExpire_d);
                BSM_CallPremiumValue = m_OSpotPrice_d * q_dcf * m_NormDist1_ld
                                                - m_OStrikePrice_d * r_dcf * m_NormDist2_ld;
                BSM_PutPremiumValue = m_OStrikePrice_d * r_dcf * m_NormNegDist2_ld
                                                - m_OSpotPrice_d * q_dcf * m_NormNegDist1_ld;
            }
            if (callPut == LocalResources.Common_Op_OptCal_OptionType_Call)
            {
                return BSM_CallPremiumValue;
            }
            else
            {
                return BSM_PutPremiumValue;
            }
        }
        /// <summary>
        /// American price on a 255-step tree. The price lattice is built forward from the spot, the
        /// payoffs are set at the last level, and values are rolled back to the root, taking at
        /// each node the larger of immediate exercise and the weighted continuation.
        /// </summary>
        private double Binomial_Option(double strikePrice, double spotPrice, double interestRate, double dividendYield, double volatility, double timeToExpire, string callPut)
        {

            // Expired options return intrinsic value before any step size is computed.
            if (m_OTimetoExpire_d <= 0.0)
            {
                if (callPut == LocalResources.Common_Op_OptCal_OptionType_Call)
                {
                    return (m_OSpotPrice_d > m_OStrikePrice_d ? m_OSpotPrice_d - m_OStrikePrice_d : 0.0);
                }
                else if (callPut == LocalResources.Common_Op_OptCal_OptionType_Put)
                {
                    return (m_OSpotPrice_d > m_OStrikePrice_d ? 0.0 : m_OStrikePrice_d - m_OSpotPrice_d);
                }
            }
            // Step length in years; one year gives about 0.003922.
            this.m_timeinterval_d = (1.0 * m_OTimetoExpire_d) / (1.0 * MAX_TREELEVELS);
            double eu = Math.Exp(m_OVolatility_d * (Math.Sqrt(m_timeinterval_d)));
            double ed = Math.Exp(-m_OVolatility_d * (Math.Sqrt(m_timeinterval_d)));
            double er = Math.Exp(m_OInterestRate_d * (m_timeinterval_d));
            // Up probability p = (e^(r·dt) − d)/(u − d). With σ = 0.2, r = 0.1 and one year, u ≈
            // 1.012603, d ≈ 0.987554 and p ≈ 0.5125.
            m_OProbUp_d = (er - ed) / (eu - ed);
            m_OProbDn_d = 1 - m_OProbUp_d;
            // An up probability above 1 gives 0 instead of a price.
            if ((m_OProbUp_d > 1.0)) return 0.0;
            else
            {
                int level, i;
                double PremiumTemp_y;
                // Both trees are zeroed across their full allocated size before each build, so no
                // values from a previous call remain.
                for (level = 0; level < (MAX_TREELEVELS + 1); level++)
                    for (i = 0; i < (MAX_TREELEVELS + 2); i++)
                        m_PremiumTree_d[level, i] = 0;
                for (level = 0; level < (MAX_TREELEVELS + 1); level++)
                    for (i = 0; i < (MAX_TREELEVELS + 2); i++)
                        m_PriceTree_d[level, i] = 0;
                m_PriceTree_d[0, 0] = m_OSpotPrice_d;
                // Each level shifts the lowest node down by d and derives every other node by
                // moving up from the node diagonally below. The inner loop stops at i = level, so
                // level n has n+1 nodes.
                for (level = 1; level <= MAX_TREELEVELS; level++)
                {
                    m_PriceTree_d[level, 0] = m_PriceTree_d[level - 1, 0] * ed;
                    for (i = 1; i <= MAX_TREELEVELS + 1; i++)
                    {
                        m_PriceTree_d[level, i] = m_PriceTree_d[level - 1, i - 1] * eu;
                        if (i == level)
                        {
                            break;
                        }
                    }
                }
                // Payoffs at the last level are max(S − K, 0) for a call and max(K − S, 0) for a
                // put.
                for (i = 0; i <= (MAX_TREELEVELS + 1); i++)
                {
                    m_PremiumTree_d[MAX_TREELEVELS, i] = (callPut == LocalResources.Common_Op_OptCal_OptionType_Call) ? calc_Max(m_PriceTree_d[MAX_TREELEVELS, i] - m_OStrikePrice_d, 0) : calc_Max(m_OStrikePrice_d - m_PriceTree_d[MAX_TREELEVELS, i], 0);
                }
                // Rolls back from level 254 to 0. Each node weighs its down child by the down
                // probability and its up child by the up probability, then keeps the larger of
                // that and the exercise value.
                for (level = MAX_TREELEVELS - 1; level >= 0; level--)
                    for (i = 0; i < (level + 1); i++)
                    {
                        PremiumTemp_y = (m_PremiumTree_d[level + 1, i] * m_OProbDn_d) + (m_PremiumTree_d[level + 1, i + 1] * m_OProbUp_d);
                        m_PremiumTree_d[level, i] = (callPut == LocalResources.Common_Op_OptCal_OptionType_Call) ? calc_Max(m_PriceTree_d[level, i] - m_OStrikePrice_d, PremiumTemp_y) : calc_Max(m_OStrikePrice_d - m_PriceTree_d[level, i], PremiumTemp_y);
                    }
                // A negative root value is returned as 0.
                return (m_PremiumTree_d[0, 0] < 0) ? 0 : m_PremiumTree_d[0, 0];

            }
        }

        #region Clear Fields
        /// <summary>
        /// Resets the inputs for a new underlying. When results are shown, they become two blank
        /// rows, call and put. The premiums, volatility and dividend yield go back to zero defaults
        /// and the strike to the segment's default. The interest rate is kept, so a saved rate
        /// persists.
        /// </summary>
        public void ClearFields()
        {
            if ((OptionCalculatorOutput != null) && (OptionCalculatorOutput.Count > 0))
            {
                OptionCalculatorOutput.Clear();
                OptionCalculatorModel objOptionCalculatorModelCall = new OptionCalculatorModel();
                objOptionCalculatorModelCall.IsType = LocalResources.Common_Op_OptCal_OptionType_Call;
                OptionCalculatorOutput.Add(objOptionCalculatorModelCall);
                OptionCalculatorModel objOptionCalculatorModelPut = new OptionCalculatorModel();
                objOptionCalculatorModelPut.IsType = LocalResources.Common_Op_OptCal_OptionType_Put;
                OptionCalculatorOutput.Add(objOptionCalculatorModelPut);
                

            }
            ReplyOptionBox = string.Empty;
            VolatilityText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            PremiumCallText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            PremiumPutText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            DividendYieldText = LocalResources.Common_TextBoxDefaultValue_0Zeros;
            if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
                StrikePriceText = LocalResources.Common_TextBoxDefaultValue_4Zeros;
            else
                StrikePriceText = LocalResources.Common_TextBoxDefaultValue_0Zeros;

        }
        #endregion
        /// <summary>
        /// Cal Of Time To Expire
        /// </summary>
        public void CalculateDate()
        {
            try
            {
            }
            catch (Exception ex)
            {
                Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }

        #region Save InteresteRate
        /// <summary>
        /// Saves the interest rate text to the OC_InetrestRateFile path under the startup folder,
        /// but only for values in (0, 999]. Any existing file is deleted and rewritten. Text that
        /// does not parse throws, and the exception is logged without a message to the user.
        /// </summary>
        public void SaveInterestRate()
        {
            try
            {
                if (Convert.ToDouble(InteresteRateText) > 0 && Convert.ToDouble(InteresteRateText) <= 999)
                {
                    string FileSavePath = System.Windows.Forms.Application.StartupPath + LocalResources.OC_InetrestRateFile;
                    if (File.Exists(FileSavePath)) File.Delete(FileSavePath);
                    File.WriteAllText(FileSavePath, InteresteRateText);
                    ReplyBoxTextColor = LocalResources.Common_SuccessColor;
                    // The success message embeds the saved text between two resource strings.
                    ReplyOptionBox = LocalResources.OptionCalculator_InterestRate_Success1 + InteresteRateText + LocalResources.OptionCalculator_InterestRate_Success2;

                }
                else
                {
                    ReplyBoxTextColor = LocalResources.Common_ErrorColor;
                    ReplyOptionBox = LocalResources.OptionCalculator_EnterValidInterestRate;
                    return;
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }
        /// <summary>
        /// Loads the saved rate at construction, when the file exists. If the result is the
        /// placeholder text, the plain zero default is used instead.
        /// </summary>
        public void ReadIntRateFromFile()
        {
            try
            {
                string ReadPath = System.Windows.Forms.Application.StartupPath + LocalResources.OC_InetrestRateFile;
                if (File.Exists(ReadPath)) InteresteRateText = File.ReadAllText(ReadPath);
                if (InteresteRateText == LocalResources.Common_TextBoxDefaultValue) { InteresteRateText = LocalResources.Common_TextBoxDefaultValue_0Zeros; }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, LocalResources.Common_Unexpected_Error);
            }
        }
        #endregion

        /// <summary>
        /// Escape handler. It passes the window to SetWindowsLocation, re-enables and focuses its
        /// owner, removes the window's name through RemoveFromWindowsDict, and hides the window.
        /// Hiding rather than closing keeps the window available for reuse.
        /// </summary>
        private void _Escape(object obj)
        {
            objOptioncalculator = Application.Current.Windows.OfType<CommonFrontEnd.View.OptionCaculator>().FirstOrDefault();

            if (objOptioncalculator != null)
            {
                CommonFrontEnd.Common.CommonFunctions.SetWindowsLocation(objOptioncalculator);

                if (objOptioncalculator.Owner != null)
                {
                    // The owner is re-enabled before it is focused and activated, so input returns
                    // to it.
                    objOptioncalculator.Owner.IsEnabled = true;
                    objOptioncalculator.Owner.Focus();
                    objOptioncalculator.Owner.Activate();
                }

                CommonFrontEnd.Common.CommonFunctions.RemoveFromWindowsDict(objOptioncalculator?.Name);

                objOptioncalculator?.Hide();
                 
            }
        }

        /// <summary>
        /// Requests a quote for a token when it has no broadcast yet or is unknown. This is skipped
        /// on institutional terminals and on terminals other than ZALVITRO. ScripSelectedSegment must
        /// parse as a Segment enum name, or Enum.Parse throws.
        /// </summary>
        public void MemberQueryOC(Int64 AssetScripCode)
        {
            if (Utility.ClientDetails.GETInstance.IsInstTerminal || !Utility.ClientDetails.GETInstance.IsZalvitroTerminal) return;

            string SegType = Convert.ToString((CommonFrontEnd.Common.Enumerations.Segment)Enum.Parse(typeof(CommonFrontEnd.Common.Enumerations.Segment), ScripSelectedSegment));

            Int32 ScripCode = Convert.ToInt32(AssetScripCode);

            // The first broadcast entry whose ScripCode_l equals the code decides the path.
            var objScripDetails = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Values.Where(a => a.ScripCode_l == ScripCode)
                .FirstOrDefault();

            if (objScripDetails != null)
            {
                // A known scrip is queried only while its broadcast has not yet come; an unknown
                // scrip is always queried.
                if (!objScripDetails.HasBroadcastCome)
                {
                    CommonFrontEnd.Model.Order.QUERYPCASMKTINFOREQ objQuery_Req = CreateMemberQueryRequest(ScripCode);

                    // CreateMemberQueryRequest fills ScripCodes_la with AssetTokenNumber, so this
                    // assignment must follow it to send the code passed in.
                    objQuery_Req.ScripCodes_la = ScripCode;

                    // Each request gets a new MemberQuery wrapper around a new processor.
                    Utility.MemberQuery objMemberQuery = new Utility.MemberQuery(new CommonFrontEnd.Processor.Order.MemberQuery());

                    objMemberQuery.SendRequest(objQuery_Req);
                }
            }
            else
            {
                // Same request as above, for a scrip the broadcast dictionary does not hold yet.
                CommonFrontEnd.Model.Order.QUERYPCASMKTINFOREQ objQuery_Req = CreateMemberQueryRequest(ScripCode);

                objQuery_Req.ScripCodes_la = ScripCode;

                Utility.MemberQuery objMemberQuery = new Utility.MemberQuery(new CommonFrontEnd.Processor.Order.MemberQuery());

                objMemberQuery.SendRequest(objQuery_Req);
            }
        }

        /// <summary>
        /// Builds a quote request whose scrip count and message tag depend on the segment. SegType
        /// round-trips ScripSelectedSegment through the Segment enum, so it equals the enum name of
        /// the parsed value. A segment matching no branch leaves the count and tag at their
        /// defaults.
        /// </summary>
        public CommonFrontEnd.Model.Order.QUERYPCASMKTINFOREQ CreateMemberQueryRequest(Int32 Scripcode)
        {
            string SegType = Convert.ToString((CommonFrontEnd.Common.Enumerations.Segment)Enum.Parse(typeof(CommonFrontEnd.Common.Enumerations.Segment), ScripSelectedSegment));

            CommonFrontEnd.Model.Order.QUERYPCASMKTINFOREQ objQuery_Req = new CommonFrontEnd.Model.Order.QUERYPCASMKTINFOREQ();

            // The odd-lot flag is reset on every request and set again only on the odd-lot path
            // below.
            Global.UtilityOrderDetails.GETInstance.OddLotBestFiveQuery = false;

            if (SegType == LocalResources.Common_NSECM || SegType == LocalResources.Common_BSECM)
            {
                // For the first two resource segments, the scrip's PartitionId decides. The
                // odd-lot partition is used only while odd-lot is connected; otherwise the request
                // keeps its defaults.
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[Scripcode].PartitionId == LocalResources.Common_OddLotPartition)
                {
                    if (Global.UtilityAuctionDetails.GetInstance.IsOddLotConnected == true)
                    {
                        objQuery_Req.NoOfScrips_s = 1;
                        objQuery_Req.MessageTag = 604;
                        Global.UtilityOrderDetails.GETInstance.OddLotBestFiveQuery = true;
                    }
                }
                else
                {
                    objQuery_Req.NoOfScrips_s = 1;
                    objQuery_Req.MessageTag = 601;
                }
            }
            else if (SegType == LocalResources.Common_Sem_DerivativeSegment)
            {
                objQuery_Req.NoOfScrips_s = 1;
                objQuery_Req.MessageTag = 601;
            }
            else if (SegType == LocalResources.Common_Sem_CurrencySegment)
            {
                objQuery_Req.NoOfScrips_s = 3;
                objQuery_Req.MessageTag = 603;
            }
            else if (SegType == LocalResources.Common_Sem_CommoditySegment)
            {
                objQuery_Req.NoOfScrips_s = 2;
                objQuery_Req.MessageTag = 602;
            }
            // Defaults to the underlying token; MemberQueryOC overwrites it with the code it was
            // given.
            objQuery_Req.ScripCodes_la = Convert.ToInt32(AssetTokenNumber);

            return objQuery_Req;

        }

        #region New Broad Cast
        /// <summary>
        /// Routes each broadcast by token: the underlying goes to UpdateOC, and the queried call or
        /// put contract goes to UpdateLTP. One broadcast can match more than one token and then
        /// runs each matching update.
        /// </summary>
        public void objBroadCastProcessor_OnBroadCastRecievedNew(BroadcastReceiver.ScripDetails s)
        {
            if (AssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
            {
                UpdateOC(s);
            }
            if (CALLAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
            {
                UpdateLTP(s);
            }
            if (PUTAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
            {
                UpdateLTP(s);
            }
        }
        public void UpdateOC(BroadcastReceiver.ScripDetails s)
        {
            // Segment names are compared with resource strings here, while UpdateLTP compares them
            // with enum names.
            if (ScripSelectedSegment == LocalResources.Common_NSECM || ScripSelectedSegment == LocalResources.Common_Sem_DerivativeSegment)
            {
                // Falls back from last trade rate to close rate to previous close, and finally to
                // the objDicDP previous close for AssetTokenNumber. Each value goes through
                // GetRateBandConvert with two decimals.
                if (s.lastTradeRateL == 0)
                {
                    if (s.closeRateL == 0)
                    {
                        if (s.PrevcloseRateL == 0)
                        {
                            //keep displaying previous close if last trade and close rate is zero
                            SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 2, (int)AssetTokenNumber);

                        }
                        else
                        {
                            SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 2, (int)AssetTokenNumber);
                        }


                    }
                    else
                    {
                        SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 2, (int)AssetTokenNumber);
                    }

                }
                else
                {
                    SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.lastTradeRateL, 2, (int)AssetTokenNumber);
                }
            }
            else if (ScripSelectedSegment == LocalResources.Common_Sem_CurrencySegment)
            {
                // Currency starts from the close rate, skipping the last trade rate, and uses four
                // decimals.
                if (s.closeRateL == 0)
                {
                    if (s.PrevcloseRateL == 0)
                    {
                        SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 4, (int)AssetTokenNumber);

                    }
                    else
                    {
                        SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 4, (int)AssetTokenNumber);
                    }
                }

                else
                {

                    SpotPriceText = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 4, (int)AssetTokenNumber);
                }
            }
        }
        /// <summary>
        /// Fills DisplayCall or DisplayPut from a broadcast for the queried contract, then rebuilds
        /// the output rows. The new model object only carries the text; DisplayCall or DisplayPut
        /// is what persists.
        /// </summary>
        public void UpdateLTP(BroadcastReceiver.ScripDetails s)
        {

            string display = string.Empty;
            string ExpiryDate = string.Empty;

            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                // Derivative and commodity use two decimals. The call token is tested first, so a
                // broadcast carrying both tokens updates only the call.
                if (CALLAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
                {
                    OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                    if (s.lastTradeRateL == 0)
                    {
                        if (s.closeRateL == 0)
                        {
                            if (s.PrevcloseRateL == 0)
                            {
                                // The last fallback reads objDicDP's previous close for
                                // AssetTokenNumber and converts it with that same token.
                                objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 2, (int)AssetTokenNumber);
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 2, (int)AssetTokenNumber);
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }

                        }
                        else
                        {
                            objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 2, (int)AssetTokenNumber);
                            DisplayCall = objOptionCalculatorModel.CallLTP;
                        }

                    }
                    else
                    {

                        objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.lastTradeRateL, 2, (int)AssetTokenNumber);
                        DisplayCall = objOptionCalculatorModel.CallLTP;
                    }

                }
                else if (PUTAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
                {
                    OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                    if (s.lastTradeRateL == 0)
                    {
                        if (s.closeRateL == 0)
                        {
                            if (s.PrevcloseRateL == 0)
                            {
                                objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 2, (int)AssetTokenNumber);
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 2, (int)AssetTokenNumber);
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                        }
                        else
                        {
                            objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 2, (int)AssetTokenNumber);
                            DisplayPut = objOptionCalculatorModel.PutLTP;
                        }

                    }
                    else
                    {
                        objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.lastTradeRateL, 2, (int)AssetTokenNumber);
                        DisplayPut = objOptionCalculatorModel.PutLTP;
                    }
                }
            }


            // Currency repeats the same fallback chain with four decimals.
            if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
            {
                if (CALLAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
                {
                    OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                    if (s.lastTradeRateL == 0)
                    {
                        if (s.closeRateL == 0)
                        {
                            if (s.PrevcloseRateL == 0)
                            {
                                objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 4, (int)AssetTokenNumber);
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 4, (int)AssetTokenNumber);
                                DisplayCall = objOptionCalculatorModel.CallLTP;
                            }

                        }
                        else
                        {
                            objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 4, (int)AssetTokenNumber);
                            DisplayCall = objOptionCalculatorModel.CallLTP;
                        }

                    }
                    else
                    {

                        objOptionCalculatorModel.CallLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.lastTradeRateL, 4, (int)AssetTokenNumber);
                        DisplayCall = objOptionCalculatorModel.CallLTP;
                    }



                }
                else if (PUTAssetTokenNumber == s.ScriptCode_ZalvitroToken_NseToken)
                {
                    OptionCalculatorModel objOptionCalculatorModel = new OptionCalculatorModel();
                    if (s.lastTradeRateL == 0)
                    {
                        if (s.closeRateL == 0)
                        {
                            if (s.PrevcloseRateL == 0)
                            {
                                objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)MasterSharedMemory.objDicDP.Where(a => a.Key == AssetTokenNumber).Select(x => x.Value.PreviousClosePrice).FirstOrDefault(), 4, (int)AssetTokenNumber);
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                            else
                            {
                                objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.PrevcloseRateL, 4, (int)AssetTokenNumber);
                                DisplayPut = objOptionCalculatorModel.PutLTP;
                            }
                        }
                        else
                        {
                            objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.closeRateL, 4, (int)AssetTokenNumber);
                            DisplayPut = objOptionCalculatorModel.PutLTP;
                        }

                    }
                    else
                    {
                        objOptionCalculatorModel.PutLTP = CommonFrontEnd.Common.CommonFunctions.GetRateBandConvert((double)s.lastTradeRateL, 4, (int)AssetTokenNumber);
                        DisplayPut = objOptionCalculatorModel.PutLTP;
                    }
                }
            }



            // Runs after any broadcast routed here, so the grid shows the new LTP alongside the
            // last computed values, with the success message.
            fillDatagrid();
        }


        #endregion
    }
}
