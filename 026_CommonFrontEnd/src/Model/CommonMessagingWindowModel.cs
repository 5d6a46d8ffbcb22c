/*
 * Carries one entry for a messaging window: message text, timing, scrip and member identifiers,
 * category and colour strings, a check flag and a response type. Most properties store their value
 * and then raise PropertyChanged through the public NotifyPropertyChanged, so a bound view
 * refreshes on each assignment. The first four properties are plain auto-properties that raise no
 * event, so bindings do not see a change to them after display.
 */
using System.ComponentModel;
using static b.wn;

namespace CommonFrontEnd.Model
{
    public class CommonMessagingWindowModel : INotifyPropertyChanged
    {
        private string _time;
        private string _message;
        private string _activityName;
        private string _scripID;
        private string _parentID;
        private string _splitId;
        private string _memberName;
        private string _category;
        private string _colorChange;
        private string _catColor;
        private string _collatedCat;
        private long _mType;
        private bool _isChecked;
        private int _typeResponse;
        private string _catBackGroundColor;

        /// <summary>
        /// The payload is typed as object, so readers must cast it back to whatever type the
        /// producer stored.
        /// </summary>
        public object Data { get; set; }
        public long MessageType { get; set; }
        public long MessageSeq { get; set; }
        public System.DateTime MessageTime { get; set; }
        public string Time { get => _time; set { _time = value;NotifyPropertyChanged(식신()); } }
        public string Message { get => _message; set { _message = value; NotifyPropertyChanged(싰슲()); } }
        public string ActivityName { get => _activityName; set { _activityName = value; NotifyPropertyChanged(식쌋()); } }
        public string ScripID { get => _scripID; set { _scripID = value; NotifyPropertyChanged(싡슻()); } }
        public string ParentID { get => _parentID; set { _parentID = value; NotifyPropertyChanged(식쌢()); } }
        public string SplitId { get => _splitId; set { _splitId = value; NotifyPropertyChanged(식싧()); } }
        public string MemberName { get => _memberName; set { _memberName = value; NotifyPropertyChanged(식슻()); } }
        public string Category { get => _category; set { _category = value; NotifyPropertyChanged(식싉()); } }
        public string ColorChange { get => _colorChange; set { _colorChange = value; NotifyPropertyChanged(식싡()); } }
        public string CatColor { get => _catColor; set { _catColor = value; NotifyPropertyChanged(식싁()); } }
        public string CollatedCat { get => _collatedCat; set { _collatedCat = value; NotifyPropertyChanged(식싎()); } }
        /// <summary>
        /// mType is a notifying field kept apart from the non-notifying MessageType above; setting
        /// one does not change the other.
        /// </summary>
        public long mType { get => _mType; set { _mType = value; NotifyPropertyChanged(식싰()); } }
        public bool IsChecked { get => _isChecked; set { _isChecked = value; NotifyPropertyChanged(식슶()); } }
        public int TypeResponse { get => _typeResponse; set { _typeResponse = value; NotifyPropertyChanged(식슴()); } }
        public string CatBackGroundColor { get => _catBackGroundColor; set { _catBackGroundColor = value; NotifyPropertyChanged(식쌜()); } }
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// This method is public so outside code can raise the event itself, for example after
        /// changing Data or MessageTime, which do not notify on their own.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
    }
}
