/*
 * Holds one index's market figures for a WPF grid row and raises a property-change notification on
 * every write, so bindings refresh without extra calls. Writing the perChange or chngInValue text
 * also rewrites setcolor from the sign in that text, so whichever of the two was written last
 * decides the colour. IdicesDetailsMain holds one index's figures in plain fields, and IndexMain
 * groups such records under a message type and a record count. AllIndicesConstants keeps one
 * static thread-safe queue of socket message arguments that any part of the program can fill and
 * drain.
 */
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.ComponentModel;

namespace CommonFrontEnd.Model
{
    public class AllIndicesModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Raises PropertyChanged only when a handler is attached. Called with the default empty
        /// name, it tells WPF bindings that every property of the object changed.
        /// </summary>
        private void NotifyPropertyChanged(string propertyName ="")
        {
            if (this.PropertyChanged != null)
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        public int IndexCode
        {
            get { return this._IndexCode; }
            set
            {
                this._IndexCode = value;
                NotifyPropertyChanged("IndexCode");
            }
        }
        public double IndexHigh
        {
            get { return this._IndexHigh; }
            set
            {
                this._IndexHigh = value;
                NotifyPropertyChanged("IndexHigh");
            }
        }
        public double IndexLow
        {
            get { return this._IndexLow; }
            set
            {
                this._IndexLow = value;
                NotifyPropertyChanged("IndexLow");
            }
        }
        public double IndexOpen
        {
            get { return this._IndexOpen; }
            set
            {
                this._IndexOpen = value;
                NotifyPropertyChanged("IndexOpen");
            }
        }
        public double PreviousIndexClose
        {
            get { return this._PreviousIndexClose; }
            set
            {
                this._PreviousIndexClose = value;
                NotifyPropertyChanged("PreviousIndexClose");
            }
        }
        public double IndexValue
        {
            get { return this._IndexValue; }
            set
            {
                this._IndexValue = value;
                NotifyPropertyChanged("IndexValue");
            }
        }
        /// <summary>
        /// Colour name for the row. It is normally written by the two colour methods below, so this
        /// notification also fires from inside the perChange and chngInValue setters.
        /// </summary>
        public string setcolor
        {
            get { return this._setcolor; }
            set
            {
                this._setcolor = value;
                NotifyPropertyChanged("setcolor");
            }
        }
        /// <summary>
        /// Order matters here: the new text is stored and announced before the colour is derived,
        /// because SetColorFromPerChange reads the property rather than its argument.
        /// </summary>
        public string perChange
        {
            get { return this._perChange; }
            set
            {
                this._perChange = value;
                NotifyPropertyChanged("perChange");
                this.SetColorFromPerChange(value);
            }
        }
        /// <summary>
        /// Maps the sign in perChange to a colour name. '-' is tested first, so '-1.25' gives Red
        /// and '+0.40' gives Lime. Text with neither sign, such as '0.00', falls to the last branch
        /// and also gives Red.
        /// </summary>
        private void SetColorFromPerChange(string a)
        {

            if (perChange.Contains("-"))
            {
                setcolor = "Red";
            }
            else if (perChange.Contains("+"))
            {
                setcolor = "Lime";

            }
            else
            {
                setcolor = "Red";

            }
        }
        /// <summary>
        /// Like perChange, storing this text recolours the row. Setting perChange after it
        /// overrides the colour derived here, and the other way round.
        /// </summary>
        public string chngInValue
        {
            get { return this._chngInValue; }
            set
            {
                this._chngInValue = value;
                NotifyPropertyChanged("chngInValue");
                SetColorFromChangeInValue(value);
            }
        }
        public double IndicativeClose
        {
            get { return this._IndicativeClose; }
            set
            {
                this._IndicativeClose = value;
                NotifyPropertyChanged("IndicativeClose");
            }
        }
        /// <summary>
        /// Applies the same mapping as SetColorFromPerChange to chngInValue: '+12.5' gives Lime,
        /// while '-3' or '0' gives Red.
        /// </summary>
        private void SetColorFromChangeInValue(string a)
        {

            if (chngInValue.Contains("-"))
            {
                setcolor = "Red";
            }
            else if (chngInValue.Contains("+"))
            {
                setcolor = "Lime";

            }
            else
            {
                setcolor = "Red";

            }
        }
        /// <summary>
        /// Numeric companion to chngInValue. Unlike the text setters, neither this property nor
        /// sortperChngInValue touches setcolor.
        /// </summary>
        public double sortChngInValue
        {
            get { return this._sortChngInValue; }
            set
            {
                this._sortChngInValue = value;
                NotifyPropertyChanged("sortChngInValue");
            }
        }

        public double sortperChngInValue
        {
            get { return this._sortperChngInValue; }
            set
            {
                this._sortperChngInValue = value;
                NotifyPropertyChanged("sortperChngInValue");
            }
        }
        public short upDowntrend
        {
            get { return this._upDowntrend; }
            set
            {
                this._upDowntrend = value;
                NotifyPropertyChanged("upDowntrend");
            }
        }


        public string IndexId
        {
            get { return this._IndexId; }
            set
            {
                this._IndexId = value;
                NotifyPropertyChanged("IndexId");
            }
        }
        public string IndexName
        {
            get { return this._IndexName; }
            set
            {
                this._IndexName = value;
                NotifyPropertyChanged("IndexName");
            }
        }

        /// <summary>
        /// The reserved fields are stored and announced like the rest, but nothing in this class
        /// reads them.
        /// </summary>
        public char ReservedF6
        {
            get { return this._ReservedF6; }
            set
            {
                this._ReservedF6 = value;
                NotifyPropertyChanged("ReservedF6");
            }
        }
        public char ReservedF7
        {
            get { return this._ReservedF7; }
            set
            {
                this._ReservedF7 = value;
                NotifyPropertyChanged("ReservedF7");
            }
        }
        public char ReservedF8
        {
            get { return this._ReservedF8; }
            set
            {
                this._ReservedF8 = value;
                NotifyPropertyChanged("ReservedF8");
            }
        }
        public string ReservedF9
        {
            get { return this._ReservedF9; }
            set
            {
                this._ReservedF9 = value;
                NotifyPropertyChanged("ReservedF9");
            }
        }
        public short ReservedF10
        {
            get { return this._ReservedF10; }
            set
            {
                this._ReservedF10 = value;
                NotifyPropertyChanged("ReservedF10");
            }
        }
        public short ReservedF11
        {
            get { return this._ReservedF11; }
            set
            {
                this._ReservedF11 = value;
                NotifyPropertyChanged("ReservedF11");
            }
        }
        /// <summary>
        /// Backing fields start at 0 for numbers and null for strings, so reading perChange or
        /// chngInValue before any write returns null.
        /// </summary>
        private int _IndexCode = 0;
        private double _IndexHigh = 0;
        private double _IndexLow = 0;
        private double _IndexOpen = 0;
        private double _PreviousIndexClose = 0;
        private double _IndexValue = 0;
        private string _setcolor;
        private string _perChange;
        private string _chngInValue;
        private double _IndicativeClose;
        private double _sortChngInValue;
        private double _sortperChngInValue;
        private short _upDowntrend;
        private string _IndexId;
        private string _IndexName;
        private char _ReservedF6;
        private char _ReservedF7;
        private char _ReservedF8;
        private string _ReservedF9;
        private short _ReservedF10;
        private short _ReservedF11;
    }
   
