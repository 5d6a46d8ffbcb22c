/*
 * Describes a dealer or trader user: contact details, IPs, status, type and rights, plus broker
 * empanelment figures such as value limit, utilized and balanced limits and login state. It
 * derives from AccessRights and implements INotifyPropertyChanged. Only the empanelment and
 * login-status properties raise NotifyPropertyChanged, and the profile fields are plain storage.
 * DealerTraderUserRightModel, declared here too, is a checkbox row for a single user right.
 */
using System.ComponentModel;
using CommonFrontEnd.ViewModel;
namespace CommonFrontEnd.Model.Institution
{
    public class DealerTraderModel : AccessRights, INotifyPropertyChanged
    {
        private int _identifier;
        private string _shortName;
        private string _dealerName;
        private string _instituteName;
        private string _branch;
        private string _group;
        private string _role;
        private string _emailID;
        private string _sebiRegNo;
        private string _primaryMobileNumber;
        private string _secondaryMobileNumber;
        private string _primaryIP;
        private string _secondaryIP;
        private int _userMemberId;
        private int _dealerTraderId;
        private short _userStatus;
        private string _userStatusDescription;
        private UserType _userType;
        private int _rights;
        private string _internalID;
        private string _brokerEmpanelShortName;
        private string _exchange;
        private long _valueLimit;
        private string _empaneledBrokerStatus;
        private string _empaneledBrokerType;
        private double _utilizedLimit;
        private double _balancedLimit;
        private string _loginStatus;
        private int _loginStatusCount;
        private string _userRights;

        /// <summary>
        /// The profile properties from Identifier through UserType, and Rights, InternalID,
        /// LoginStatusCount and UserRights, raise no notification. Changes made after binding do
        /// not reach the view.
        /// </summary>
        public int Identifier
        {
            get => _identifier;
            set => _identifier = value;
        }

        public string ShortName
        {
            get => _shortName;
            set => _shortName = value;
        }

        public string DealerName
        {
            get => _dealerName;
            set => _dealerName = value;
        }

        public string InstituteName
        {
            get => _instituteName;
            set => _instituteName = value;
        }

        public string Branch
        {
            get => _branch;
            set => _branch = value;
        }

        public string Group
        {
            get => _group;
            set => _group = value;
        }

        public string Role
        {
            get => _role;
            set => _role = value;
        }
        public string EmailID
        {
            get => _emailID;
            set => _emailID = value;
        }

        public string SebiRegNo
        {
            get => _sebiRegNo;
            set => _sebiRegNo = value;
        }

        public string PrimaryMobileNumber
        {
            get => _primaryMobileNumber;
            set => _primaryMobileNumber = value;
        }

        public string SecondaryMobileNumber
        {
            get => _secondaryMobileNumber;
            set => _secondaryMobileNumber = value;
        }

        public string PrimaryIP
        {
            get => _primaryIP;
            set => _primaryIP = value;
        }

        public string SecondaryIP
        {
            get => _secondaryIP;
            set => _secondaryIP = value;
        }

        public int UserMemberId
        {
            get => _userMemberId;
            set => _userMemberId = value;
        }

        /// <summary>The member's exchange type and its sender id; the member download carries neither, so they stay unset.</summary>
        public string MembersType { get; set; }
        public int SenderID { get; set; }

        public int DealerTraderId
        {
            get => _dealerTraderId;
            set => _dealerTraderId = value;
        }
        /// <summary>
        /// UserStatus is a short code, and UserStatusDescription holds its text separately. Nothing
        /// here keeps the two in step, so both must be set together.
        /// </summary>
        public short UserStatus
        {
            get => _userStatus;
            set => _userStatus = value;
        }
        public string UserStatusDescription
        {
            get => _userStatusDescription;
            set => _userStatusDescription = value;
        }


        public UserType UserType
        {
            get => _userType;
            set => _userType = value;
        }

        public int Rights
        {
            get => _rights;
            set => _rights = value;
        }

