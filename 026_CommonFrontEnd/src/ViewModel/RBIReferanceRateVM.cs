using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows.Threading;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The reference rate window: one row per asset of the reference rate broadcast memory
    /// (asset, rate and its date), refreshed every few seconds while the window is shown. The
    /// broadcast keeps each rate scaled by its asset's number of decimals.
    /// </summary>
    public class RBIReferanceRateVM : BaseViewModel
    {
        private const int RefreshSeconds = 5;

        /// <summary>The rows, shared by every window of this kind.</summary>
        public static ObservableCollection<RBIReferanceRateModel> RBIReferanceRateCollection = new ObservableCollection<RBIReferanceRateModel>();

        /// <summary>The refresh timer; the main window starts it when it shows the window, closing stops it.</summary>
        public static DispatcherTimer RBIRefUpdateTimer = CreateTimer();

        /// <summary>The rows, for the window's grid.</summary>
        public ObservableCollection<RBIReferanceRateModel> ReferanceRateCollection
        {
            get { return RBIReferanceRateCollection; }
        }

        public RBIReferanceRateVM()
        {
            RefreshSpotPriceData(true);
            RBIRefUpdateTimer.Start();
        }

        private static DispatcherTimer CreateTimer()
        {
            DispatcherTimer timer = new DispatcherTimer { Interval = TimeSpan.FromSeconds(RefreshSeconds) };
            timer.Tick += (sender, e) => RefreshSpotPriceData(false);
            return timer;
        }

        /// <summary>
        /// Brings the rows in line with the reference rate memory. With all false only the rates
        /// the broadcast marked as updated are taken (and the mark is cleared); with all true every
        /// rate is.
        /// </summary>
        public static void RefreshSpotPriceData(bool all)
        {
            try
            {
                foreach (var spot in SubscribeList.RBIMemory.SubscribeRBIMemoryDict.ToArray())
                {
                    if (!all && !spot.Value.UpdateFlag)
                        continue;
                    spot.Value.UpdateFlag = false;
                    RBIReferanceRateModel row = RBIReferanceRateCollection.FirstOrDefault(r => r.AssetCode == spot.Key);
                    if (row == null)
                    {
                        row = new RBIReferanceRateModel { AssetCode = spot.Key };
                        RBIReferanceRateCollection.Add(row);
                    }
                    row.AssetId = spot.Value.AssetId;
                    row.Price_l = spot.Value.Price;
                    row.Price = CommonFunctions.GetValueInDecimal(spot.Value.Price / Math.Pow(10, spot.Value.Decimal), spot.Value.Decimal);
                    row.Date = spot.Value.Date;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1);
            }
        }
    }
}
