/*
 * Holds one pending order as a row that notifies its own listeners through INotifyPropertyChanged,
 * with no base class involved. Most setters store the value and then call RaisePropertyChanged
 * with either a name from CommonData or a literal string. BulkOrderQueueIndex, OrderKey,
 * MessageTag, Segment, SegmentID and IsBOWOrder only store. No setter validates its input or
 * compares it with the old value, so assigning the same value again still raises a change. The
 * event fires synchronously on whatever thread runs the setter.
 */
using System;
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using PrimitiveTypeTypes = System.UInt32;

namespace CommonFrontEnd.Model.Order
{
    public class PendingOrder : INotifyPropertyChanged
    {
        /// <summary>
        /// BulkOrderQueueIndex raises no change, so a view bound to it is not refreshed when it is
        /// reassigned.
        /// </summary>
        private int FieldBulkOrderQueueIndex;
        private string FieldOrderKey;
        private string FieldBuySell;
        private string FieldTimeonly;
        private int FieldTotalQty;
        private string FieldProtectionPercent;
        private int FieldRevQty;
        private long FieldSCode;
        private string FieldScripID;
        private string FieldScripGroup;
        /// <summary>
        /// Rate is a string, while Price, backed by FieldPrice1, is a decimal. They are separate
        /// fields, so setting one never updates the other.
        /// </summary>
        private string FieldRate;
        private decimal FieldPrice1;
        private string FieldClientID;
        /// <summary>
        /// Time holds a DateTime and Timeonly holds a separate string. Nothing here derives one
        /// from the other, so callers must set both.
        /// </summary>
        private DateTime FieldTime;
        private string FieldOrdNumber;
        private string FieldClientType;
        private string FieldRetainTill;
        /// <summary>
        /// CPCode starts as string.Empty, so reading it before assignment gives an empty string.
        /// Every other string field here starts as null.
        /// </summary>
        private string FieldCPCode = string.Empty;
        private string FieldOCOTrgRate;
        private decimal FieldOCOTrgPrice;
        private string FieldOrderStatus;
        private long FieldYield;
        private string FieldDirtyPrice;
        private string FieldActionBy;
        private string FieldOEREmarks;
        /// <summary>
        /// OrdID (string) and OrdId (long) differ only in letter case. C# keeps them as two
        /// distinct properties with separate backing fields, and each raises its own CommonData
        /// name.
        /// </summary>
        private string FieldOrdID;
        private long FieldOrdId;
        private PrimitiveTypeTypes FieldMessageTag;
        private string FieldOrderType;
        private string FieldSegment;
        private int FieldPendingQty;
        /// <summary>
        /// DebuggerBrowsableState.Never hides these two fields from debugger variable windows.
        /// Their values stay visible there through the public properties.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int FieldSegmentID;
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private bool FieldIsBOWOrder;
        public int BulkOrderQueueIndex
        {
            get
            {
                return this.FieldBulkOrderQueueIndex;
            }
            set
            {
                this.FieldBulkOrderQueueIndex = value;
            }
        }

        public string OrderKey
        {
            get
            {
                return this.FieldOrderKey;
            }
            set
            {
                this.FieldOrderKey = value;
            }
        }
        public string BuySell
        {
            get
            {
                return this.FieldBuySell;
            }
            set
            {
                this.FieldBuySell = value;
                this.RaisePropertyChanged(CommonData.BuySell);
            }
        }

        public string Timeonly
        {
            get
            {
                return this.FieldTimeonly;
            }
            set
            {
                this.FieldTimeonly = value;
                this.RaisePropertyChanged(CommonData.Timeonly);
            }
        }

        public int TotalQty
        {
            get
            {
                return this.FieldTotalQty;
            }
            set
            {
                this.FieldTotalQty = value;
                this.RaisePropertyChanged(CommonData.TotalQty);
            }
        }

        public string ProtectionPercent
        {
            get
            {
                return this.FieldProtectionPercent;
            }
            set
            {
                this.FieldProtectionPercent = value;
                this.RaisePropertyChanged(CommonData.ProtectionPercent);
            }
        }

        public int RevQty
        {
            get
            {
                return this.FieldRevQty;
            }
            set
            {
                this.FieldRevQty = value;
                this.RaisePropertyChanged(CommonData.RevQty);
            }
        }

        public long SCode
        {
            get
            {
                return this.FieldSCode;
            }
            set
            {
                this.FieldSCode = value;
                this.RaisePropertyChanged(CommonData.SCode);
            }
        }

        public string ScripID
        {
            get
            {
                return this.FieldScripID;
            }
            set
            {
                this.FieldScripID = value;
                this.RaisePropertyChanged(CommonData.ScripID);
            }
        }

        public string ScripGroup
        {
            get
            {
                return this.FieldScripGroup;
            }
            set
            {
                this.FieldScripGroup = value;
                this.RaisePropertyChanged(CommonData.ScripGroup);
            }
        }

        /// <summary>
        /// Rate raises under CommonData.LTP, not a Rate-named constant, so a listener has to match
        /// on the name that constant holds.
        /// </summary>
        public string Rate
        {
            get { return this.FieldRate; }
            set
            {
                this.FieldRate = value;
                this.RaisePropertyChanged(CommonData.LTP);
            }
        }

        public decimal Price
        {
            get
            {
                return this.FieldPrice1;
            }
            set
            {
                this.FieldPrice1 = value;
                this.RaisePropertyChanged(CommonData.Price);
            }
        }