        public string InternalID
        {
            get => _internalID;
            set => _internalID = value;
        }
        /// <summary>
        /// From here through LoginStatus, each setter stores its value and then calls
        /// NotifyPropertyChanged, so the empanelment grid updates on each edit.
        /// </summary>
        public string BrokerEmpanelShortName
        {
            get { return _brokerEmpanelShortName; }
            set
            { 
                 _brokerEmpanelShortName = value;
                NotifyPropertyChanged( b.wn.슼습());
            }
        }

        public string Exchange
        {
            get { return _exchange; }
            set
            { 
                 _exchange = value;
                NotifyPropertyChanged( b.wn.싦싰());
            }
        }
        /// <summary>
        /// ValueLimit is a long while UtilizedLimit and BalancedLimit are doubles, and no code here
        /// derives one from another. Each must be assigned by the caller.
        /// </summary>
        public long ValueLimit
        {
            get { return _valueLimit; }
            set
            { 
                 _valueLimit = value;
                NotifyPropertyChanged( b.wn.쌐슩());
            }
        }

        public string EmpaneledBrokerStatus
        {
            get { return _empaneledBrokerStatus; }
            set
            { 
                 _empaneledBrokerStatus = value;
                NotifyPropertyChanged( b.wn.슼싾());
            }
        }
        public string EmpaneledBrokerType
        {
            get { return _empaneledBrokerType; }
            set
            { 
                 _empaneledBrokerType = value;
                NotifyPropertyChanged( b.wn.슼슲());
            }
        }


        public double UtilizedLimit
        {
            get { return _utilizedLimit; }
            set
            { 
                 _utilizedLimit = value;
                NotifyPropertyChanged( b.wn.슼쌙());
            }
        }
        public double BalancedLimit
        {
            get { return _balancedLimit; }
            set
            { 
                 _balancedLimit = value;
                NotifyPropertyChanged( b.wn.슼싚());
            }
        }
        /// <summary>
        /// LoginStatus notifies on change, but LoginStatusCount beside it does not, so a shown
        /// count can go stale.
        /// </summary>
        public string LoginStatus
        {
            get { return _loginStatus; }
            set
            { 
                 _loginStatus = value;
                NotifyPropertyChanged( b.wn.슼쌠());
            }
        }

        public int LoginStatusCount
        {
            get => _loginStatusCount;
            set => _loginStatusCount = value;
        }
        public string UserRights
        {
            get => _userRights;
            set => _userRights = value;
        }
    }

    /// <summary>
    /// One selectable user right in a rights list. Its descriptive fields are plain storage, and
    /// only the checked and enabled flags notify through BaseViewModel.
    /// </summary>
    public class DealerTraderUserRightModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        private string _userCategory;
        private string _fieldName;
        private string _userRightType;
        private string _userRightName;
        private bool _lstRightIsChecked;
        private bool _isLstRightEnabled;

        public string UserCategory
        {
            get { return _userCategory; }
            set { 
                 _userCategory = value;
            }
        }

        public string FieldName
        {
            get { return _fieldName; }
            set { 
                 _fieldName = value;
            }
        }

        public string UserRightType
        {
            get { return _userRightType; }
            set { 
                 _userRightType = value;
            }
        }

        public string UserRightName
        {
            get { return _userRightName; }
            set { 
                 _userRightName = value;
            }
        }

        /// <summary>
        /// Raising a notification here keeps a bound checkbox in step when code ticks or clears the
        /// right.
        /// </summary>
        public bool LstRightIsChecked
        {
            get { return _lstRightIsChecked; }
            set { 
                 _lstRightIsChecked = value;
                NotifyPropertyChanged( b.wn.쌐쌢()); 
            }
        }

        /// <summary>
        /// Enabling or disabling the right notifies, so the bound checkbox can turn editable or
        /// read-only while the list is shown.
        /// </summary>
        public bool IsLstRightEnabled
        {
            get { return _isLstRightEnabled; }
            set { 
                 _isLstRightEnabled = value;
                NotifyPropertyChanged( b.wn.쌐싧()); 
            }
        }

    }
}
