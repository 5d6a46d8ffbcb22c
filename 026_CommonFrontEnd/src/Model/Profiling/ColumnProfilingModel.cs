/*
 * Holds the values that describe one column entry of a profile: owner member and trader, file,
 * profile, screen and column names, width, position, priority, default and checked flags. Every
 * stored property except IsLstColumnEnabled writes its backing field and then calls
 * NotifyPropertyChanged. That method raises PropertyChanged only when a handler is attached. The
 * read-only properties near the end hold no state of their own and return ColProfile or ColumnName
 * on each read.
 */
namespace CommonFrontEnd.Model.Profiling
{
    public class ColumnProfilingModel : global::System.ComponentModel.INotifyPropertyChanged
    {

        private int widthValue;

        public int width
        {
            get { return widthValue; }
            set
            {
                widthValue = value;
                // The setter stores first and notifies second, so a handler reading width already
                // sees the new value. There is no equality check, so assigning the same value
                // again still raises PropertyChanged.
                NotifyPropertyChanged(b.wn.싁싅());
            }
        }

        private string memberID;

        public string MemberID
        {
            get { return memberID; }
            set
            {
                memberID = value;
                NotifyPropertyChanged(b.wn.싿싯());
            }
        }

        private string traderID;
        public string TraderID
        {
            get { return traderID; }
            set
            {
                traderID = value;
                NotifyPropertyChanged(b.wn.싿쌕());
            }
        }

        private string fileName;
        public string FileName
        {
            get { return fileName; }
            set
            {
                fileName = value;
                NotifyPropertyChanged(b.wn.싉싮());
            }
        }

        private string colProfile;
        public string ColProfile
        {
            get { return colProfile; }
            set
            {
                colProfile = value;
                NotifyPropertyChanged(b.wn.싩실());
            }
        }

        private string screenName;
        public string ScreenName
        {
            get { return screenName; }
            set
            {
                screenName = value;
                NotifyPropertyChanged(b.wn.싡쌅());
            }
        }

        private string columnName;
        public string ColumnName
        {
            get { return columnName; }
            set
            {
                columnName = value;
                NotifyPropertyChanged(b.wn.쌜싛());
            }
        }

        private string widthText;
        /// <summary>
        /// Width (text) and width (int) use separate backing fields. Writing one leaves the other
        /// as it was, and each setter raises its own notification, so nothing converts between
        /// "120" and 120.
        /// </summary>
        public string Width
        {
            get { return widthText; }
            set
            {
                widthText = value;
                NotifyPropertyChanged(b.wn.싡슽());
            }
        }

        private string columnPosition;
        public string ColumnPosition
        {
            get { return columnPosition; }
            set
            {
                columnPosition = value;
                NotifyPropertyChanged(b.wn.싩싩());
            }
        }

        /// <summary>
        /// A short, so priorities are limited to -32768..32767; values from a wider type need an
        /// explicit narrowing cast before assignment.
        /// </summary>
        private short colPriorityValue;
        public short ColPriorityValue
        {
            get { return colPriorityValue; }
            set
            {
                colPriorityValue = value;
                NotifyPropertyChanged(b.wn.싩싘());
            }
        }

        /// <summary>
        /// DefaultProfile is stored per column instance; nothing here keeps it consistent across
        /// the columns of one profile.
        /// </summary>
        private bool defaultProfile;
        public bool DefaultProfile
        {
            get { return defaultProfile; }
            set
            {
                defaultProfile = value;
                NotifyPropertyChanged(b.wn.싩슺());
            }
        }

        private bool lstColumnIsChecked;
        public bool LstColumnIsChecked
        {
            get { return lstColumnIsChecked; }
            set
            {
                lstColumnIsChecked = value;
                NotifyPropertyChanged(b.wn.싁슬());
            }
        }

        /// <summary>False for a column the profile must always show (its check box is locked).</summary>
        public bool IsLstColumnEnabled { get; set; } = true;


        private string colFullName;
        public string ColFullName
        {
            get { return colFullName; }
            set
            {
                colFullName = value;
                NotifyPropertyChanged(b.wn.싩쌁());
            }
        }

        /// <summary>
        /// Stored as given with no range check, so negative or duplicate indexes are accepted and
        /// notified like any other value.
        /// </summary>
        private int indexValue;
        public int index
        {
            get { return indexValue; }
            set
            {
                indexValue = value;
                NotifyPropertyChanged(b.wn.실쌏());
            }
        }



        // The profile and column names, read under these names by the touchline's profile menu.
        public string PolicyName => ColProfile;
        /// <summary>
        /// PolicyName, Columninfo and ProfileName have no setters and no notify calls of their own.
        /// Each get simply reads ColProfile or ColumnName at that moment.
        /// </summary>
        public string Columninfo => ColumnName;
        // The profile name as the institution screens read it.
        public string ProfileName => ColProfile;

        public event global::System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Public, so code outside the class can raise a notification for any name it passes. When
        /// no handler is attached, the local copy is null and the method returns without creating
        /// event args.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            global::System.ComponentModel.PropertyChangedEventHandler PropertyChangedEvent = PropertyChanged;
            if (PropertyChangedEvent != null)
            {
                global::System.ComponentModel.PropertyChangedEventArgs e = new global::System.ComponentModel.PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
    }
}
