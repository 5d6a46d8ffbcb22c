/*
 * Holds one member and trader's mapping of a market watch to a profile name as a bindable object.
 * Each setter stores its value and then calls NotifyPropertyChanged, so listeners are told on
 * every assignment, even when the value is unchanged.
 */
using System.ComponentModel;

namespace CommonFrontEnd.Model.Profiling
{
    public class ScripColProfileMapping : INotifyPropertyChanged
    {
        private string memberID_ { get; set; }
        public string MemberID { get { return memberID_; } set { memberID_ = value; NotifyPropertyChanged(b.wn.싿싯()); } }


        private string traderID_ { get; set; }
        public string TraderID { get { return traderID_; } set { traderID_ = value; NotifyPropertyChanged(b.wn.싿쌕()); } }


        private string mktWatch_;
        public string MarketWatch { get { return mktWatch_; } set { mktWatch_ = value; NotifyPropertyChanged(b.wn.슭쌂()); } }

        private string profileName_;
        public string ProfileName { get { return profileName_; } set { profileName_ = value; NotifyPropertyChanged(b.wn.슭싞()); } }


        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Runs after the backing value is stored, so handlers read the new value. With no
        /// subscriber it does nothing.
        /// </summary>
        private void NotifyPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
