/*
 * Holds the fields of one broker empanelment entry: identity, exchange, limits, instruction totals
 * and login state, plus status and type filter selections. Most properties are plain stored values
 * with no change notification. Only ValueLimit and Isselected raise one, through a private helper
 * that turns a property lambda into its name and passes it to the base
 * NotifyPropertyChanged(string). Nothing here keeps the limit figures consistent with one another:
 * the limits and their double-valued Details counterparts are each set independently.
 */
using CommonFrontEnd.ViewModel;
using System.Diagnostics;

namespace CommonFrontEnd.Model.Institution
{
    public class BrokerEmpanelmentModel : BaseViewModel
    {
        //Property for Add/Delete
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _Identifier;
        public int Identifier
        {
            get { return _Identifier; }
            set { _Identifier = value; }
        }

        /// <summary>
        /// DebuggerBrowsable Never hides each marked backing field from debugger variable windows
        /// while its public property stays visible; _ValueLimit and _Isselected carry no such
        /// attribute.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _AUDFlag;
        /// <summary>
        /// AUDFlag is a free string with no check on its content; any value, null included, is
        /// stored as given.
        /// </summary>
        public string AUDFlag
        {
            get { return _AUDFlag; }
            set { _AUDFlag = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _InstUserId;
        public int InstUserId
        {
            get { return _InstUserId; }
            set { _InstUserId = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _BrokerId;
        public int BrokerId
        {
            get { return _BrokerId; }
            set { _BrokerId = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _Exchange;
        public string Exchange
        {
            get { return _Exchange; }
            set { _Exchange = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _BrokerEmpanelShortName;
        public string BrokerEmpanelShortName
        {
            get { return _BrokerEmpanelShortName; }
            set { _BrokerEmpanelShortName = value; }
        }

        /// <summary>
        /// ValueLimit is one of only two properties here that notify, so a binding to it refreshes
        /// when the value changes; the long has no range check and accepts zero or negatives.
        /// </summary>
        private long _ValueLimit;
        public long ValueLimit
        {
            get { return _ValueLimit; }
            set
            {
                _ValueLimit = value;
                NotifyPropertyChanged(x => x.ValueLimit);
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _InstructionCount;
        public long InstructionCount
        {
            get { return _InstructionCount; }
            set { _InstructionCount = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _InstructionValue;
        public long InstructionValue
        {
            get { return _InstructionValue; }
            set { _InstructionValue = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _SebiRegNo;
        public string SebiRegNo
        {
            get { return _SebiRegNo; }
            set { _SebiRegNo = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _BrokerName;
        public string BrokerName
        {
            get { return _BrokerName; }
            set { _BrokerName = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _selectedExchange;
        /// <summary>
        /// selectedExchange is an int held apart from the Exchange string; setting either leaves
        /// the other untouched.
        /// </summary>
        public int selectedExchange
        {
            get { return _selectedExchange; }
            set { _selectedExchange = value; }
        }

        //Properties for Status Filter.
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short _selectedStatus;
        public short selectedStatus
        {
            get { return _selectedStatus; }
            set { _selectedStatus = value; }
        }
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short _selectedBrokerType;
        public short selectedBrokerType
        {
            get { return _selectedBrokerType; }
            set { _selectedBrokerType = value; }
        }

        /// <summary>
        /// EmpaneledBrokerStatus and EmpaneledBrokerType have string twins below; no setter derives
        /// one form from the other, so the caller must fill both.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short _EmpaneledBrokerStatus;
        public short EmpaneledBrokerStatus
        {
            get { return _EmpaneledBrokerStatus; }
            set { _EmpaneledBrokerStatus = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private short _EmpaneledBrokerType;
        public short EmpaneledBrokerType
        {
            get { return _EmpaneledBrokerType; }
            set { _EmpaneledBrokerType = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _strEmpaneledBrokerStatus;
        public string strEmpaneledBrokerStatus
        {
            get { return _strEmpaneledBrokerStatus; }
            set { _strEmpaneledBrokerStatus = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _strEmpaneledBrokerType;
        public string strEmpaneledBrokerType
        {
            get { return _strEmpaneledBrokerType; }
            set { _strEmpaneledBrokerType = value; }
        }

        /// <summary>
        /// UtilizedLimit and BalancedLimit are stored as given; nothing computes BalancedLimit from
        /// ValueLimit and UtilizedLimit, so a caller that wants the three to agree must set all of
        /// them.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _UtilizedLimit;
        public long UtilizedLimit
        {
            get { return _UtilizedLimit; }
            set { _UtilizedLimit = value; }
        }
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private long _BalancedLimit;
        public long BalancedLimit
        {
            get { return _BalancedLimit; }
            set { _BalancedLimit = value; }
        }
        /// <summary>
        /// The Details figures are doubles while the limits above are longs, so they can hold
        /// fractions that the long fields cannot.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private double _BalancedLimitDetails;
        public double BalancedLimitDetails
        {
            get { return _BalancedLimitDetails; }
            set { _BalancedLimitDetails = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private double _UtilizedLimitDetails;
        public double UtilizedLimitDetails
        {
            get { return _UtilizedLimitDetails; }
            set { _UtilizedLimitDetails = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private int _LoginStatusCount;
        public int LoginStatusCount
        {
            get { return _LoginStatusCount; }
            set { _LoginStatusCount = value; }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        private string _LoginStatus;
        public string LoginStatus
        {
            get { return _LoginStatus; }
            set { _LoginStatus = value; }
        }

        private bool _Isselected;
        /// <summary>
        /// Isselected raises a change notification on every assignment, even when the new value
        /// equals the old one, because the setter makes no comparison.
        /// </summary>
        public bool Isselected
        {
            get { return _Isselected; }
            set
            {
                _Isselected = value;
                NotifyPropertyChanged(x => x.Isselected);
            }
        }

        // The properties name themselves through a lambda on this class.
        private void NotifyPropertyChanged<TValue>(System.Linq.Expressions.Expression<System.Func<BrokerEmpanelmentModel, TValue>> property)
        {
            // The cast takes the lambda body as a member access; for x => x.ValueLimit the
            // Member.Name is "ValueLimit", which is then raised. A lambda whose body is not a
            // plain property access, such as a method call, makes the cast throw
            // InvalidCastException.
            NotifyPropertyChanged(((System.Linq.Expressions.MemberExpression)property.Body).Member.Name);
        }
    }
}
