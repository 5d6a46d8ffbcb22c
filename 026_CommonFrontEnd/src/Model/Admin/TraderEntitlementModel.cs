/*
 * Holds one trader's entitlement row: identifiers, group and client-view settings, and a set of
 * allow flags. Each allow flag is a bool paired with a string twin, and the bool's setter
 * refreshes the twin with one of two VT tokens, so the pair only stays in step when the bool
 * setter is used. gClientViewAT is derived from ClientViewAT by matching it against two VT tokens.
 * The string twins stay null until their bool is first set, since the fields start with default
 * values.
 */
using 슥;

namespace CommonFrontEnd.Model.Admin
{
    public class TraderEntitlementModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        private string _TrdId;
        private int _TrdIdSort;
        private string _Branch;
        private string _TrdGrp;
        private string _ClntVie;
        private string _OrdRgts;
        private string _ClntVwAT;
        private string _g_ClntVwAT;
        private bool _FourLAll;
        private string _FourLAll_s;
        private bool _SixLAll;
        private string _SixLAll_s;
        private string _filler;
        private bool _AucAll;
        private string _AucAll_s;
        private bool _BlockDAll;
        private string _BlockDAll_s;
        private bool _ODDlotAll;
        private string _ODDlotAll_s;
        private bool _InstTradingAll;
        private string _InstTradingAll_s;
        private bool _NotApplicable;
        private string _NotApplicable_s;

        public string TraderId { get => _TrdId; set => _TrdId = value; }
        /// <summary>
        /// A separate sortable number; nothing in this class derives it from TraderId, so callers
        /// must keep the two in step.
        /// </summary>
        public int TraderIdSort { get => _TrdIdSort; set => _TrdIdSort = value; }
        public string Branch { get => _Branch; set => _Branch = value; }
        public string TraderGroup { get => _TrdGrp; set => _TrdGrp = value; }
        public string ClientView { get => _ClntVie; set => _ClntVie = value; }
        public string OrderRights { get => _OrdRgts; set => _OrdRgts = value; }
        public string ClientViewAT { get => _ClntVwAT; set => _ClntVwAT = value; }
        /// <summary>
        /// Read-only in effect: both accessors recompute the cached display value from
        /// ClientViewAT, and the setter ignores the value it is given.
        /// </summary>
        public string gClientViewAT
        {
            get
            {
                // When ClientViewAT matches neither token, the getter returns whatever was cached
                // before, which is null if no earlier match happened.
                if (_ClntVwAT == VT.slko())
                    _g_ClntVwAT = VT.sKlq();
                if (_ClntVwAT == VT.slkw())
                    _g_ClntVwAT = VT.skbh();


                return _g_ClntVwAT;
            }
            // Assigning this property changes nothing unless ClientViewAT matches one of the
            // tokens, and the assigned value is never stored.
            set
            {
                if (_ClntVwAT == VT.slko())
                    _g_ClntVwAT = VT.sKlq();
                else if (_ClntVwAT == VT.slkw())
                    _g_ClntVwAT = VT.skbh();
            }
        }
        public bool FourLAllow
        {
            get { return _FourLAll; }
            set
            {
                // The bool is stored before its twin is written, so the twin always reflects the
                // latest bool assigned here.
                _FourLAll = value;
                FourLAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        /// <summary>
        /// Writing the string twin directly leaves the bool unchanged, so the two can then
        /// disagree.
        /// </summary>
        public string FourLAllow_s { get => _FourLAll_s; set => _FourLAll_s = value; }
        public bool SixLAllow
        {
            get { return _SixLAll; }
            set
            {
                _SixLAll = value;
                SixLAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string SixLAllow_s { get => _SixLAll_s; set => _SixLAll_s = value; }
        /// <summary>
        /// Plain stored string with no derived behaviour.
        /// </summary>
        public string filler { get => _filler; set => _filler = value; }
        public bool AuctionAllow
        {
            get { return _AucAll; }
            set
            {
                _AucAll = value;
                AuctionAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string AuctionAllow_s { get => _AucAll_s; set => _AucAll_s = value; }
        /// <summary>
        /// Same pattern as FourLAllow: true picks the first token for the twin, false picks the
        /// second.
        /// </summary>
        public bool BlockDealAllow
        {
            get { return _BlockDAll; }
            set
            {
                _BlockDAll = value;
                BlockDealAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string BlockDealAllow_s { get => _BlockDAll_s; set => _BlockDAll_s = value; }
        public bool ODDlotAllow
        {
            get { return _ODDlotAll; }
            set
            {
                _ODDlotAll = value;
                ODDlotAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string ODDlotAllow_s { get => _ODDlotAll_s; set => _ODDlotAll_s = value; }
        public bool InstTradingAllow
        {
            get { return _InstTradingAll; }
            set
            {
                _InstTradingAll = value;
                InstTradingAllow_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string InstTradingAllow_s { get => _InstTradingAll_s; set => _InstTradingAll_s = value; }
        /// <summary>
        /// NotApplicable uses the same bool and string-twin pairing as the allow flags above.
        /// </summary>
        public bool NotApplicable
        {
            get { return _NotApplicable; }
            set
            {
                _NotApplicable = value;
                NotApplicable_s = value ? VT.sTXv() : VT.Tmux();
            }
        }
        public string NotApplicable_s { get => _NotApplicable_s; set => _NotApplicable_s = value; }
    }
}
