/*
 * Holds the base equity record that ScripMaster extends. It covers identity (ScripCode, ScripId,
 * ScripName, IsinCode), trading values such as MarketLot, TickSize, Precision and
 * QuantityMultiplier, two decimal percentages and a block of int flags. Every property is a plain
 * pass-through with no validation or cross-field rule. The empty constructor does nothing, so the
 * field initialisers alone set the starting state. ScripMaster hides five of these properties with
 * its own storage, and for those five the values here are reached only through a
 * ScripMasterBase-typed reference.
 */
using System;

namespace CommonFrontEnd.SharedMemories
{
    public partial class ScripMasterBase
    {
        #region Fields

        /// <summary>
        /// SettlementType is an int starting at 0, and no range is checked.
        /// </summary>
        private int settlementType = 0;

        /// <summary>
        /// TradingUnit has no initialiser, so it reads null until set.
        /// </summary>
        private string tradingUnit;

        /// <summary>
        /// These ten int flags, ASM through ESM, share names and types with ASMGSM properties;
        /// ASMGSM's GSM has no property of that name here.
        /// </summary>
        private int asm = 0;

        private int asmst = 0;

        private int sms = 0;

        private int irp = 0;

        private int default1 = 0;

        private int ica = 0;

        private int pledge = 0;

        private int totalPledge = 0;

        private int smp = 0;

        private int esm = 0;

        /// <summary>
        /// ExpiryDate is an unparsed string with no initialiser, so it reads null until set.
        /// </summary>
        private string expiryDate;

        /// <summary>
        /// zalvitroExclusive, status and partitionId have no initialiser and read null; ScripMaster
        /// redeclares all three with its own non-null starting values.
        /// </summary>
        private string zalvitroExclusive;

        private string status;

        private string partitionId;

        private string marketSegmentID;

        /// <summary>
        /// Starts at 1, unlike the 0 default in the other classes, so a quantity multiplied by an
        /// unset multiplier keeps its value: 100 × 1 gives 100, not 0.
        /// </summary>
        private int quantityMultiplier = 1;

        private int segment = 0;

        /// <summary>
        /// Starts at 0; nothing keeps it in step with QuantityMultiplier or checks that it is
        /// positive.
        /// </summary>
        private int marketLot = 0;

        /// <summary>
        /// Starts as String.Empty, while GroupName on the currency and derivative classes starts
        /// with a construction-time call result.
        /// </summary>
        private string groupName = String.Empty;

        /// <summary>
        /// FaceValue is a long whole number, and no scale is applied here.
        /// </summary>
        private long faceValue = 0;

        /// <summary>
        /// A double, so a fractional step such as 0.05 can be stored; ScripMaster's NewTickSize is
        /// a separate string.
        /// </summary>
        private double tickSize = 0.00;

        /// <summary>
        /// A string here; ScripMaster hides it with an int of the same name, so the two never share
        /// a value.
        /// </summary>
        private string callAuctionIndicator;

        private int filler2_GSM = 0;

        /// <summary>
        /// IMPercentage and EMPercentage are decimals, so a value such as 0.1 is held exactly,
        /// which a double can't do; both start at 0.
        /// </summary>
        private decimal imPercentage = 0;

        private decimal emPercentage = 0;

        private string scripName = String.Empty;

        private string scripId = String.Empty;

        /// <summary>
        /// default for long is 0, so an unset record has ScripCode 0 and can't be told apart by
        /// code from one given 0 on purpose.
        /// </summary>
        private long scripCode = default;

        /// <summary>
        /// default for char is '\0', while ScripMaster's ScripType starts as a space.
        /// </summary>
        private char instrumentType = default;

        private int precision = 0;

        /// <summary>
        /// An int, while CurrencyMasterBase and DerivativeMasterBase keep BowId as a long.
        /// </summary>
        private int bowTokenID = 0;

        /// <summary>
        /// No initialiser, so it starts null; ScripMaster's IsinCode starts empty instead.
        /// </summary>
        private string isinCode;
        #endregion

        #region Properties
        public int SettlementType
        {
            get
            {
                return settlementType;
            }
            set
            {
                settlementType = value;
            }
        }
        public string TradingUnit
        {
            get
            {
                return tradingUnit;
            }
            set
            {
                tradingUnit = value;
            }
        }

