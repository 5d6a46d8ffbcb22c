/*
 * Holds one client's entitlement record as a bindable object: codes for each segment, identity,
 * contact details and mapped traders. It derives from BaseViewModel and calls that base's
 * NotifyPropertyChanged for the five CP code properties and shortClientID. Each of those calls
 * passes the name of a BindablePropertyEnums member, turned into text with ToString(). The other
 * properties only store their value and raise no notification. No value is checked or converted
 * anywhere in the class; each is kept exactly as given.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Admin
{
    public class ClientEntitlementModel : BaseViewModel
    {
        private string _cpcodeDerivative;
        private string _cpCodeEquity;
        private string _cpcodeCurrency;
        private string _cpCodeCommodity;

        private string _CPCodeEGR;

        private string _shortClientID;

        private string _ClientID;

        private int _ClientIdIdSort;

        private string _FNAme;

        private string _LName;

        private string _Clienttype;

        private string _Status;

        private string _Mobile;

        private string _EmailAdress;

        private string _Mappedtraders;

        /// <summary>
        /// Each notifying setter stores the value first and notifies after, so a handler that reads
        /// the property sees the new value. An enum member's ToString() returns its declared name,
        /// so that name must match the property name for a binding on CPCodeDerivative to refresh.
        /// </summary>
        public string CPCodeDerivative
        {
            get { return _cpcodeDerivative; }
            set
            {
                _cpcodeDerivative = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.CPCodeDerivative.ToString());
            }
        }
        public string CpCodeEquity
        {
            get { return _cpCodeEquity; }
            set
            {
                _cpCodeEquity = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.CpCodeEquity.ToString());
            }
        }
        public string CpCodeCurrency
        {
            get { return _cpcodeCurrency; }
            set
            {
                _cpcodeCurrency = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.CpCodeCurrency.ToString());
            }
        }
        public string CPCodeCommodity
        {
            get { return _cpCodeCommodity; }
            set
            {
                _cpCodeCommodity = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.CPCodeCommodity.ToString());
            }
        }
        public string CPCodeEGR
        {
            get { return _CPCodeEGR; }
            set
            {
                _CPCodeEGR = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.CPCodeEGR.ToString());
            }
        }
        /// <summary>
        /// Notifies through the enum member shortClientID, whose lowercase first letter matches
        /// this property's own spelling.
        /// </summary>
        public string shortClientID
        {
            get { return _shortClientID; }
            set
            {
                _shortClientID = value;
                NotifyPropertyChanged(CommonFrontEnd.BindablePropertyEnums.shortClientID.ToString());
            }
        }
        /// <summary>
        /// From here on the setters only store the value. A change made after a view has bound to
        /// ClientID, the names, type, status, contact fields or Mappedtraders raises no change
        /// event, so the view does not pick it up on its own.
        /// </summary>
        public string ClientID
        {
            get { return _ClientID; }
            set
            {
                _ClientID = value;
            }
        }

        /// <summary>
        /// Kept apart from the string ClientID with nothing linking them, so setting one never
        /// updates the other.
        /// </summary>
        public int ClientIdIdSort
        {
            get { return _ClientIdIdSort; }
            set
            {
                _ClientIdIdSort = value;
            }
        }
        public string FNAme
        {
            get { return _FNAme; }
            set
            {
                _FNAme = value;
            }
        }
        public string LName
        {
            get { return _LName; }
            set
            {
                _LName = value;
            }
        }
        public string Clienttype
        {
            get { return _Clienttype; }
            set
            {
                _Clienttype = value;
            }
        }
        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
            }
        }
        public string Mobile
        {
            get { return _Mobile; }
            set
            {
                _Mobile = value;
            }
        }
        public string EmailAdress
        {
            get { return _EmailAdress; }
            set
            {
                _EmailAdress = value;
            }
        }
        public string Mappedtraders
        {
            get { return _Mappedtraders; }
            set
            {
                _Mappedtraders = value;
            }
        }
    }
}
