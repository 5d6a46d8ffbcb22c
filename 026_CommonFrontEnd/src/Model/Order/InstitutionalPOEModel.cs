/*
 * Holds one institutional order row. Every property except isInstOrder notifies through an
 * ApplicationConstants name when set. Quantity, rate, average rate and executed quantity are kept
 * as strings, while the scrip code is a long.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Order
{
    public class InstitutionalPOEModel : BaseViewModel
    {
        /// <summary>
        /// Plain auto-property that raises no notification, unlike every other member of this
        /// class.
        /// </summary>
        public bool isInstOrder { get; set; }

        /// <summary>
        /// Here the scrip code is a long, while FullyExecutedModel exposes ScripCode as a string
        /// with a separate long copy.
        /// </summary>
        long scripCode;
        public long ScripCode
        {
            get { return scripCode; }
            set
            {
                scripCode = value;
                NotifyPropertyChanged(ApplicationConstants.scriptCode);
            }
        }

        string buySell;
        public string BuySell
        {
            get { return buySell; }
            set
            {
                buySell = value;
                NotifyPropertyChanged(ApplicationConstants.buySell);
            }
        }

        string scripId;
        public string ScripID
        {
            get { return scripId; }
            set
            {
                scripId = value;
                NotifyPropertyChanged(ApplicationConstants.scripId);
            }
        }

        string quantity;
        /// <summary>
        /// The property is named qty, but its backing field is quantity and it notifies under
        /// ApplicationConstants.quantity, so the notification name does not follow the property
        /// name.
        /// </summary>
        public string qty
        {
            get { return quantity; }
            set
            {
                quantity = value;
                NotifyPropertyChanged(ApplicationConstants.quantity);
            }
        }

        string rate;
        public string Rate
        {
            get { return rate; }
            set
            {
                rate = value;
                NotifyPropertyChanged(ApplicationConstants.rate);
            }
        }

        string clientId;
        public string ClientID
        {
            get { return clientId; }
            set
            {
                clientId = value;
                NotifyPropertyChanged(ApplicationConstants.clientIdKey);
            }
        }

        string status;
        public string Status
        {
            get { return status; }
            set
            {
                status = value;
                NotifyPropertyChanged(ApplicationConstants.status);
            }
        }

        string avgRate;
        public string AvgRate
        {
            get { return avgRate; }
            set
            {
                avgRate = value;
                NotifyPropertyChanged(ApplicationConstants.avgRate);
            }
        }

        /// <summary>
        /// Executed quantity is text, so arithmetic on it needs a parse by the caller.
        /// </summary>
        string execQty;
        public string Execqty
        {
            get { return execQty; }
            set
            {
                execQty = value;
                NotifyPropertyChanged(ApplicationConstants.execQty);
            }
        }
    }
}
