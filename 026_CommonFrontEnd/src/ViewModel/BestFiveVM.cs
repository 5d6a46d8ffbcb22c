using System.Collections.ObjectModel;
using BroadcastReceiver;
using CommonFrontEnd.Global;
using BestFive = CommonFrontEnd.Model.BestFive;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The best five market picture of the scrip selected on the order screens: its five buy and
    /// sell rows from the broadcast memory, refreshed by each broadcast or market picture reply of
    /// that scrip, and the 52-week high or low it last reached.
    /// </summary>
    public class BestFiveVM : BaseViewModel
    {
        private static BestFiveVM _instance;
        public static BestFiveVM GetInstance => _instance ?? (_instance = new BestFiveVM());

        private long _scripCode;
        public long ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; NotifyPropertyChanged(); }
        }

        private ObservableCollection<BestFive> _bestFiveRows = new ObservableCollection<BestFive>();
        public ObservableCollection<BestFive> BestFiveRows
        {
            get { return _bestFiveRows; }
            set { _bestFiveRows = value; NotifyPropertyChanged(); }
        }

        private string _fiftyTwoWeekInfo = string.Empty;
        public string FiftyTwoWeekInfo
        {
            get { return _fiftyTwoWeekInfo; }
            set { _fiftyTwoWeekInfo = value; NotifyPropertyChanged(); }
        }

        /// <summary>Starts the picture empty (at log-on).</summary>
        public static void Initialize()
        {
            GetInstance.ScripCode = 0;
            GetInstance.BestFiveRows = new ObservableCollection<BestFive>();
            GetInstance.FiftyTwoWeekInfo = string.Empty;
        }

        /// <summary>Shows the picture of the scrip selected on the order screens.</summary>
        public static void MemberQueryBF()
        {
            long code = UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv != 0
                ? UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv
                : UtilityOrderDetails.GETInstance.GlobalScripSelectedCode;
            UpdateValues(code);
        }

        /// <summary>Shows the picture of a scrip from the broadcast memory.</summary>
        public static void UpdateValues(long scripCode)
        {
            GetInstance.ScripCode = scripCode;
            GetInstance.FiftyTwoWeekInfo = string.Empty;
            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out ScripDetails details))
                objBroadCastProcessor_OnBroadCastRecieved(details);
            else
                GetInstance.BestFiveRows = new ObservableCollection<BestFive>();
        }

        /// <summary>A broadcast or market picture reply: the rows follow it when it is the scrip shown.</summary>
        public static void objBroadCastProcessor_OnBroadCastRecieved(ScripDetails details)
        {
            if (details == null || details.ScripCode_l != GetInstance.ScripCode) return;
            GetInstance.BestFiveRows = new ObservableCollection<BestFive>(details.listBestFive);
        }

        /// <summary>The scrip shown reached a new 52-week high or low.</summary>
        public static void FiftyTwoHighLowInfo(long scripCode, long rate, string text)
        {
            if (scripCode == GetInstance.ScripCode)
                GetInstance.FiftyTwoWeekInfo = text + " " + rate;
        }
    }
}
