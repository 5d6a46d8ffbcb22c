/*
 * Holds one auction trade as a bindable object whose string and long properties are filled by
 * outside code. Every setter stores the new value in its backing field and then calls
 * NotifyPropertyChanged from BaseViewModel with the property's own name, even when the same value
 * is assigned again. No logic links the properties. Display strings and their numeric copies, the
 * separate date and time parts, and the groups ending in _l, _c, _ca and _s are each assigned on
 * their own, so a caller updating one form must update the others.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Auction
{
    public class Auction_Trade_Model : BaseViewModel
    {
        /// <summary>
        /// Free text; the setter enforces no format or uniqueness.
        /// </summary>
        private string _Key;
        public string Key
        {
            get { return _Key; }
            set { 
                
                _Key = value;
                NotifyPropertyChanged(nameof(Key));
            }
        }

        private string _TId;
        public string TId
        {
            get { return _TId; }
            set { 
                
                _TId = value;
                NotifyPropertyChanged(nameof(TId));
            }
        }

        private string _Scode;
        public string Scode
        {
            get => _Scode;
            set { 
                
                _Scode = value;
                NotifyPropertyChanged(nameof(Scode));
            }
        }

        /// <summary>
        /// ExeQty holds the quantity as display text; ExeQtyInInteger below is its numeric twin and
        /// is never derived from it, so both must be set together for sorting to match what is
        /// shown.
        /// </summary>
        private string _ExQty;
        public string ExeQty
        {
            get => _ExQty;
            set 
            {
                _ExQty = value;
                NotifyPropertyChanged(nameof(ExeQty));
            }
        }

        /// <summary>
        /// As a long, this compares numerically, so 900 orders before 1000, whereas the strings
        /// "900" and "1000" would order the other way.
        /// </summary>
        private long _ExeQty_sorting;
        public long ExeQtyInInteger
        {
            get => _ExeQty_sorting;
            set 
            {
                _ExeQty_sorting = value;
                NotifyPropertyChanged(nameof(ExeQtyInInteger));
            }
        }
        /// <summary>
        /// Rate is display text only; RateInInteger carries the number and is not computed from it.
        /// </summary>
        private string _Rate;
        public string Rate
        {
            get => _Rate;
            set 
            {
                _Rate = value;
                
                NotifyPropertyChanged(nameof(Rate));
            }
        }

        /// <summary>
        /// The backing field is a long despite its name, so the full 64-bit range is available.
        /// </summary>
        private long _Rate_short;
        public long RateInInteger
        {
            get => _Rate_short;
            set 
                {_Rate_short = value;
                NotifyPropertyChanged(nameof(RateInInteger));
            }
        }

        private string _Client;
        public string Client { get => _Client;
            set 
            {
                _Client = value;
                NotifyPropertyChanged(nameof(Client));
            }
        }

        /// <summary>
        /// Time is a single string stored independently of the Day_c to Second_c parts further
        /// down; setting one does not update the others.
        /// </summary>
        private string _Time;

        public string Time
        {
            get => _Time;
            set 
            {
                _Time = value;
                NotifyPropertyChanged(nameof(Time));
            }
        }

        /// <summary>
        /// OfferId, AucNo and ScripId each have a look-alike in the suffixed groups (OfferId_l,
        /// AuctionNo_s, ScripCode_l). They are separate fields and may hold different text.
        /// </summary>
        private string _OfferId;

        public string OfferId
        {
            get => _OfferId;
            set 
            {
                _OfferId = value;
                NotifyPropertyChanged(nameof(OfferId));
            }



        }
        private string _AucNo;

        public string AucNo
        {
            get => _AucNo;
            set 
            {
                _AucNo = value;
                NotifyPropertyChanged(nameof(AucNo));
            }
        }

        private string _ScripId;
        public string ScripId
        {
            get => _ScripId;
            set 
            {
                _ScripId = value;
                NotifyPropertyChanged(nameof(ScripId));
            }
        }

        /// <summary>
        /// This starts the _l group: TraderId_l, ScripCode_l, OfferId_l, Rate_l, Filler_l and
        /// Tag_l, all plain strings with no parsing or checks.
        /// </summary>
        private string _TraderId_l;

        public string TraderId_l
        {
            get => _TraderId_l;
            set 
            {
                _TraderId_l = value;
                NotifyPropertyChanged(nameof(TraderId_l));
            }
        }

        private string _ScripCode_l;

        public string ScripCode_l
        {
            get => _ScripCode_l;
            set 
            {
                _ScripCode_l = value;
                NotifyPropertyChanged(nameof(ScripCode_l));
            }
        }

        private string _OfferId_l;

        public string OfferId_l
        {
            get => _OfferId_l;
            set 
            {
                
                _OfferId_l = value;
                NotifyPropertyChanged(nameof(OfferId_l));
            }
        }

        private string _Rate_l;

        public string Rate_l
        {
            get => _Rate_l;
            set 
            {
                _Rate_l = value;
                NotifyPropertyChanged(nameof(Rate_l));
            }
        }

        /// <summary>
        /// Filler properties appear in three groups (Filler_l, Filler_c, Filler_s) and are stored
        /// like any other field.
        /// </summary>
        private string _Filler_l;

        public string Filler_l
        {
            get => _Filler_l;
            set 
            {
                _Filler_l = value;
                NotifyPropertyChanged(nameof(Filler_l));
            }
        }


        private string _Tag_l;

        public string Tag_l
        {
            get => _Tag_l;
            set 
            {
                _Tag_l = value;
                NotifyPropertyChanged(nameof(Tag_l));
            }
        }

        /// <summary>
        /// This starts the _c group, which splits date and time into six strings, Day_c through
        /// Second_c. No range or format is checked, so any text is accepted as given.
        /// </summary>
        private string _Day_c;

        public string Day_c
        {
            get => _Day_c;
            set 
            {
                _Day_c = value;
                NotifyPropertyChanged(nameof(Day_c));
            }
        }

        private string _Month_c;

        public string Month_c
        {
            get => _Month_c;
            set 
            {
                _Month_c = value;
                NotifyPropertyChanged(nameof(Month_c));
            }
        }

        private string _Year_c;

        public string Year_c
        {
            get => _Year_c;
            set 
            {
                _Year_c = value;
                NotifyPropertyChanged(nameof(Year_c));
            }
        }


        private string _Hour_c;

        public string Hour_c
        {
            get => _Hour_c;
            set 
            {
                _Hour_c = value;
                NotifyPropertyChanged(nameof(Hour_c));
            }
        }


        private string _Minute_c;

        public string Minute_c
        {
            get => _Minute_c;
            set 
            {
                _Minute_c = value;
                NotifyPropertyChanged(nameof(Minute_c));
            }
        }

        /// <summary>
        /// The property is named Second_c while its backing field is _Sec_c; the notification uses
        /// the property name.
        /// </summary>
        private string _Sec_c;

        public string Second_c
        {
            get => _Sec_c;
            set 
            {
                _Sec_c = value;
                NotifyPropertyChanged(nameof(Second_c));
            }
        }

        /// <summary>
        /// Delvtype_ca and ClientId_ca form the _ca group.
        /// </summary>
        private string _Delvtype_ca;

        public string Delvtype_ca
        {
            get => _Delvtype_ca;
            set 
            {
                _Delvtype_ca = value;
                NotifyPropertyChanged(nameof(Delvtype_ca));
            }
        }

        private string _ClientId_ca;

        public string ClientId_ca
        {
            get => _ClientId_ca;
            set 
            {
                _ClientId_ca = value;
                NotifyPropertyChanged(nameof(ClientId_ca));
            }
        }

        /// <summary>
        /// NoticeNo has no group suffix and is kept like every other string here.
        /// </summary>
        private string _NoticeNo;

        public string NoticeNo
        {
            get => _NoticeNo;
            set 
            {
                _NoticeNo = value;
                NotifyPropertyChanged(nameof(NoticeNo));
            }
        }

        private string _Filler_c;

        public string Filler_c
        {
            get => _Filler_c;
            set 
            {
                _Filler_c = value;
                NotifyPropertyChanged(nameof(Filler_c));
            }
        }

        /// <summary>
        /// AuctionNo_s is backed by _AucNo_s and, with Filler_s, forms the _s group; it is separate
        /// from AucNo above.
        /// </summary>
        private string _AucNo_s;

        public string AuctionNo_s
        {
            get => _AucNo_s;
            set 
            {
                _AucNo_s = value;
                NotifyPropertyChanged(nameof(AuctionNo_s));
            }
        }

        private string _Filler_s;

        public string Filler_s
        {
            get => _Filler_s;
            set { 
                
                _Filler_s = value;
                NotifyPropertyChanged(nameof(Filler_s));
            }
        }



        
    }
}