    public class AllIndicesConstants
    {
        /// <summary>
        /// A ConcurrentQueue lets one thread enqueue while another dequeues without locks. Because
        /// it is static, this single queue is shared by every user of the class for the life of the
        /// process.
        /// </summary>
        internal static ConcurrentQueue<SocketConnection.MessageArrivedEventArgs> AllIndicesMessageQueue =
           new ConcurrentQueue<SocketConnection.MessageArrivedEventArgs>();
    }
    public class IndexMain
    {
        public int MessType;
        public short NoOfRec;
        /// <summary>
        /// 24 is only the starting capacity, and the list grows past it if more records are added.
        /// No code here ties NoOfRec to the list's Count.
        /// </summary>
        public List<IdicesDetailsMain> listindMain = new List<IdicesDetailsMain>(24);
    }
    /// <summary>
    /// Flat record for one index. Most prices are int here, while AllIndicesModel holds them as
    /// double, and nothing in this file converts between the two.
    /// </summary>
    public class IdicesDetailsMain
    {
        public int IndexCode;                     //;Index Code
        public int IndexHigh;                     //;Index High
        public int IndexLow;                      //;Index Low
        public int IndexOpen;                     //;Index Open
        public int PreviousIndexClose;            //;Previous Index Close
        public int IndexValue;                    //;Index Value
        public string IndexId;                    //;Index ID
        public double IndexChangeValue;           //;change in value
        public short Session;                     //;Session
        public int IndicativeClose;               //;Indicative Close
        public short IndicatorPrevClose;          //;Indicator Prev Close
        public short Hour;                        //;Hour
        public short Minute;                      //;Minute
        public short Second;                      //;Second
        public short Millisecond;                 //;Millisecond
    }

}