        public string ClientID
        {
            get
            {
                return this.FieldClientID;
            }
            set
            {
                this.FieldClientID = value;
                this.RaisePropertyChanged(CommonData.ClientID);
            }
        }

        public DateTime Time
        {
            get
            {
                return this.FieldTime;
            }
            set
            {
                this.FieldTime = value;
                this.RaisePropertyChanged(CommonData.Time);
            }
        }

        public string OrdNumber
        {
            get
            {
                return this.FieldOrdNumber;
            }
            set
            {
                this.FieldOrdNumber = value;
                this.RaisePropertyChanged(CommonData.OrdNumber);
            }
        }

        public string ClientType
        {
            get
            {
                return this.FieldClientType;
            }
            set
            {
                this.FieldClientType = value;
                this.RaisePropertyChanged(CommonData.ClientType);
            }
        }

        public string RetainTill
        {
            get
            {
                return this.FieldRetainTill;
            }
            set
            {
                this.FieldRetainTill = value;
                this.RaisePropertyChanged(CommonData.RetainTill);
            }
        }

        public string CPCode
        {
            get
            {
                return this.FieldCPCode;
            }
            set
            {
                this.FieldCPCode = value;
                this.RaisePropertyChanged(CommonData.CPCode);
            }
        }

        public string OCOTrgRate
        {
            get
            {
                return this.FieldOCOTrgRate;
            }
            set
            {
                this.FieldOCOTrgRate = value;
                this.RaisePropertyChanged(CommonData.OCOTrgRate);
            }
        }

        public decimal OCOTrgPrice
        {
            get
            {
                return this.FieldOCOTrgPrice;
            }
            set
            {
                this.FieldOCOTrgPrice = value;
                // Raised with a literal string, so renaming this property leaves the raised name
                // unchanged. The same applies to OEREmarks below.
                this.RaisePropertyChanged("OCOTrgPrice");
            }
        }

        public string OrderStatus
        {
            get
            {
                return this.FieldOrderStatus;
            }
            set
            {
                this.FieldOrderStatus = value;
                this.RaisePropertyChanged(CommonData.OrderStatus);
            }
        }

        public long Yield
        {
            get
            {
                return this.FieldYield;
            }
            set
            {
                this.FieldYield = value;
                this.RaisePropertyChanged(CommonData.Yield);
            }
        }

        public string DirtyPrice
        {
            get
            {
                return this.FieldDirtyPrice;
            }
            set
            {
                this.FieldDirtyPrice = value;
                this.RaisePropertyChanged(CommonData.DirtyPrice);
            }
        }

        public string ActionBy
        {
            get
            {
                return this.FieldActionBy;
            }
            set
            {
                this.FieldActionBy = value;
                this.RaisePropertyChanged(CommonData.ActionBy);
            }
        }

        public string OEREmarks
        {
            get
            {
                return this.FieldOEREmarks;
            }
            set
            {
                this.FieldOEREmarks = value;
                this.RaisePropertyChanged("OEREmarks");
            }
        }

        public string OrdID
        {
            get
            {
                return this.FieldOrdID;
            }
            set
            {
                this.FieldOrdID = value;
                this.RaisePropertyChanged(CommonData.OrdID);
            }
        }

        public long OrdId
        {
            get
            {
                return this.FieldOrdId;
            }
            set
            {
                this.FieldOrdId = value;
                this.RaisePropertyChanged(CommonData.OrdId);
            }
        }

        /// <summary>
        /// MessageTag only stores, with no change raised. The uint range means negative values
        /// cannot be held.
        /// </summary>
        public uint MessageTag
        {
            get
            {
                return this.FieldMessageTag;
            }
            set
            {
                this.FieldMessageTag = value;
            }
        }

        public string OrderType
        {
            get
            {
                return this.FieldOrderType;
            }
            set
            {
                this.FieldOrderType = value;
                this.RaisePropertyChanged(CommonData.OrderType);
            }
        }

        public string Segment
        {
            get
            {
                return this.FieldSegment;
            }
            set
            {
                // Segment stores its value without notifying. SegmentID, further down, is also
                // stored separately, and nothing keeps the two in step.
                this.FieldSegment = value;
            }
        }
        public int PendingQty
        {
            get
            {
                return this.FieldPendingQty;
            }
            set
            {
                this.FieldPendingQty = value;
                this.RaisePropertyChanged(CommonData.PendingQty);
            }
        }
        public int SegmentID
        {
            get
            {
                return this.FieldSegmentID;
            }
            // The internal setter means only code in the same assembly can assign SegmentID.
            // Outside the assembly, it is read-only.
            internal set
            {
                this.FieldSegmentID = value;
            }
        }
        public bool IsBOWOrder
        {
            get
            {
                return this.FieldIsBOWOrder;
            }
            set
            {
                this.FieldIsBOWOrder = value;
            }
        }

        /// <summary>
        /// Listeners attach here. Each raising setter ends up in RaisePropertyChanged, which passes
        /// this object as the sender.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Builds a fresh PropertyChangedEventArgs for each call with the given name. With no
        /// subscribers it returns without allocating anything, so setters on an unbound row only
        /// store.
        /// </summary>
        private void RaisePropertyChanged(string propertyname = "")
        {
            // The handler is read into a local so the null test runs once before the event args
            // are created.
            PropertyChangedEventHandler changedEventHandler = this.PropertyChanged;
            if (changedEventHandler != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyname);
                this.PropertyChanged(this, e);
            }
        }


    }
}
