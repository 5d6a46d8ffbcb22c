
/*
 * Holds one reply to an odd buy order as settable properties over private fields, with no logic
 * beyond storing and returning values. It derives from EorderBaseReply, not from
 * EAuctionOrderBaseReply as the auction replies in this namespace do. Its reply code property is
 * named ReplyCode rather than ReplyCode_s, so code reading several reply kinds cannot use one
 * property name for it.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAddOddBuyOrderReply : EorderBaseReply
    {
        private int    msgTag_l;
        private short  replyCode;
        /// <summary>
        /// RateDiff_s is a short, so it holds values from -32768 to 32767, and a difference outside
        /// that range cannot be stored here.
        /// </summary>
        private short  rateDiff_s;
        /// <summary>
        /// TransactionId_l is a long, wider than the int XActionId_l carried by the auction add,
        /// update and delete replies, so its values can exceed 2147483647.
        /// </summary>
        private long   transactionId_l;
        /// <summary>
        /// The time stamp is six separate strings that are neither joined nor parsed here, and each
        /// stays null until set.
        /// </summary>
        private string day_c;
        private string month_c;
        private string year_c;
        private string hour_c;
        private string minute_c;
        private string second_c;
        private string replyText_ca;
        public int MsgTag_l
        {
            get
            {
                return msgTag_l;
            }

            set
            {
                msgTag_l = value;
            }
        }

        public short ReplyCode
        {
            get
            {
                return replyCode;
            }

            set
            {
                replyCode = value;
            }
        }

        public short RateDiff_s
        {
            get
            {
                return rateDiff_s;
            }

            set
            {
                rateDiff_s = value;
            }
        }

        public long TransactionId_l
        {
            get
            {
                return transactionId_l;
            }

            set
            {
                transactionId_l = value;
            }
        }

        public string Day_c
        {
            get
            {
                return day_c;
            }

            set
            {
                day_c = value;
            }
        }

        public string Month_c
        {
            get
            {
                return month_c;
            }

            set
            {
                month_c = value;
            }
        }

        public string Year_c
        {
            get
            {
                return year_c;
            }

            set
            {
                year_c = value;
            }
        }

        public string Hour_c
        {
            get
            {
                return hour_c;
            }

            set
            {
                hour_c = value;
            }
        }

        public string Minute_c
        {
            get
            {
                return minute_c;
            }

            set
            {
                minute_c = value;
            }
        }

        public string Second_c
        {
            get
            {
                return second_c;
            }

            set
            {
                second_c = value;
            }
        }

        public string ReplyText_ca
        {
            get
            {
                return replyText_ca;
            }

            set
            {
                replyText_ca = value;
            }
        }
    }
}
