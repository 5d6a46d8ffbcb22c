/*
 * Models an auction scrip detail message as a header class and a row class. The header holds a
 * message tag, record count, auction number, settlement number, notice number and a List<object>
 * whose name pairs it with the group row class. Each row gives one scrip's code, several rate
 * fields, floor price, auction quantity, market lot, tick and names. Readers must cast each list
 * item back to EScripDetailUMSGRP.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EScripDetailUMS : EAuctionOrderBaseReply
    {
        private int msgTag_l;
        private int noOfRecords_l;
        private short aucNo_s;
        private short settlementNo_s;
        private string noticeNo_ca;
        private string filler_c;
        /// <summary>
        /// Null until assigned, and NoOfRecords_l is not checked against its Count.
        /// </summary>
        private List<object> _lstScripDetailUMSGRP;

        public int MsgTag_l { get => msgTag_l; set => msgTag_l = value; }
        public int NoOfRecords_l { get => noOfRecords_l; set => noOfRecords_l = value; }
        public short AucNo_s { get => aucNo_s; set => aucNo_s = value; }
        public short SettlementNo_s { get => settlementNo_s; set => settlementNo_s = value; }
        public string NoticeNo_ca { get => noticeNo_ca; set => noticeNo_ca = value; }
        public string Filler_c { get => filler_c; set => filler_c = value; }
        public List<object> lstScripDetailUMSGRP { get => _lstScripDetailUMSGRP; set => _lstScripDetailUMSGRP = value; }


    }

    public class EScripDetailUMSGRP
    {
        private int scripCode_l;
        /// <summary>
        /// Rates and floor price are whole ints, and any decimal scaling is left to the code that
        /// fills and reads them.
        /// </summary>
        private int cutOffRate_l;
        private int hawalaRate_l;
        private int closingRate_l;
        private int closeOutRate_l;
        private int floorPrice_l;
        private int auctionQty_l;
        private int mktLot_l;
        /// <summary>
        /// Tick is a short, so it holds at most 32767.
        /// </summary>
        private short tick_s;
        /// <summary>
        /// The scrip id, name and group name are raw strings with no trimming or length checks.
        /// </summary>
        private string scripId_ca;
        private string scripName_ca;
        private string groupName_c;

        public int ScripCode_l { get => scripCode_l; set => scripCode_l = value; }
        public int CutOffRate_l { get => cutOffRate_l; set => cutOffRate_l = value; }
        public int HawalaRate_l { get => hawalaRate_l; set => hawalaRate_l = value; }
        public int ClosingRate_l { get => closingRate_l; set => closingRate_l = value; }
        public int CloseOutRate_l { get => closeOutRate_l; set => closeOutRate_l = value; }
        public int FloorPrice_l { get => floorPrice_l; set => floorPrice_l = value; }
        public int AuctionQty_l { get => auctionQty_l; set => auctionQty_l = value; }
        public int MktLot_l { get => mktLot_l; set => mktLot_l = value; }
        public short Tick_s { get => tick_s; set => tick_s = value; }
        public string ScripId_ca { get => scripId_ca; set => scripId_ca = value; }
        public string ScripName_ca { get => scripName_ca; set => scripName_ca = value; }
        public string GroupName_c { get => groupName_c; set => groupName_c = value; }

    }
}
