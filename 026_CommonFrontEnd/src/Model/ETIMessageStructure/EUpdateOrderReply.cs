
/*
 * Holds one update-order reply as plain get/set properties over private fields. It has the same
 * ten fields as EDeleteOrderReply, which are every field of EADDOrderReply except AUDCode.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EUpdateOrderReply : EAuctionOrderBaseReply
    {
        private int    msgTag_l;
        /// <summary>
        /// ReplyCode_s is a short that starts at zero, so an unset reply code reads the same as a
        /// zero assigned on purpose.
        /// </summary>
        private short  replyCode_s;
        private int    xActionId_l;
        /// <summary>
        /// Day, month, year, hour, minute and second are six separate strings with no parsing or
        /// range check here. A caller that needs a DateTime has to build and validate it from them.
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
            get { return msgTag_l; }
            set { msgTag_l = value; }
        }

        public short ReplyCode_s
        {
            get { return replyCode_s; }
            set { replyCode_s = value; }
        }

        public int XActionId_l
        {
            get { return xActionId_l; }
            set { xActionId_l = value; }
        }

        public string Day_c
        {
            get { return day_c; }
            set { day_c = value; }
        }

        public string Month_c
        {
            get { return month_c; }
            set { month_c = value; }
        }

        public string Year_c
        {
            get { return year_c; }
            set { year_c = value; }
        }

        public string Hour_c
        {
            get { return hour_c; }
            set { hour_c = value; }
        }

        public string Minute_c
        {
            get { return minute_c; }
            set { minute_c = value; }
        }

        public string Second_c
        {
            get { return second_c; }
            set { second_c = value; }
        }

        public string ReplyText_ca
        {
            get { return replyText_ca; }
            set { replyText_ca = value; }
        }
    }
}
