/*
 * Holds one returned order as a display row, raising changes through BaseViewModel's
 * NotifyPropertyChanged. Every setter stores its value and then notifies with a CommonData name,
 * except rateInPaise, OrderKey, segment and SegmentID, which only store. OCOTrgRate is the one
 * setter with logic: it also parses its text into OCOTrgRatesort, so a decimal copy is kept
 * alongside the display string. Rate, RateString, LimitRate and TriggertRate are separate strings
 * that nothing here relates to each other or to rateInPaise.
 */
using System;
using System.Diagnostics;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Order
{
    public class ReturnedOrderModel : BaseViewModel
    {
        /// <summary>
        /// A long with no notification. Nothing here converts it to or from Rate or RateString, so
        /// callers set each one themselves.
        /// </summary>
        private long fieldrateInPaise;

        private string fieldBuySell;

        private int fieldTotalQty;

        private int fieldRevQty;

        private long fieldSCode;

        private string fieldScripID;

        private string fieldRate;

        private string fieldRateString;

        private string fieldClientID;

        private DateTime fieldTime;

        private string fieldTimeonly;

        private string fieldOrdID;

        private string fieldLimitRate;

        private string fieldTriggertRate;

        private string fieldClientType;

        private string fieldRetainTill;

        private string fieldReturnReason;

        private string fieldCPCode;

        private string fieldOCOTrgRate;

        /// <summary>
        /// Written by the OCOTrgRate setter whenever that text is non-empty, and also settable
        /// directly through OCOTrgRatesort.
        /// </summary>
        private decimal fieldOCOTrgRatesort;

        private long fieldYield;

        private string fieldDirtyPrice;

        private string fieldActionBy;

        private string fieldOnlyOrderID;

        private string fieldOrderType;

        /// <summary>
        /// Hidden from debugger variable windows. Its value still shows through the segment and
        /// SegmentID properties.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _segment;

        private string fieldOrderKey;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int fieldSegmentID;
        public long rateInPaise
        {
            get
            {
                return this.fieldrateInPaise;
            }
            set
            {
                this.fieldrateInPaise = value;
            }
        }
        public string BuySell
        {
            get
            {
                return this.fieldBuySell;
            }
            set
            {
                this.fieldBuySell = value;
                NotifyPropertyChanged(CommonData.BuySell);
            }
        }
        public int TotalQty
        {
            get
            {
                return this.fieldTotalQty;
            }
            set
            {
                this.fieldTotalQty = value;
                NotifyPropertyChanged(CommonData.TotalQty);
            }
        }
        public int RevQty
        {
            get
            {
                return this.fieldRevQty;
            }
            set
            {
                this.fieldRevQty = value;
                NotifyPropertyChanged(CommonData.RevQty);
            }
        }
        public long SCode
        {
            get
            {
                return this.fieldSCode;
            }
            set
            {
                this.fieldSCode = value;
                NotifyPropertyChanged(CommonData.SCode);
            }
        }
        public string ScripID
        {
            get
            {
                return this.fieldScripID;
            }
            set
            {
                this.fieldScripID = value;
                NotifyPropertyChanged(CommonData.ScripID);
            }
        }
        public string Rate
        {
            get
            {
                return this.fieldRate;
            }
            set
            {
                this.fieldRate = value;
                // Rate raises under CommonData.LTP, while RateString below raises under
                // CommonData.Rate. A binding listening for CommonData.Rate therefore refreshes
                // when RateString changes, not when Rate does.
                NotifyPropertyChanged(CommonData.LTP);
            }
        }

        public string RateString
        {
            get
            {
                return this.fieldRateString;
            }
            set
            {
                this.fieldRateString = value;
                NotifyPropertyChanged(CommonData.Rate);
            }
        }

        public string ClientID
        {
            get
            {
                return this.fieldClientID;
            }
            set
            {
                this.fieldClientID = value;
                NotifyPropertyChanged(CommonData.ClientID);
            }
        }
        public DateTime Time
        {
            get
            {
                return this.fieldTime;
            }
            set
            {
                this.fieldTime = value;
                NotifyPropertyChanged(CommonData.Time);
            }
        }
        public string Timeonly
        {
            get
            {
                return this.fieldTimeonly;
            }
            set
            {
                this.fieldTimeonly = value;
                NotifyPropertyChanged(CommonData.Timeonly);
            }
        }
        public string OrdID
        {
            get
            {
                return this.fieldOrdID;
            }
            set
            {
                this.fieldOrdID = value;
                NotifyPropertyChanged(CommonData.OrdID);
            }
        }
        public string LimitRate
        {
            get
            {
                return this.fieldLimitRate;
            }
            set
            {
                this.fieldLimitRate = value;
                NotifyPropertyChanged(CommonData.LimitRate);
            }
        }
        public string TriggertRate
        {
            get
            {
                return this.fieldTriggertRate;
            }
            set
            {
                this.fieldTriggertRate = value;
                NotifyPropertyChanged(CommonData.TriggertRate);
            }
        }
        public string ClientType
        {
            get
            {
                return this.fieldClientType;
            }
            set
            {
                this.fieldClientType = value;
                NotifyPropertyChanged(CommonData.ClientType);
            }
        }
        public string RetainTill
        {
            get
            {
                return this.fieldRetainTill;
            }
            set
            {
                this.fieldRetainTill = value;
                NotifyPropertyChanged(CommonData.RetainTill);
            }
        }
        public string ReturnReason
        {
            get
            {
                return this.fieldReturnReason;
            }
            set
            {
                this.fieldReturnReason = value;
                NotifyPropertyChanged(CommonData.ReturnReason);
            }
        }
        public string CPCode
        {
            get
            {
                return this.fieldCPCode;
            }
            set
            {
                this.fieldCPCode = value;
                NotifyPropertyChanged(CommonData.CPCode);
            }
        }
        public string OCOTrgRate
        {
            get
            {
                return this.fieldOCOTrgRate;
            }
            set
            {
                this.fieldOCOTrgRate = value;
                // For null or empty text, OCOTrgRatesort keeps its previous value. Otherwise
                // Convert.ToDecimal parses the text with the current culture; for example, "12.50"
                // sets OCOTrgRatesort to 12.50 under a culture that uses a dot as the decimal
                // separator. Text that is not a number makes Convert.ToDecimal throw after the
                // field has already been stored, so no change is raised.
                if (this.OCOTrgRate != null && !String.IsNullOrEmpty(this.OCOTrgRate)) this.OCOTrgRatesort = Convert.ToDecimal(this.OCOTrgRate);
                // Notified after OCOTrgRatesort has been updated, so a handler reacting to this
                // name already sees the matching decimal.
                NotifyPropertyChanged(CommonData.OCOTrgRate);
            }
        }
        public decimal OCOTrgRatesort
        {
            get
            {
                return this.fieldOCOTrgRatesort;
            }
            // Assigning OCOTrgRatesort directly does not touch OCOTrgRate, so the two can then
            // disagree.
            set
            {
                this.fieldOCOTrgRatesort = value;
                NotifyPropertyChanged(CommonData.OCOTrgRatesort);
            }
        }
        public long Yield
        {
            get
            {
                return this.fieldYield;
            }
            set
            {
                this.fieldYield = value;
                NotifyPropertyChanged(CommonData.Yield);
            }
        }
        public string DirtyPrice
        {
            get
            {
                return this.fieldDirtyPrice;
            }
            set
            {
                this.fieldDirtyPrice = value;
                NotifyPropertyChanged(CommonData.DirtyPrice);
            }
        }
        public string ActionBy
        {
            get
            {
                return this.fieldActionBy;
            }
            set
            {
                this.fieldActionBy = value;
                NotifyPropertyChanged(CommonData.ActionBy);
            }
        }
        public string OnlyOrderID
        {
            get
            {
                return this.fieldOnlyOrderID;
            }
            set
            {
                this.fieldOnlyOrderID = value;
                NotifyPropertyChanged(CommonData.OnlyOrderID);
            }
        }
        public string OrderType
        {
            get
            {
                return this.fieldOrderType;
            }
            set
            {
                this.fieldOrderType = value;
                NotifyPropertyChanged(CommonData.OrderType);
            }
        }

        public string OrderKey
        {
            get
            {
                return this.fieldOrderKey;
            }
            set
            {
                // OrderKey stores without notifying, unlike most members of this class.
                this.fieldOrderKey = value;
            }
        }

        /// <summary>
        /// A lowercase property name over _segment with no notification. It is separate from
        /// SegmentID, and nothing here keeps the two in step.
        /// </summary>
        public string segment
        {
            get
            {
                return _segment;
            }

            set
            {
                _segment = value;
            }
        }
        public int SegmentID
        {
            get
            {
                return this.fieldSegmentID;
            }
            // Only code in the same assembly can assign SegmentID. Everywhere else it is
            // read-only.
            internal set
            {
                this.fieldSegmentID = value;
            }
        }
    }
}
