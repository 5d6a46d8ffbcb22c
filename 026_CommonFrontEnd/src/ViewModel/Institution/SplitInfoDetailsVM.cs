using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The split info window (SplitInfoDetails): the rows of a split instruction's personal
    /// download and its first and last trade times.
    /// </summary>
    public class SplitInfoDetailsVM : BaseViewModel
    {
        private static SplitInfoDetailsVM _getInstance;
        public static SplitInfoDetailsVM GetInstance => _getInstance ?? (_getInstance = new SplitInfoDetailsVM());

        public static ObservableCollection<MainInstructionModel> SplitInfoList { get; set; } = new ObservableCollection<MainInstructionModel>();

        private string _firstTradeTime;
        public string FirstTradeTime
        {
            get { return _firstTradeTime; }
            set { _firstTradeTime = value; NotifyPropertyChanged(); }
        }

        private string _lastTradeTime;
        public string LastTradeTime
        {
            get { return _lastTradeTime; }
            set { _lastTradeTime = value; NotifyPropertyChanged(); }
        }

        /// <summary>Shows the first and last trade times of the split instruction.</summary>
        public void SplitInfoFirstLastTradeTime(int splitID)
        {
            InstitutionParentSplitInstructionViewModel.GetInstance.SplitInfoFirstLastTradeTime(splitID);
        }

        /// <summary>Hides the window and gives the focus back to its owner.</summary>
        public void CloseWindowOnEsc()
        {
            SplitInfoDetails window = Application.Current.Windows.OfType<SplitInfoDetails>().FirstOrDefault();
            if (window == null)
                return;
            CommonFunctions.SetWindowsLocation(window);
            if (window.Owner != null)
            {
                window.Owner.IsEnabled = true;
                window.Owner.Focus();
                window.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(window.Name);
            window.Hide();
        }
    }

    /// <summary>The reason given for deleting a split instruction (SplitDeleteReason), sent with the delete.</summary>
    public class SplitDeleteReasonVM : BaseViewModel
    {
        private static SplitDeleteReasonVM _getInstance;
        public static SplitDeleteReasonVM GetInstance => _getInstance ?? (_getInstance = new SplitDeleteReasonVM());

        private string _splitDeleteReason;
        public string SplitDeleteReason
        {
            get { return _splitDeleteReason; }
            set { _splitDeleteReason = value; NotifyPropertyChanged(); }
        }
    }
}
