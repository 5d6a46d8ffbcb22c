/*
 * Represents one fully executed order as a row whose display fields notify under names taken from
 * ApplicationConstants. Average rate and order ID are kept twice: as display strings and as
 * numeric companions that sort by value. Nothing in the class keeps each pair in step, so the
 * caller sets both. OrderKey, ScripCode, ScripCodeInInteger, ScripGroup, segment and SegmentID
 * raise no notification, and SegmentID can only be assigned from inside its own assembly.
 */
using CommonFrontEnd.ViewModel;
using System;

namespace CommonFrontEnd.Model.Order
{
    public class FullyExecutedModel : BaseViewModel
    {
        string buySell;
        string scripID;
        int qty;
        string avgRate;
        /// <summary>
        /// Numeric counterpart of avgRate. Compared as text, "100.50" sorts before "99.00", but as
        /// doubles 99.00 comes first.
        /// </summary>
        double avgRateInDoubleForSorting;
        string clientID;
        DateTime time;
        string timeonly;
        string ordID;
        /// <summary>
        /// Numeric counterpart of ordID. As text "9" sorts after "10", but as ulong 9 comes first,
        /// and a ulong holds any non-negative 64-bit ID.
        /// </summary>
        ulong ordIdForSort;
        string ordType;
        string clientType;
        string avgDirtyPrice;
        string actionBy;
        string orderKey;
        string scripCode;
        long scripCodeInInteger;
        string scripGroup;
        string cpCode;
        string g_segment;


        public string BuySell
        {
            get { return buySell; }
            set
            {
                buySell = value;
                // The notification name comes from an ApplicationConstants member rather than a
                // literal, as with every other notifying setter in this class.
                NotifyPropertyChanged(ApplicationConstants.buySell);
            }
        }

        public string ScripID
        {
            get { return scripID; }
            set { scripID = value;
                NotifyPropertyChanged(ApplicationConstants.scripId);
            }
        }
        public int Qty
        {
            get { return qty; }
            set { qty = value;
                // Qty notifies under ApplicationConstants.qtyx, not under a member named like the
                // property.
                NotifyPropertyChanged(ApplicationConstants.qtyx);
            }
        }

        public string AvgRate
        {
            get { return avgRate; }
            set { avgRate = value;
                NotifyPropertyChanged(ApplicationConstants.avgRate);
            }
        }
        /// <summary>
        /// Setting this does not touch AvgRate, and setting AvgRate does not update it, so the two
        /// can drift apart if only one is assigned.
        /// </summary>
        public double AvgRateInDoubleForSorting
        {
            get { return avgRateInDoubleForSorting; }
            set { avgRateInDoubleForSorting = value;
                NotifyPropertyChanged(ApplicationConstants.avgRateForSorting);
            }
        }

        public string ClientID
        {
            get { return clientID; }
            set { clientID = value;
                NotifyPropertyChanged(ApplicationConstants.clientIdKey);
            }
        }

        /// <summary>
        /// Time holds the full DateTime and notifies under timeKey. Timeonly is a separate string
        /// that notifies under ApplicationConstants.time, and neither setter updates the other.
        /// </summary>
        public DateTime Time
        {
            get { return time; }
            set { time = value; NotifyPropertyChanged(ApplicationConstants.timeKey); }
        }
        public string Timeonly
        {
            get { return timeonly; }
            set { timeonly = value;
                NotifyPropertyChanged(ApplicationConstants.time);
            }
        }

        public string OrdID
        {
            get { return ordID; }
            set { ordID = value;
                NotifyPropertyChanged(ApplicationConstants.ordId);
            }
        }

        /// <summary>
        /// Like AvgRateInDoubleForSorting, this companion is independent of OrdID and must be
        /// assigned alongside it.
        /// </summary>
        public ulong OrdIdForSort
        {
            get { return ordIdForSort; }
            set { ordIdForSort = value;
                NotifyPropertyChanged(ApplicationConstants.ordIdSort);
            }
        }

        public string OrdType
        {
            get { return ordType; }
            set { ordType = value;
                NotifyPropertyChanged(ApplicationConstants.ordType);
            }
        }

        public string ClientType
        {
            get { return clientType; }
            set { clientType = value;
                NotifyPropertyChanged(ApplicationConstants.clientType);
            }
        }

        public string AvgDirtyPrice
        {
            get { return avgDirtyPrice; }
            set { avgDirtyPrice = value;
                NotifyPropertyChanged(ApplicationConstants.avgDirtyPrice);
            }
        }

        public string ActionBy
        {
            get { return actionBy; }
            set { actionBy = value;
                NotifyPropertyChanged(ApplicationConstants.actionBy);
            }
        }

        /// <summary>
        /// OrderKey and the three members after it have bare setters that raise no notification,
        /// unlike the display fields above.
        /// </summary>
        public string OrderKey
        {
            get { return orderKey; }
            set { orderKey = value; }
        }

        public string ScripCode
        {
            get { return scripCode; }
            set { scripCode = value; }
        }

        /// <summary>
        /// Long form of the ScripCode string; it is not derived from ScripCode here, so both are
        /// assigned separately.
        /// </summary>
        public long ScripCodeInInteger
        {
            get { return scripCodeInInteger; }
            set { scripCodeInInteger = value; }
        }
        public string ScripGroup
        {
            get { return scripGroup; }
            set { scripGroup = value; }
        }

        public string CPCode
        {
            get { return cpCode; }
            set { cpCode = value;
                NotifyPropertyChanged(ApplicationConstants.cpCode);
            }
        }

        /// <summary>
        /// Uses expression-bodied accessors and raises no notification.
        /// </summary>
        public string segment { get => g_segment; set => g_segment = value; }

        int g_segmentid;
        /// <summary>
        /// The setter is internal, so only code in the same assembly can change SegmentID, while
        /// reading it is public.
        /// </summary>
        public int SegmentID { get => g_segmentid; internal set => g_segmentid = value; }
    }
}
