using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The scrip information windows (ScripInfo for equity and debt, ScripInfo2 for derivative and
    /// currency): the details of one scrip read from the scrip master and its VaR margins from the
    /// broadcast memory. MainWindowVM.OpenScripWindow hands it the scrip through the setter of the
    /// scrip's kind (the _EQ setters for a single contract, the plain ones for a spread).
    /// </summary>
    public class ScripInfoVM : BaseViewModel
    {
        private const string SingleText = "Single";
        private const string SpreadText = "Spread";
        private static ScripInfoVM _getInstance;

        /// <summary>The one view model of the equity/debt and derivative/currency info windows.</summary>
        public static ScripInfoVM GetInstance
        {
            get { return _getInstance ?? (_getInstance = new ScripInfoVM()); }
        }

        private long _scripCode;
        private string _scripId;
        private string _scripName;
        private string _segment;
        private string _group;
        private string _marketLot;
        private string _tickSize;
        private string _expiryDate;
        private string _instrumentType;
        private string _scripType;
        private string _varEM;
        private string _varIM;

        public long ScripCode { get { return _scripCode; } set { _scripCode = value; NotifyPropertyChanged(); } }
        public string ScripId { get { return _scripId; } set { _scripId = value; NotifyPropertyChanged(); } }
        public string ScripName { get { return _scripName; } set { _scripName = value; NotifyPropertyChanged(); } }
        public string Segment { get { return _segment; } set { _segment = value; NotifyPropertyChanged(); } }
        public string Group { get { return _group; } set { _group = value; NotifyPropertyChanged(); } }
        public string MarketLot { get { return _marketLot; } set { _marketLot = value; NotifyPropertyChanged(); } }
        public string TickSize { get { return _tickSize; } set { _tickSize = value; NotifyPropertyChanged(); } }
        public string ExpiryDate { get { return _expiryDate; } set { _expiryDate = value; NotifyPropertyChanged(); } }
        public string InstrumentType { get { return _instrumentType; } set { _instrumentType = value; NotifyPropertyChanged(); } }
        /// <summary>Single contract or spread, as the setter named it.</summary>
        public string ScripType { get { return _scripType; } set { _scripType = value; NotifyPropertyChanged(); } }
        public string VarEM { get { return _varEM; } set { _varEM = value; NotifyPropertyChanged(); } }
        public string VarIM { get { return _varIM; } set { _varIM = value; NotifyPropertyChanged(); } }

        // Equity and debt scrips (ScripInfo).
        public void SetScripInfo2val_EQ(long scripCode) { LoadScrip(scripCode, false); }
        public void SetScripInfoval_EQ(long scripCode) { LoadScrip(scripCode, false); }

        // Derivative scrips (ScripInfo2): a single contract, a spread.
        public void SetScripInfo2val(long scripCode) { LoadScrip(scripCode, true); }

        // Currency scrips (ScripInfo2): a single contract, a spread.
        public void SetScripInfo2val_CR_EQ(long scripCode) { LoadScrip(scripCode, false); }
        public void SetScripInfo2val_CR(long scripCode) { LoadScrip(scripCode, true); }

        // Commodity scrips (ScripInfo3): a single contract, a spread, and the equity-like ones.
        public void SetScripInfo3val_CO(long scripCode) { LoadScrip(scripCode, false); }
        public void SetScripInfo3val_SP(long scripCode) { LoadScrip(scripCode, true); }
        public void SetScripInfo3val_EQ(long scripCode) { LoadScrip(scripCode, false); }

        /// <summary>Shows the scrip given, a spread when the master marks it as a strategy.</summary>
        public void ScripInfoLookOut(long scripCode)
        {
            ScripMasterAll scrip;
            bool spread = MasterSharedMemory.objScripMasterDictAll.TryGetValue(scripCode, out scrip) && scrip.statergyID != -1;
            LoadScrip(scripCode, spread);
        }

        /// <summary>
        /// Fills the details from the scrip master (prices and tick sizes are held scaled by the
        /// scrip's precision) and the VaR margins (held multiplied by 100); a scrip not in the
        /// master leaves only its code shown.
        /// </summary>
        protected void LoadScrip(long scripCode, bool spread)
        {
            try
            {
                ScripCode = scripCode;
                ScripType = spread ? SpreadText : SingleText;
                ScripMasterAll scrip;
                if (!MasterSharedMemory.objScripMasterDictAll.TryGetValue(scripCode, out scrip))
                {
                    ScripId = ScripName = Segment = Group = MarketLot = TickSize = ExpiryDate = InstrumentType = VarEM = VarIM = string.Empty;
                    return;
                }
                ScripId = scrip.ScripId;
                ScripName = scrip.ScripName;
                Segment = CommonFunctions.GetSegmentName(scrip.segmentNo - 1);
                Group = scrip.GroupName;
                MarketLot = Convert.ToString(scrip.MarketLot > 0 ? scrip.MarketLot : scrip.QuantityMultiplier);
                TickSize = CommonFunctions.GetValueInDecimal(scrip.TickSize / Math.Pow(10, scrip.Precision), scrip.Precision);
                ExpiryDate = scrip.ExpiryDate;
                InstrumentType = scrip.InstrumentType == '\0' ? string.Empty : scrip.InstrumentType.ToString();

                BroadcastReceiver.VarMainDetails var;
                if (SubscribeList.VarMemory.SubscribeVarMemoryDict.TryGetValue((int)scripCode, out var))
                {
                    VarEM = CommonFunctions.GetValueInDecimal(var.ELMPercentage / 100.0, 2);
                    VarIM = CommonFunctions.GetValueInDecimal(var.IMPercentage / 100.0, 2);
                }
                else
                {
                    VarEM = string.Empty;
                    VarIM = string.Empty;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }

    /// <summary>
    /// The commodity scrip information window (ScripInfo3): the same details, its own instance.
    /// </summary>
    public class ScripInfoVM3 : ScripInfoVM
    {
        private static ScripInfoVM3 _getInstance3;

        public static new ScripInfoVM3 GetInstance
        {
            get { return _getInstance3 ?? (_getInstance3 = new ScripInfoVM3()); }
        }
    }
}
