using System;
using System.Collections.Generic;
using System.Linq;
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The projected profit and loss and the turnover of the trades in the trade memory: bought and
    /// sold values in rupees, and the open quantity of each scrip valued at its last traded price.
    /// </summary>
    public abstract class ProjectedPL : BaseViewModel
    {
        private double turnover;
        private double projectedProfitLoss;

        /// <summary>The value bought and sold.</summary>
        public double Turnover
        {
            get { return turnover; }
            set { turnover = value; NotifyPropertyChanged(); }
        }

        /// <summary>Sold less bought value, with the open quantity valued at the last traded price.</summary>
        public double ProjectedProfitLoss
        {
            get { return projectedProfitLoss; }
            set { projectedProfitLoss = value; NotifyPropertyChanged(); }
        }

        /// <summary>The last calculation's values, which the admin's view shows.</summary>
        public double AdminTurnover { get; private set; }
        public double AdminProjectedProfitLoss { get; private set; }

        /// <summary>The trades that the figures are worked out from.</summary>
        protected abstract bool Counts(TradeUMS trade);

        public void Calculate()
        {
            double bought = 0, sold = 0, openValue = 0;
            List<TradeUMS> trades = MemoryManager.TradeMemoryConDict == null ? new List<TradeUMS>() : MemoryManager.TradeMemoryConDict.Values.OfType<TradeUMS>().Where(Counts).ToList();
            foreach (IGrouping<long, TradeUMS> scrip in trades.GroupBy(trade => trade.ScripCode))
            {
                double divisor = Math.Pow(10, CommonFunctions.GetDecimal(scrip.Key));
                long openQuantity = 0;
                foreach (TradeUMS trade in scrip)
                {
                    double value = trade.Rate / divisor * trade.LastQty;
                    if (trade.BSFlag == "B")
                    {
                        bought += value;
                        openQuantity += trade.LastQty;
                    }
                    else
                    {
                        sold += value;
                        openQuantity -= trade.LastQty;
                    }
                }
                ScripDetails details;
                if (openQuantity != 0 && BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scrip.Key, out details))
                    openValue += openQuantity * (details.lastTradeRateL / divisor);
            }
            Turnover = bought + sold;
            ProjectedProfitLoss = sold - bought + openValue;
        }

        /// <summary>Hands the last calculation to the admin's view.</summary>
        public void Set_Values_Admin()
        {
            AdminTurnover = Turnover;
            AdminProjectedProfitLoss = ProjectedProfitLoss;
            NotifyPropertyChanged(nameof(AdminTurnover));
            NotifyPropertyChanged(nameof(AdminProjectedProfitLoss));
        }
    }

    /// <summary>The member's figures over all its traders' trades (the admin's trade limits).</summary>
    public class ProjectedPLTUR : ProjectedPL
    {
        private static readonly ProjectedPLTUR instance = new ProjectedPLTUR();

        public static ProjectedPLTUR GetInstance => instance;

        protected override bool Counts(TradeUMS trade) => true;
    }

    /// <summary>The logged-in trader's figures over the trader's own trades (the trade limits window).</summary>
    public class ProjectedPLSTS : ProjectedPL
    {
        private static readonly ProjectedPLSTS instance = new ProjectedPLSTS();

        public static ProjectedPLSTS GetInstance => instance;

        protected override bool Counts(TradeUMS trade) => trade.TraderId == SIngletonClass.GETInstance.TraderId;
    }
}
