/*
 * Holds one session status record as bindable properties: message type, time, product, market
 * type, session number, start/end flag and session type. Every setter stores its value and then
 * calls the private OnPropertyChanged, which raises PropertyChanged only when a handler is
 * attached. Nothing validates, parses or converts any value, and no property depends on another.
 */
namespace CommonFrontEnd.Model.Session
{
    public class SessionModel : System.ComponentModel.INotifyPropertyChanged
    {
        private string msgType;

        private string time;


        /// <summary>
        /// ProductId and SessionNo are shorts, so they cannot hold values outside -32768..32767.
        /// Callers reading wider numbers must narrow them explicitly before assignment.
        /// </summary>
        private short productId;

        /// <summary>
        ///EQ
        /// </summary>
        private string marketType;

        private short sessionNo;

        /// <summary>
        ///S/E
        /// </summary>
        private string startEndFlag;
        private string sessionType;

        public string MsgType
        {
            get
            {
                return msgType;
            }
            set
            {
                msgType = value;
                // As in every setter here, the field is written before notifying, so a handler
                // reading MsgType sees the new value. There is no equality check, so assigning the
                // same value again still raises PropertyChanged.
                OnPropertyChanged(b.wn.싩쌄());
            }
        }

        /// <summary>
        /// Time is kept as text. Nothing parses or checks it, so its format is whatever the caller
        /// supplies.
        /// </summary>
        public string Time
        {
            get
            {
                return time;
            }
            set
            {
                time = value;
                OnPropertyChanged(b.wn.식신());
            }
        }

        public short ProductId
        {
            get
            {
                return productId;
            }
            set
            {
                productId = value;
                OnPropertyChanged(b.wn.식쌃());
            }
        }

        public string MarketType
        {
            get
            {
                return marketType;
            }
            set
            {
                marketType = value;
                OnPropertyChanged(b.wn.싩싴());
            }
        }

        public short SessionNo
        {
            get
            {
                return sessionNo;
            }
            set
            {
                sessionNo = value;
                OnPropertyChanged(b.wn.싩싦());
            }
        }

        /// <summary>
        /// StartEndFlag accepts any string; nothing here restricts it to particular letters.
        /// </summary>
        public string StartEndFlag
        {
            get
            {
                return startEndFlag;
            }
            set
            {
                startEndFlag = value;
                OnPropertyChanged(b.wn.싩싃());
            }
        }
        public string SessionType
        {
            get
            {
                return sessionType;
            }
            set
            {
                sessionType = value;
                OnPropertyChanged(b.wn.싩싯());
            }
        }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Private, so only this class's setters can raise PropertyChanged. With no handler
        /// attached, it returns without building event args.
        /// </summary>
        private void OnPropertyChanged(string propertyName = "")
        {
            System.ComponentModel.PropertyChangedEventHandler handler = PropertyChanged;
            if (handler != null)
            {
                System.ComponentModel.PropertyChangedEventArgs args = new System.ComponentModel.PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, args);
            }
        }
    }
}
