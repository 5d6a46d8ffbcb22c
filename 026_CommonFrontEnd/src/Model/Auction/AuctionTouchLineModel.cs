/*
 * Holds one auction touch-line row as a bindable object: every setter stores the value and then
 * raises NotifyPropertyChanged from BaseViewModel so bound views refresh. Most figures come in
 * pairs, a display string and a numeric copy, usually a long used as a sort key and sometimes a
 * decimal. Only EquityLtp and Pre_Disc fill their sort keys themselves, by scaling the parsed text
 * by 100. Every other pair has to be set by the caller field by field, and nothing keeps the
 * string and the number in step.
 */
using System;
using Utilities;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionTouchLineModel : ViewModel.BaseViewModel
    {
        private string _scripId;
        public string ScripID
        {
            get { return _scripId; }
            set { _scripId = value;

                NotifyPropertyChanged(nameof(ScripID)); }
        }

        private string _latestrate;
        public string EquityLtp
        {
            get { return _latestrate; }
            set { _latestrate = value;
                // Blank or placeholder text (hyphen or "not available") skips the conversion, so the
                // sort key keeps its last value instead of being reset.
                if (!string.IsNullOrEmpty(EquityLtp) && EquityLtp != clsConstants.EM_HYPHEN && EquityLtp != clsConstants.EM_NOT_AVAILABLE)
                {
                    // Scaling to hundredths lets prices sort as integers: "101.5" becomes 10150.0,
                    // which Convert.ToInt64 turns into 10150. Convert.ToInt64 rounds a double to
                    // the nearest whole number rather than truncating, so a product such as
                    // 12344.9999 from binary floating point still gives 12345. Any text that gets
                    // past the check above must parse as a number.
                    EquityLtp_Sort_Long = Convert.ToInt64((Convert.ToDouble(EquityLtp) * 100));
                }  
                // This runs after the sort key's own notification, so a listener reacting to
                // EquityLtp already sees the updated key.
                NotifyPropertyChanged(nameof(EquityLtp)); }
        }

        private long _equityltp_sort;
        public long EquityLtp_Sort_Long
        {
            get { return _equityltp_sort; }
            set { _equityltp_sort = value;
                NotifyPropertyChanged(nameof(EquityLtp_Sort_Long));
            }
        }

        /// <summary>
        /// Unlike the other sort keys this one is nullable, so null can mark a row with no value;
        /// nothing in this class derives it from ORate.
        /// </summary>
        private long? _ORate_sort;
        public long? ORate_Sort_Long
        {
            get { return _ORate_sort; }
            set { _ORate_sort = value;
                NotifyPropertyChanged(nameof(ORate_Sort_Long)); }
        }
        private string _ORate;
        public string ORate
        {
            get { return _ORate; }
            set { _ORate = value; 
                NotifyPropertyChanged(nameof(ORate)); }
        }

        private long _cumQty_long;
        public long CumQTY_Sort_Long
        {
            get { return _cumQty_long; }
            set { _cumQty_long = value; 

                NotifyPropertyChanged(nameof(CumQTY_Sort_Long)); }
        }


        private string _CumQty;
        public string CumQTY
        {
            get { return _CumQty; }
            set { _CumQty = value;

                NotifyPropertyChanged(nameof(CumQTY)); }
        }

        /// <summary>
        /// This decimal copy is kept apart from Pre_Disc; setting either one leaves the other
        /// untouched.
        /// </summary>
        private decimal _Prem_Disc_InDecimal;
        public decimal Prem_Disc_InDecimal
        {
            get { return _Prem_Disc_InDecimal; }
            set { _Prem_Disc_InDecimal = value; NotifyPropertyChanged(nameof(Prem_Disc_InDecimal)); }
        }

        private long? _Prem_disc_sort;
        public long? Prem_Disc_Sort_Long
        {
            get { return _Prem_disc_sort; }
            set { _Prem_disc_sort = value;
                NotifyPropertyChanged(nameof(Prem_Disc_Sort_Long)); }
        }

        private string _Pre_Disc;
        public string Pre_Disc
        {
            get { return _Pre_Disc; }
            set { _Pre_Disc = value;
                if (Pre_Disc != clsConstants.EM_NOT_AVAILABLE && Pre_Disc != clsConstants.EM_HYPHEN)
                {
                    Prem_Disc_Sort_Long = Convert.ToInt64((Convert.ToDouble(Pre_Disc)) * 100);
                }
                NotifyPropertyChanged(nameof(Pre_Disc)); }
        }


        private long _LowestRate_Sort;
        public long LowestRate_Sort_Long
        {
            get { return _LowestRate_Sort; }
            set { _LowestRate_Sort = value; 
                NotifyPropertyChanged(nameof(LowestRate_Sort_Long)); }
        }

        private string _LowestRate;
        public string LowestRate
        {
            get { return _LowestRate; }
            set { _LowestRate = value;
                NotifyPropertyChanged(nameof(LowestRate)); }
        }


        private long _TotOfferQTY_Sort;
        public long TotOfferQTY_Sort_Long
        {
            get { return _TotOfferQTY_Sort; }
            set { _TotOfferQTY_Sort = value; 
                NotifyPropertyChanged(nameof(TotOfferQTY_Sort_Long)); }
        }

        /// <summary>
        /// Nullable, so null is a third state besides true and false.
        /// </summary>
        private bool? _IsCutoffRatePresent;
        public bool? IsCutoffRatePresent
        {
            get { return _IsCutoffRatePresent; }
            set { _IsCutoffRatePresent = value;
                NotifyPropertyChanged(nameof(IsCutoffRatePresent)); }
        }

        private string _TotOfferQTY;

        public string TotOfferQTY
        {
            get { return _TotOfferQTY; }
            set { _TotOfferQTY = value;
                NotifyPropertyChanged(nameof(TotOfferQTY)); }
        }

        private long _AucQTY_Sort;
        public long AucQTY_Sort_Long
        {
            get { return _AucQTY_Sort; }
            set { _AucQTY_Sort = value;
                NotifyPropertyChanged(nameof(AucQTY_Sort_Long)); }
        }

        private string _AucQTY;
        public string AucQTY
        {
            get { return _AucQTY; }
            set { _AucQTY = value;
                NotifyPropertyChanged(nameof(AucQTY)); }
        }

        /// <summary>
        /// Floor and ceiling rates each have a decimal form and a string form that the caller must
        /// set separately.
        /// </summary>
        private decimal _FloorRateInDecimal;

        public decimal FloorRateInDecimal
        {
            get { return _FloorRateInDecimal; }
            set { _FloorRateInDecimal = value; NotifyPropertyChanged(nameof(FloorRateInDecimal)); }
        }

        private string _FloorRate;
        public string FloorRate
        {
            get { return _FloorRate; }
            set { _FloorRate = value;
                NotifyPropertyChanged(nameof(FloorRate)); }
        }

        private decimal _CelingRate_InDecimal;
        public decimal CelingRate_InDecimal

        {
            get { return _CelingRate_InDecimal; }
            set { _CelingRate_InDecimal = value; NotifyPropertyChanged(nameof(CelingRate_InDecimal)); }
        }

        private string _CelingRate;
        public string CelingRate
        {
            get { return _CelingRate; }
            set { _CelingRate = value;
                NotifyPropertyChanged(nameof(CelingRate)); }
        }
    }
}
