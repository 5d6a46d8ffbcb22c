/*
 * Pairs a member-trader label with a logged-on flag. Both setters raise a change notification on
 * every assignment through the private helper, which reads the property name out of a lambda such
 * as x => x.LogOnStatus and passes "LogOnStatus" to the base class.
 */
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Institution
{
    public class MemberTraderLoginStatus : BaseViewModel
    {
        private string _MemberTrader;
        public string MemberTrader
        {
            get { return _MemberTrader; }
            set
            {
                _MemberTrader = value;
                NotifyPropertyChanged(x => x.MemberTrader);
            }
        }

        private bool _LogOnStatus;
        public bool LogOnStatus
        {
            get { return _LogOnStatus; }
            set
            {
                _LogOnStatus = value;
                NotifyPropertyChanged(x => x.LogOnStatus);
            }
        }

        // The properties name themselves through a lambda on this class.
        private void NotifyPropertyChanged<TValue>(System.Linq.Expressions.Expression<System.Func<MemberTraderLoginStatus, TValue>> property)
        {
            NotifyPropertyChanged(((System.Linq.Expressions.MemberExpression)property.Body).Member.Name);
        }
    }
}
