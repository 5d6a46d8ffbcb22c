/*
 * Fills an error window with the results of a scrip block run. The constructor picks the scrip
 * block case. It copies each error string from ScripBlockUnblockVM into a bindable collection and
 * takes the title and the warning and error totals from the same sources. The two list counts are
 * static, so all instances share them, while the title, warning count and error count belong to
 * each instance. A command built on first use closes the window it is given.
 */
using System.Collections.ObjectModel;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Admin;
using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel.Shared
{
    public class ErrorWindowVM : BaseViewModel
    {
        public ErrorWindowVM()
        {
            // The constructor always passes the scrip block flag, so the default branch is never
            // reached from here.
            show_errWindow(BLTicket.scripBlockFlag);
        }

        /// <summary>
        /// Show Error Window
        /// </summary>
        void show_errWindow(string flag)
        {
            switch (flag)
            {
                case BLTicket.scripBlockFlag:

                    title = BLTicket.scripBlock;
                    // Each window gets its own new collection filled once here, so later additions
                    // to ScripBlockUnblockVM.ErrorCollection do not appear in an open window.
                    ErrorneousCollection = new ObservableCollection<string>();
                    foreach (string str in ScripBlockUnblockVM.ErrorCollection)
                    {
                        ErrorneousCollection.Add(str);
                    }

                    // TotalCount is only read here, never set, so it must be assigned before this
                    // view model is constructed for the window to show the right count.
                    ListTotalCount = TotalCount;
                    WarningCount = ScripBlockUnblockVM.TotalWarningCount;
                    ErrorCount = ScripBlockUnblockVM.TotalErrorCount;

                    break;

                default:

                    break;

            }
        }

        #region Properties
        private static int _totlistcount = 0;
        public static int ListTotalCount
        {
            get { return _totlistcount; }
            set
            {
                _totlistcount = value;
                NotifyStaticPropertyChanged("ListTotalCount");
            }
        }

        private static int _totalcount = 0;
        public static int TotalCount
        {
            get { return _totalcount; }
            set
            {
                _totalcount = value;
                NotifyStaticPropertyChanged("TotalCount");
            }
        }

        private int _warningcount = 0;
        public int WarningCount
        {
            get { return _warningcount; }
            set
            {
                _warningcount = value;
                NotifyPropertyChanged("WarningCount");
            }
        }

        private int _errorcount = 0;
        public int ErrorCount
        {
            get { return _errorcount; }
            set
            {
                _errorcount = value;
                NotifyPropertyChanged("ErrorCount");
            }
        }

        private string _title;
        public string title
        {
            get { return _title; }
            set
            {
                _title = value;
                NotifyPropertyChanged("title");
            }
        }

        /// <summary>
        /// The setter raises no change notice, so a new collection appears only if it is assigned
        /// before the binding first reads it.
        /// </summary>
        private ObservableCollection<string> _errorncoll;
        public ObservableCollection<string> ErrorneousCollection
        {
            set { _errorncoll = value; }
            get { return _errorncoll; }
        }

        #endregion

        #region Command

        private RelayCommand _btnclosewindow;
        public RelayCommand BtnCloseWindow
        {
            get
            {
                // The command is created on the first read and reused on every read after that.
                return _btnclosewindow ?? (_btnclosewindow = new RelayCommand((x) => { close_wind(x); }));
            }
        }

        #endregion

        /// <summary>
        /// Close Window
        /// </summary>
        void close_wind(object obj)
        {
            // The command parameter must be the ErrorWindow itself; any other value leaves eww
            // null, and the Close call then throws.
            ErrorWindow eww = obj as ErrorWindow;
            eww.Close();
        }
    }
}
