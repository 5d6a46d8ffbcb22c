/*
 * Holds one search result row as a bindable object: scrip ID, name, numeric code, ISIN and group
 * name. Each setter stores its value and then raises PropertyChanged with the property's name,
 * even when the value is unchanged. The ID and the code are separate fields, so setting ScripID
 * does not fill ScripCode.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;

namespace MarketWatch.Model
{
    internal class SearchModel : INotifyPropertyChanged
    {
        private string scripId;

        private string scripName;

        private int scripCode;

        private string isin;

        private string groupName;

        public string ScripID
        {
            get
            {
                return scripId;
            }
            set
            {
                scripId = value;
                NotifyPropertyChanged();
            }
        }

        public string ScripName
        {
            get
            {
                return scripName;
            }
            set
            {
                scripName = value;
                NotifyPropertyChanged();
            }
        }

        public int ScripCode
        {
            get
            {
                return scripCode;
            }
            set
            {
                scripCode = value;
                NotifyPropertyChanged();
            }
        }

        /// <summary>
        /// ISIN is stored as text with no format or length check, and it stays null until set.
        /// </summary>
        public string ISIN
        {
            get
            {
                return isin;
            }
            set
            {
                isin = value;
                NotifyPropertyChanged();
            }
        }

        public string GroupName
        {
            get
            {
                return groupName;
            }
            set
            {
                groupName = value;
                NotifyPropertyChanged();
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// No event arguments are created when nothing is subscribed. The property name comes from
        /// CallerMemberName, for example "GroupName" from the GroupName setter.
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