        public int ASM
        {
            get
            {
                return asm;
            }
            set
            {
                asm = value;
            }
        }

        public int ASMST
        {
            get
            {
                return asmst;
            }
            set
            {
                asmst = value;
            }
        }
        public int SMS
        {
            get
            {
                return sms;
            }
            set
            {
                sms = value;
            }
        }
        public int IRP
        {
            get
            {
                return irp;
            }
            set
            {
                irp = value;
            }
        }
        public int Default1
        {
            get
            {
                return default1;
            }
            set
            {
                default1 = value;
            }
        }

        public int ICA
        {
            get
            {
                return ica;
            }
            set
            {
                ica = value;
            }
        }
        public int Pledge
        {
            get
            {
                return pledge;
            }
            set
            {
                pledge = value;
            }
        }
        public int TotalPledge
        {
            get
            {
                return totalPledge;
            }
            set
            {
                totalPledge = value;
            }
        }
        public int SMP
        {
            get
            {
                return smp;
            }
            set
            {
                smp = value;
            }
        }
        public int ESM
        {
            get
            {
                return esm;
            }
            set
            {
                esm = value;
            }
        }
        public string ExpiryDate
        {
            get
            {
                return expiryDate;
            }
            set
            {
                expiryDate = value;
            }
        }

        public string ZalvitroExclusive
        {
            get
            {
                return zalvitroExclusive;
            }
            set
            {
                zalvitroExclusive = value;
            }
        }

        public string Status
        {
            get
            {
                return status;
            }
            set
            {
                status = value;
            }
        }

        public string PartitionId
        {
            get
            {
                return partitionId;
            }
            set
            {
                partitionId = value;
            }
        }

        public string MarketSegmentID
        {
            get
            {
                return marketSegmentID;
            }
            set
            {
                marketSegmentID = value;
            }
        }

        public int QuantityMultiplier
        {
            get
            {
                return quantityMultiplier;
            }
            set
            {
                quantityMultiplier = value;
            }
        }

        public int Segment
        {
            get
            {
                return segment;
            }
            set
            {
                segment = value;
            }
        }

        public int MarketLot
        {
            get
            {
                return marketLot;
            }
            set
            {
                marketLot = value;
            }
        }

        public string GroupName
        {
            get
            {
                return groupName;
            }
            set
            {
                groupName = value;
            }
        }

        public long FaceValue
        {
            get
            {
                return faceValue;
            }
            set
            {
                faceValue = value;
            }
        }

        public double TickSize
        {
            get
            {
                return tickSize;
            }
            set
            {
                tickSize = value;
            }
        }

        public string CallAuctionIndicator
        {
            get
            {
                return callAuctionIndicator;
            }
            set
            {
                callAuctionIndicator = value;
            }
        }

        public int Filler2_GSM
        {
            get
            {
                return filler2_GSM;
            }
            set
            {
                filler2_GSM = value;
            }
        }

        public decimal IMPercentage
        {
            get
            {
                return imPercentage;
            }
            set
            {
                imPercentage = value;
            }
        }

        public decimal EMPercentage
        {
            get
            {
                return emPercentage;
            }
            set
            {
                emPercentage = value;
            }
        }

        public string ScripName
        {
            get
            {
                return scripName;
            }
            set
            {
                scripName = value;
            }
        }

        public string ScripId
        {
            get
            {
                return scripId;
            }
            set
            {
                scripId = value;
            }
        }

        public long ScripCode
        {
            get
            {
                return scripCode;
            }
            set
            {
                scripCode = value;
            }
        }

        public char InstrumentType
        {
            get
            {
                return instrumentType;
            }
            set
            {
                instrumentType = value;
            }
        }

        public int Precision
        {
            get
            {
                return precision;
            }
            set
            {
                precision = value;
            }
        }

        public int BowTokenID
        {
            get
            {
                return bowTokenID;
            }
            set
            {
                bowTokenID = value;
            }
        }

        public string IsinCode
        {
            get
            {
                return isinCode;
            }
            set
            {
                isinCode = value;
            }
        }
        #endregion

        #region Constructors
        /// <summary>
        /// The body is empty; every starting value comes from the field initialisers, which run
        /// before this constructor's body.
        /// </summary>
        public ScripMasterBase()
        {
        }
        #endregion
    }
}
