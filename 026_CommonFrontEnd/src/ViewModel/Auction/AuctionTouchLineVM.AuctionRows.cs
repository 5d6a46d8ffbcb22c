using System;
using System.Linq;
using BroadcastMaster;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Auction;

namespace CommonFrontEnd.ViewModel.Auction
{
    /// <summary>
    /// The auction touchline's rows kept from the auction masters and broadcasts.
    /// </summary>
    public partial class AuctionTouchLineVM
    {
        private const int RatePrecision = 2;

        /// <summary>
        /// The row of an auction scrip (found by its scrip id in the auction master); one is added
        /// with its floor rate and auction quantity when the touchline has none yet. Null for a
        /// scrip not in the auction master.
        /// </summary>
        public static AuctionTouchLineModel AddAuctionRow(int instrumentCode)
        {
            AuctionScripMasterModel master;
            if (!MainWindowVM.AuctionMaster.TryGetValue(instrumentCode, out master))
                return null;
            AuctionTouchLineModel row = AucTouchLineData.FirstOrDefault(x => x.ScripID == master.ScripId_ca);
            if (row == null)
            {
                row = new AuctionTouchLineModel { ScripID = master.ScripId_ca };
                SetRate(row, master.FloorPrice_l, true);
                row.AucQTY_Sort_Long = master.AuctionQty_l;
                row.AucQTY = master.AuctionQty_l.ToString();
                AucTouchLineData.Add(row);
            }
            return row;
        }

        /// <summary>
        /// Puts an auction broadcast on its scrip's row: auction and cumulative offer quantities,
        /// floor and ceiling rates, and the best cut-off rate with its quantity (rates arrive in
        /// hundredths).
        /// </summary>
        public static void OnAuctionBroadCastRecived(int instrumentCode)
        {
            try
            {
                BroadcastReceiver.AUCTIONMPBDETNFCAST auction;
                if (!BroadcastMasterMemory.objScripDetailsConDictAuction.TryGetValue(instrumentCode, out auction))
                    return;
                AuctionTouchLineModel row = AddAuctionRow(instrumentCode);
                if (row == null)
                    return;
                row.AucQTY_Sort_Long = auction.AuctionQty_l;
                row.AucQTY = auction.AuctionQty_l.ToString();
                row.CumQTY_Sort_Long = auction.CumulativeQty_l;
                row.CumQTY = auction.CumulativeQty_l == 0 ? string.Empty : auction.CumulativeQty_l.ToString();
                SetRate(row, auction.FloorPrice_l, true);
                SetRate(row, auction.CeilPrice_l, false);
                BroadcastReceiver.AMPBESTCUT_OFF_RATES best = auction.DetBestCutOffRates_sa?.FirstOrDefault(r => r != null);
                bool hasCutOff = best != null && best.CutOffRate_l != 0;
                row.IsCutoffRatePresent = hasCutOff;
                row.LowestRate_Sort_Long = hasCutOff ? best.CutOffRate_l : 0;
                row.LowestRate = hasCutOff ? CommonFunctions.ConvertValueWithDecimalPoint(best.CutOffRate_l / Math.Pow(10, RatePrecision), RatePrecision) : string.Empty;
                row.TotOfferQTY_Sort_Long = hasCutOff ? best.OfferQty_l : 0;
                row.TotOfferQTY = hasCutOff ? best.OfferQty_l.ToString() : string.Empty;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }

        private static void SetRate(AuctionTouchLineModel row, int rate, bool floor)
        {
            decimal value = rate / 100m;
            string text = CommonFunctions.ConvertValueWithDecimalPoint(rate / Math.Pow(10, RatePrecision), RatePrecision);
            if (floor)
            {
                row.FloorRateInDecimal = value;
                row.FloorRate = text;
            }
            else
            {
                row.CelingRate_InDecimal = value;
                row.CelingRate = text;
            }
        }
    }
}
