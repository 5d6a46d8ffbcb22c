/*
 * Holds the fields of one auction order or reply as public properties, most of them plain
 * auto-properties with no logic. The class derives from BaseViewModel so that a handful of
 * properties (AucBatchReply, ReplyText_Intermediate, OfferRate, EQ_LTP and ClientId_s) can call
 * NotifyPropertyChanged from their setters, which lets bound views refresh when those values are
 * reassigned. Changes to the other properties raise no notification, so a view showing them will
 * not update on its own.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionOrderModel : BaseViewModel
    {
        public string InternalOrderStatus { get; set; }
        public string ReplyText_ca { get; set; }
        public int ScripCode_l { get; set; }
        public long CeilPrice_l { get; set; }
        public uint MessageTag { get; set; }
        public string AUD { get; set; }
        public string Time { get; set; }
        public string ScripId_ca { get; set; }
        public string OfferId_l { get; set; }
        public string OrderKey_l { get; set; }
        public string DelvType_ca { get; set; }
        public long Rate_l { get; set; }
        public long Filler_l { get; set; }
        public long ExecQty_l { get; set; }
        public long Tag_l { get; set; }
        public string Day_c { get; set; }
        public string Month_c { get; set; }
        public string Year_c { get; set; }
        public string Hour_c { get; set; }
        public string Minute_c { get; set; }
        public string Second_c { get; set; }
        public short ReplyCode_s { get; set; }
        public string ScripName_ca { get; set; }
        public string NoticeNo_ca { get; set; }
        public int ClosingRate_l { get; set; }
        public int FloorPrice_l { get; set; }
        public int MktLot_l { get; set; }
        public string Filler_ca { get; set; }
        public int OfferRate_l { get; set; }
        public int OfferQty_l { get; set; }
        public string ClientId_ca { get; set; }
        public string CurrentScreenId { get; set; }
        public string BatchKey { get; set; }
        public int ScreenId { get; set; }
        public bool OrderFomLoadButton { get; set; }
        public string BuySellIndicator { get; set; }
        public string ClientType { get; set; }
        public string OrderType { get; set; }
        public string OfferRate_s { get; set; }
        public string BatchLTPS { get; set; }
        public string ScripName { get; set; }
        public string ScripCodeID { get; set; }
       
        public int SegmentFlag { get; set; }
        public string Segment { get; set; }

        public bool BatchDelStatus { get; set; }
        public string Exchange { get; set; }
        public int decimalPoint { get; set; }
        /// <summary>
        /// Starts at -1 rather than 0, so a model that has never been put in a batch queue can be
        /// told apart from one at the first slot, which is index 0.
        /// </summary>
        public int BatchOrderQueueIndex { get; set; } = -1;
        public bool IsAuctionBatchOrder { get; set; }

        /// <summary>
        /// Backed by _AucBatchReply and notifies on every assignment, even when the new text equals
        /// the old one, because the setter makes no comparison.
        /// </summary>
        public string AucBatchReply
        {
            get
            {
                return _AucBatchReply;
            }
            set
            {
                _AucBatchReply = value;
                // The string literal must match the property name exactly; renaming the property
                // without changing it would leave bindings listening for a name that is never
                // raised.
                NotifyPropertyChanged("AucBatchReply");
            }
        }
        private string _AucBatchReply;

        public bool TouchLineBatchDelStatus { get; set; }

        /// <summary>
        /// Uses the same -1 "not queued" start value as BatchOrderQueueIndex, but for the
        /// touch-line batch.
        /// </summary>
        public int AuctionTouchLine_BatchQueueIndex { get; set; } = -1;
        public bool IsAuctionTouchLine_BatchOrder { get; set; }
        public string ReplyText_Intermediate
        {
            get
            {
                return _ReplyText_Intermediate;
            }
            set
            {
                _ReplyText_Intermediate = value;
                NotifyPropertyChanged("ReplyText_Intermediate");
            }
        }
        public string OfferRate
        {
            get
            {
                return _OfferRate;
            }
            set
            {
                _OfferRate = value;
                // Uses nameof, so a rename of OfferRate keeps the notified name in step, unlike
                // the literal strings in the other setters.
                NotifyPropertyChanged(nameof(OfferRate));
            }
        }
        public string EQ_LTP 
        {
            get
            {
                return _EQ_LTP;
            }
            set
            {
                _EQ_LTP = value;
                NotifyPropertyChanged("EQ_LTP");
            }
        }
        public string ClientId_s
        {
            get
            {
                return _ClientId_s;
            }
            set
            {
                _ClientId_s = value;
                NotifyPropertyChanged("ClientId_s");
            }
        }
        
        private string _ReplyText_Intermediate;
        private string _OfferRate;
        private string _ClientId_s;
        /// <summary>
        /// Starts as an empty string while the other backing fields start as null, so EQ_LTP reads
        /// as empty text before its first assignment.
        /// </summary>
        private string _EQ_LTP = string.Empty;

    }
}
