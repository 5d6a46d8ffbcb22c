/*
 * Holds the inputs and outputs of an option calculation for one scrip: ids and codes, option type,
 * volatility, premium, the Greeks delta, gamma, theta, vega and rho, and last traded prices for
 * call, put and one further LTP.
 */
using CommonFrontEnd.ViewModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// This class derives from BaseViewModel and passes each change to the inherited
    /// NotifyPropertyChanged after storing the value, so it declares no event of its own.
    /// </summary>
    public class OptionCalculatorModel : BaseViewModel
    {
        private string _scripId;
        private long _assetTokenNumber;
        private long _scripCode;
        private string _isType;
        private string _volatility;
        private string _premium;
        private string _delta;
        private string _gamma;
        private string _theta;
        private string _vega;
        private string _rho;
        private string _callLTP;
        private string _putLTP;
        private string _ltp;

        public string ScripId { get => _scripId; set { _scripId = value; NotifyPropertyChanged(싉싾()); } }
        /// <summary>
        /// AssetTokenNumber and ScripCode are numeric codes, separate from the string ScripId, and
        /// each notifies on its own.
        /// </summary>
        public long AssetTokenNumber { get => _assetTokenNumber; set { _assetTokenNumber = value; NotifyPropertyChanged(싏십()); } }
        public long ScripCode { get => _scripCode; set { _scripCode = value; NotifyPropertyChanged(쌋싄()); } }
        public string IsType { get => _isType; set { _isType = value; NotifyPropertyChanged(싥싗()); } }
        /// <summary>
        /// Volatility, premium and the Greeks are held as strings; this class does no arithmetic on
        /// them, so they arrive here already as display text.
        /// </summary>
        public string Volatility { get => _volatility; set { _volatility = value; NotifyPropertyChanged(싥싮()); } }
        public string Premium { get => _premium; set { _premium = value; NotifyPropertyChanged(싥쌛()); } }
        public string Delta { get => _delta; set { _delta = value; NotifyPropertyChanged(싥싂()); } }
        public string Gamma { get => _gamma; set { _gamma = value; NotifyPropertyChanged(싥쌒()); } }
        public string Theta { get => _theta; set { _theta = value; NotifyPropertyChanged(싥식()); } }
        public string Vega { get => _vega; set { _vega = value; NotifyPropertyChanged(싥싣()); } }
        public string Rho { get => _rho; set { _rho = value; NotifyPropertyChanged(싥싈()); } }
        public string CallLTP { get => _callLTP; set { _callLTP = value; NotifyPropertyChanged(싥실()); } }
        public string PutLTP { get => _putLTP; set { _putLTP = value; NotifyPropertyChanged(싥싩()); } }
        public string LTP { get => _ltp; set { _ltp = value; NotifyPropertyChanged(싴싿()); } }
    }
}
