/*
 * Plain record of one scrip's auction master data. Its auto-properties raise no change
 * notification even though the class derives from BaseViewModel. Rates, prices, quantity and lot
 * are whole numbers, while identifiers and names are text.
 */
using CommonFrontEnd.ViewModel;
using System;

namespace CommonFrontEnd.Model.Auction
{
    public class AuctionScripMasterModel : BaseViewModel
    {
        public int ScripCode_l { get; set; }
        public int CutOffRate_l { get; set; }
        public int HawalaRate_l { get; set; }
        public int ClosingRate_l { get; set; }
        public int CloseOutRate_l { get; set; }
        public int FloorPrice_l { get; set; }
        public int AuctionQty_l { get; set; }
        public int MktLot_l { get; set; }
        public Int16 Tick_s { get; set; }
        public string ScripId_ca { get; set; }
        public string ScripName_ca { get; set; }
        public string GroupName_c { get; set; }
        public int SettlementNo_s { get; set; }
    }
}
