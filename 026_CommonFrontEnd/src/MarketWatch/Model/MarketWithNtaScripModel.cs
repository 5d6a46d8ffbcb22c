/*
 * Holds the token, NTA scrip code and strategy values for one contract as a bindable object. Each
 * setter stores its field and then raises PropertyChanged through NotifyPropertyChanged under the
 * property's own name. The leg tokens, scrip code and strategy fields share names with properties
 * of MarketWatchModel, so values can be copied across by name. ComplexInstrumentType is the
 * exception: it is a string here but an int there.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace MarketWatch.Model
{
    internal class MarketWithNtaScripModel : INotifyPropertyChanged
    {
        /// <summary>
        /// ContractTokenNum is the only token without a leg suffix. It is stored apart from both
        /// leg tokens and is never derived from them.
        /// </summary>
        private int contractTokenNum;

        private int contractTokenNumLeg1;

        private int contractTokenNumLeg2;

        /// <summary>
        /// NTAScripCode is a long while the token numbers are int, so a scrip code above
        /// int.MaxValue would not fit into a token field.
        /// </summary>
        private long ntaScripCode;

        private int strategyId;

        private int noOfLegsInStrategy;

        private string eligibility;

        private string complexInstrumentType;

        public int ContractTokenNum
        {
            get
            {
                return contractTokenNum;
            }
            set
            {
                contractTokenNum = value;
                NotifyPropertyChanged();
            }
        }

        public int ContractTokenNum_Leg1
        {
            get
            {
                return contractTokenNumLeg1;
            }
            set
            {
                contractTokenNumLeg1 = value;
                NotifyPropertyChanged();
            }
        }

        public int ContractTokenNum_Leg2
        {
            get
            {
                return contractTokenNumLeg2;
            }
            set
            {
                contractTokenNumLeg2 = value;
                NotifyPropertyChanged();
            }
        }

        public long NTAScripCode
        {
            get
            {
                return ntaScripCode;
            }
            set
            {
                ntaScripCode = value;
                NotifyPropertyChanged();
            }
        }

        public int StrategyID
        {
            get
            {
                return strategyId;
            }
            set
            {
                strategyId = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// NoofLegsinStrategy is stored as given and is not checked against which leg tokens are
        /// non-zero.
        /// </summary>
        public int NoofLegsinStrategy
        {
            get
            {
                return noOfLegsInStrategy;
            }
            set
            {
                noOfLegsInStrategy = value;
                NotifyPropertyChanged();
            }
        }

        public string Eligibility
        {
            get
            {
                return eligibility;
            }
            set
            {
                eligibility = value;
                NotifyPropertyChanged();
            }
        }

        public string ComplexInstrumentType
        {
            get
            {
                return complexInstrumentType;
            }
            set
            {
                complexInstrumentType = value;
                NotifyPropertyChanged();
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Skips raising the event when nothing is subscribed. Otherwise it passes this instance as
        /// sender, along with the setter's name supplied by CallerMemberName.
        /// </summary>
        private void NotifyPropertyChanged([CallerMemberName] string propertyName = "")
        {
            PropertyChangedEventHandler propertyChangedEventHandler = this.PropertyChanged;
            if (propertyChangedEventHandler != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                this.PropertyChanged(this, e);
            }
        }
    }
}
