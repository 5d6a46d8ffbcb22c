/*
 * Builds the data for a batch auction error window. The constructor finds an open AuctionBatch
 * window, copies the shared error strings from CommonFunctions into a bindable collection, and
 * sets the counts. Static counts notify through StaticPropertyChanged and per-instance counts
 * through PropertyChanged. Closing shuts the passed window and re-enables actions on
 * AuctionBatchVM when it exists.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Auction;

namespace CommonFrontEnd.ViewModel.Auction
{
	class BatchAuctionErrorVM : INotifyPropertyChanged
	{
		private static int listTotalCount;
        /// <summary>
        /// Static and overwritten by each constructor; it is null when no AuctionBatch window is
        /// open.
        /// </summary>
        public static AuctionBatch AuctionBatchInstance = null;

        public static int ListTotalCount
        {
            get { return listTotalCount; }
            // The static event is raised with a null sender, which lets bindings to static
            // properties see the new value.
            set { listTotalCount = value;
                RaiseStaticPropertyChanged(b.wn.싗싄());
            }
        }
        public static bool StatusFlag = false;
        private static int totalCount = 0;
        public static int TotalCount
        {
            get { return totalCount; }
            set { totalCount = value;
                RaiseStaticPropertyChanged(b.wn.싧싟());
            }
        }
        private int warningCount;

        public int WarningCount
        {
            get { return warningCount; }
            set { warningCount = value;
                this.OnPropertyChanged(b.wn.싗쌏());
            }
        }

        private int errorCount;

        public int ErrorCount
        {
            get { return errorCount; }
            set { errorCount = value;
                this.OnPropertyChanged(b.wn.싗싥());
            }
        }

        private ObservableCollection<string> errorneousCollection;

        /// <summary>
        /// The setter raises no change notification, so assigning a new collection does not by
        /// itself update the view.
        /// </summary>
        public ObservableCollection<string> ErrorneousCollection
        {
            get { return errorneousCollection; }
            set { errorneousCollection = value; }
        }

        private RelayCommand btnCloseWindow;
        public RelayCommand BtnCloseWindow
        {
            get
            {
                // The command is created on first access and then reused.
                return btnCloseWindow ?? (btnCloseWindow = new RelayCommand(CloseWindow));
            }
        }

        public BatchAuctionErrorVM()
        {
            AuctionBatchInstance = Application.Current.Windows.OfType<AuctionBatch>().FirstOrDefault();
            LoadErrors();
        }

        private void LoadErrors()
        {
            // This is a snapshot, so later changes to CommonFunctions.ErrorCollection do not
            // appear here.
            ErrorneousCollection = new ObservableCollection<string>();
            foreach (string error in CommonFunctions.ErrorCollection)
            {
                ErrorneousCollection.Add(error);
            }

            // TotalCount is read once here, so it has to be set before this view model is built.
            ListTotalCount = TotalCount;
            WarningCount = CommonFunctions.TotalWarningCount;
            // With an AuctionBatch window open, the shared total is used; otherwise the copied
            // lines are counted, so three error strings give an ErrorCount of 3.
            if (AuctionBatchInstance != null)
                ErrorCount = CommonFunctions.TotalErrorCount;
            else
                ErrorCount = ErrorneousCollection.Count();
        }

        private void CloseWindow(object a)
        {
            // Any other argument skips the close, but actions are still re-enabled.
            var e = a as BatchAuctionErrorWindow;
            if (e != null)
                e.Close();

            if (AuctionBatchVM.getinstance != null)
            {
                AuctionBatchVM.EnableDisableAction(true);
            }
        }

		public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// The default empty name tells WPF that every property changed.
        /// </summary>
        public void OnPropertyChanged(string a = "")
        {
			if (PropertyChanged != null)
            {
                PropertyChangedEventArgs k = new PropertyChangedEventArgs(a);
                PropertyChanged(this, k);
            }
        }

        /// <summary>
        /// The empty delegate keeps the event from being null, so raising it needs no null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };

		private static void RaiseStaticPropertyChanged(string propertyName)
		{
			StaticPropertyChanged(null, new PropertyChangedEventArgs(propertyName));
		}
	}
}
