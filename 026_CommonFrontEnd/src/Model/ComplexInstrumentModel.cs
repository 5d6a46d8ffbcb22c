/*
 * Holds a set of instrument identifiers: a contract token, two leg tokens, a scrip code, a
 * strategy id with its leg count, an eligibility character and a type string. Each property wraps
 * a private backing field, and its setter stores the value and then raises PropertyChanged with
 * the property's own name, so any subscriber sees every assignment. Nothing is validated or
 * derived, and the properties do not depend on each other, so they can be set in any order.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// Declared without an access modifier, so the type is internal and can be used only inside its
    /// own assembly.
    /// </summary>
    class ComplexInstrumentModel : INotifyPropertyChanged
    {
        int _ContractTokenNum;
        public int ContractTokenNum
        {
            get
            {
                return _ContractTokenNum;
            }

            set
            {
                // The setter does not compare against the old value, so assigning the same token
                // again still raises PropertyChanged and any bound view refreshes anyway.
                _ContractTokenNum = value;
                OnPropertyChanged(nameof(ContractTokenNum));
            }
        }

        /// <summary>
        /// Only two leg token slots exist, whatever NoofLegsinStrategy says; the count is stored as
        /// given and is never checked against how many leg tokens are non-zero.
        /// </summary>
        int _ContractTokenNum_Leg1;
        public int ContractTokenNum_Leg1
        {
            get
            {
                return _ContractTokenNum_Leg1;
            }

            set
            {
                _ContractTokenNum_Leg1 = value;
                OnPropertyChanged(nameof(ContractTokenNum_Leg1));
            }
        }

        int _ContractTokenNum_Leg2;
        public int ContractTokenNum_Leg2
        {
            get
            {
                return _ContractTokenNum_Leg2;
            }

            set
            {
                _ContractTokenNum_Leg2 = value;
                OnPropertyChanged(nameof(ContractTokenNum_Leg2));
            }
        }

        /// <summary>
        /// A long here, whereas ScripHelpZALVITROModel.ScripCode is int?. Values above int.MaxValue
        /// cannot be copied across without overflow.
        /// </summary>
        long _ScripCode;
        public long ScripCode
        {
            get
            {
                return _ScripCode;
            }

            set
            {
                _ScripCode = value;
                OnPropertyChanged(nameof(ScripCode));
            }
        }

        int _StrategyID;
        public int StrategyID
        {
            get
            {
                return _StrategyID;
            }

            set
            {
                _StrategyID = value;
                OnPropertyChanged(nameof(StrategyID));
            }
        }

        int _NoofLegsinStrategy;
        public int NoofLegsinStrategy
        {
            get
            {
                return _NoofLegsinStrategy;
            }

            set
            {
                _NoofLegsinStrategy = value;
                OnPropertyChanged(nameof(NoofLegsinStrategy));
            }
        }

        /// <summary>
        /// A char, so an unset model reads as '\0'; ScripHelpZALVITRODerivativeCO.Eligibility is a
        /// string, so copying between the two needs an explicit conversion such as ToString() or
        /// taking the first character.
        /// </summary>
        char _Eligibility;
        public char Eligibility
        {
            get
            {
                return _Eligibility;
            }

            set
            {
                _Eligibility = value;
                OnPropertyChanged(nameof(Eligibility));
            }
        }

        /// <summary>
        /// Free text with no fixed set of values checked here; it stays null until assigned.
        /// </summary>
        string _ComplexInstrumentType;
        public string ComplexInstrumentType
        {
            get
            {
                return _ComplexInstrumentType;
            }

            set
            {
                _ComplexInstrumentType = value;
                OnPropertyChanged(nameof(ComplexInstrumentType));
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        void OnPropertyChanged(string propertyName = "")
        {
            // With no subscribers the event field is null, and invoking it would throw
            // NullReferenceException, so the notification is skipped in that case.
            if (PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
