/*
 * Holds one record of MC-prefixed contract values as a bindable object. Each public property reads
 * and writes its own private field, and each setter then calls NotifyPropertyChanged so that
 * PropertyChanged listeners learn which property was written. No property depends on another, so
 * values can be set in any order and no call sequence is required. Identifier, price, size and
 * date values are long, the two General ratio parts are decimal, and the remaining descriptive
 * values are strings.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace MarketWatch.Model
{
    /// <summary>
    /// Implements INotifyPropertyChanged directly. Writing a property changes nothing on the object
    /// beyond its own field and the event raised through the helper at the end of the class.
    /// </summary>
    internal class MarginInformationModel : INotifyPropertyChanged
    {
        private long mcId;

        private long mcSequenceId;

        private string mcInstrumentName;

        private long mcToken;

        private long mcUnderlyingAsset;

        private string mcContractCode;

        private long mcStrikePrice;

        private string mcOptionType;

        /// <summary>
        /// Expiry is kept twice, as this long and as the display string below. The two fields are
        /// separate, so writing MCExpiryDate leaves MCDisplayExpiryDate unchanged, and the caller
        /// must set both to keep them in step.
        /// </summary>
        private long mcExpiryDate;

        private string mcDisplayExpiryDate;

        private string mcContractDescription;

        private long mcQuotationUnit;

        private string mcQuotationMetric;

        private long mcBoardLot;

        private long mcPriceTick;

        private string mcPQFactor;

        private string mcTradingUnit;

        /// <summary>
        /// Numerator and denominator are stored apart. Nothing here divides them or checks the
        /// denominator, which stays 0 until assigned.
        /// </summary>
        private decimal mcGeneralNumerator;

        private decimal mcGeneralDenominator;

        private string mcField3;

        /// <summary>
        /// Each setter stores the value and then notifies with no equality check, so writing the
        /// same value again still raises PropertyChanged.
        /// </summary>
        public long MCID
        {
            get
            {
                return mcId;
            }
            set
            {
                mcId = value;
                // CallerMemberName supplies "MCID" here, the property's own name, so renaming a
                // property also changes the name that listeners receive.
                NotifyPropertyChanged();
            }
        }

        public long MCSequenceId
        {
            get
            {
                return mcSequenceId;
            }
            set
            {
                mcSequenceId = value;
                NotifyPropertyChanged();
            }
        }

        public string MCInstrumentName
        {
            get
            {
                return mcInstrumentName;
            }
            set
            {
                mcInstrumentName = value;
                NotifyPropertyChanged();
            }
        }

        public long MCToken
        {
            get
            {
                return mcToken;
            }
            set
            {
                mcToken = value;
                NotifyPropertyChanged();
            }
        }

        public long MCUnderlyingAsset
        {
            get
            {
                return mcUnderlyingAsset;
            }
            set
            {
                mcUnderlyingAsset = value;
                NotifyPropertyChanged();
            }
        }

        public string MCContractCode
        {
            get
            {
                return mcContractCode;
            }
            set
            {
                mcContractCode = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// Strike price, expiry, board lot, price tick and quotation unit are whole numbers held in
        /// long, and this class applies no scaling to them.
        /// </summary>
        public long MCStrikePrice
        {
            get
            {
                return mcStrikePrice;
            }
            set
            {
                mcStrikePrice = value;
                NotifyPropertyChanged();
            }
        }

        public string MCOptionType
        {
            get
            {
                return mcOptionType;
            }
            set
            {
                mcOptionType = value;
                NotifyPropertyChanged();
            }
        }

        public long MCExpiryDate
        {
            get
            {
                return mcExpiryDate;
            }
            set
            {
                mcExpiryDate = value;
                NotifyPropertyChanged();
            }
        }

        public string MCDisplayExpiryDate
        {
            get
            {
                return mcDisplayExpiryDate;
            }
            set
            {
                mcDisplayExpiryDate = value;
                NotifyPropertyChanged();
            }
        }

        public string MCContractDescription
        {
            get
            {
                return mcContractDescription;
            }
            set
            {
                mcContractDescription = value;
                NotifyPropertyChanged();
            }
        }

        public long MCQuotationUnit
        {
            get
            {
                return mcQuotationUnit;
            }
            set
            {
                mcQuotationUnit = value;
                NotifyPropertyChanged();
            }
        }

        public string MCQuotationMetric
        {
            get
            {
                return mcQuotationMetric;
            }
            set
            {
                mcQuotationMetric = value;
                NotifyPropertyChanged();
            }
        }

        public long MCBoardLot
        {
            get
            {
                return mcBoardLot;
            }
            set
            {
                mcBoardLot = value;
                NotifyPropertyChanged();
            }
        }

        public long MCPriceTick
        {
            get
            {
                return mcPriceTick;
            }
            set
            {
                mcPriceTick = value;
                NotifyPropertyChanged();
            }
        }

        public string MCPQFactor
        {
            get
            {
                return mcPQFactor;
            }
            set
            {
                mcPQFactor = value;
                NotifyPropertyChanged();
            }
        }

        public string MCTradingUnit
        {
            get
            {
                return mcTradingUnit;
            }
            set
            {
                mcTradingUnit = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// Decimal keeps these ratio parts exact in base ten. In MarketWatchModel the matching
        /// GeneralNumerator and GeneralDenominator are int.
        /// </summary>
        public decimal MCGeneralNumerator
        {
            get
            {
                return mcGeneralNumerator;
            }
            set
            {
                mcGeneralNumerator = value;
                NotifyPropertyChanged();
            }
        }

        public decimal MCGeneralDenominator
        {
            get
            {
                return mcGeneralDenominator;
            }
            set
            {
                mcGeneralDenominator = value;
                NotifyPropertyChanged();
            }
        }

        public string MCField3
        {
            get
            {
                return mcField3;
            }
            set
            {
                mcField3 = value;
                NotifyPropertyChanged();
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises PropertyChanged with the caller's property name. When no handler is attached, the
        /// null check skips the call, so setting a property on an unobserved instance allocates no
        /// event arguments.
        /// </summary>
        private void NotifyPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChangedEventHandler propertyChangedEventHandler = this.PropertyChanged;
            if (propertyChangedEventHandler != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                // Passes this instance as sender, so one handler can serve several records and
                // tell them apart.
                this.PropertyChanged(this, e);
            }
        }
    }
}
