/*
 * Models a group-wise limit reply: a reply code, an unsigned message tag, reply text, a record
 * count and a List<object> of rows. The row class holds a group name, a filler, and buy and sell
 * values as longs. Rows come back as object and must be cast to EGroupWiseLimitDet.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class ETradeGWLimitReply
    {
        private short replyCode;
        private uint msgTag;
        private string replyTxt;
        private int noOfRecs;
        /// <summary>
        /// Null until assigned, and NoOfRecs is a separate int that nothing here compares with the
        /// list's Count.
        /// </summary>
        private List<object> _lstTraderGwLimitGrp;

        public short ReplyCode { get => replyCode; set => replyCode = value; }
        public uint MsgTag { get => msgTag; set => msgTag = value; }
        public string ReplyTxt { get => replyTxt; set => replyTxt = value; }
        public int NoOfRecs { get => noOfRecs; set => noOfRecs = value; }
        public List<object> lstTraderGwLimitGrp { get => _lstTraderGwLimitGrp; set => _lstTraderGwLimitGrp = value; }
    }

    public class EGroupWiseLimitDet
    {
        private string groupName;
        private string filler;
        private long buyValue;
        private long sellValue;

        public string GroupName { get => groupName; set => groupName = value; }
        public string Filler { get => filler; set => filler = value; }
        public long BuyValue { get => buyValue; set => buyValue = value; }
        public long SellValue { get => sellValue; set => sellValue = value; }
    }
}
