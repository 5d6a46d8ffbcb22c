/*
 * Holds open interest figures for one derivative series: its identifiers, open interest and its
 * change, a decimal value, contract counts and their change, day volume, segment, asset,
 * instrument type and call/put flag. Setters store the value first and then raise PropertyChanged,
 * so handlers read the new value.
 */
using b;
using System.ComponentModel;
using static b.wn;
namespace CommonFrontEnd.Model
{    
    public class OpenInterestModel:INotifyPropertyChanged
    {
        private long _seriesCode;
        private string _seriesName;
        private string _seriesID;
        private long _oi;
        private long _changeInOI;
        private decimal _oiValue;
        private long _oiContract;
        private long _changeInOIContract;
        private long _dayTTV;
        private int _segment;
        private string _asset;
        private string _instrumentType;
        private string _callPutFlag;

        /// <summary>
        /// ScripCode below is computed from this field and raises no event of its own, so listeners
        /// bound to ScripCode hear only the event this setter raises.
        /// </summary>
        public long SeriesCode { get => _seriesCode; set { _seriesCode = value; NPC(식쌒()); } }
        // The series code is the contract's scrip code, read under that name by the touchline.
        public long ScripCode => SeriesCode;
        public string SeriesName { get => _seriesName; set { _seriesName = value; NPC(식식()); } }
        public string SeriesID { get => _seriesID; set { _seriesID = value; NPC(식싣()); } }
        public long OI { get => _oi; set { _oi = value; NPC(식싈()); } }
        public long ChangeInOI { get => _changeInOI; set { _changeInOI = value; NPC(식실()); } }
        /// <summary>
        /// Decimal keeps base-ten fractions exact, while the long counts around it hold whole
        /// numbers only.
        /// </summary>
        public decimal OIValue { get => _oiValue; set { _oiValue = value; NPC(싴슺()); } }
        public long OIContract { get => _oiContract; set { _oiContract = value; NPC(식싩()); } }
        public long ChangeInOIContract { get => _changeInOIContract; set { _changeInOIContract = value; NPC(식싘()); } }
        public long DayTTV { get => _dayTTV; set { _dayTTV = value; NPC(식슺()); } }
        public int Segment { get => _segment; set => _segment = value; }
        public string Asset { get => _asset; set { _asset = value; NPC(싁슪()); } }
        public string InstrumentType { get => _instrumentType; set { _instrumentType = value; NPC(싉습()); } }
        public string CallPutFlag { get => _callPutFlag; set { _callPutFlag = value; NPC(식쌁()); } }
        public event PropertyChangedEventHandler PropertyChanged;
        private void NPC(string i = "") => this.PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(i));
    }
}
