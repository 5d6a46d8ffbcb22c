/*
 * Shows the errors gathered in CommonFunctions.ErrorCollection in a window, copying them into a
 * per-instance list and publishing warning and error counts. The counts are static and are
 * announced through StaticPropertyChanged, so all instances share them. ListTotalCount uses the
 * ordinary PropertyChanged event. The constructor re-registers an open ClientErrorWindow in the
 * windows dictionary and then loads the data. Close and Escape both only hide the window; Escape
 * also removes its registry entry and focuses the main window.
 */
using System;
using System.Linq;
using System.ComponentModel;
using CommonFrontEnd.Model;
using System.Collections.ObjectModel;
using CommonFrontEnd.Common;
using CommonFrontEnd.View;
using System.Windows;
using CommonFrontEnd.View.Profiling;

namespace CommonFrontEnd.ViewModel.Profiling
{
    public class ClientErrorWindowVM : INotifyPropertyChanged
    {
        #region Properties and RelayCommand
        int _ListTotalCount;
        public int ListTotalCount
        {
            get
            {
                return _ListTotalCount;
            }
            set
            {
                _ListTotalCount = value;
                NotifyPropertyChanged("ListTotalCount");
            }
        }
        private static Int32 _TotalCount = 0;
        /// <summary>
        /// Static, so its value is shared by every instance; changes are announced through
        /// StaticPropertyChanged rather than PropertyChanged.
        /// </summary>
        public static int TotalCount
        {
            get
            {
                return _TotalCount;
            }
            set
            {
                _TotalCount = value;
                NotifyStaticPropertyChanged("TotalCount");
            }
        }
        private static Int32 _WarningCount = 0;
        public static int WarningCount
        {
            get
            {
                return _WarningCount;
            }
            set
            {
                _WarningCount = value;
                NotifyStaticPropertyChanged("WarningCount");
            }
        }
        private static Int32 _ErrorCount = 0;
        public static int ErrorCount
        {
            get
            {
                return _ErrorCount;
            }
            set
            {
                _ErrorCount = value;
                NotifyStaticPropertyChanged("ErrorCount");
            }
        }
        private static Int32 _AddedCount = 0;
        public static int AddedCount
        {
            get
            {
                return _AddedCount;
            }
            set
            {
                _AddedCount = value;
                NotifyStaticPropertyChanged("AddedCount");
            }
        }

        /// <summary>
        /// FuncLoadData assigns a new collection here, and the constructor calls it, so the list is
        /// set before the view model is returned; this setter raises no notification.
        /// </summary>
        public ObservableCollection<string> ErrorneousCollection { get; set; }
        public static Action<string> ErrorMessageReceived;

        private RelayCommand btnCloseWindow;
        public RelayCommand BtnCloseWindow
        {
            get
            {
                // The command parameter is passed straight to CloseWindow, which expects the
                // window itself.
                return btnCloseWindow ?? (btnCloseWindow = new RelayCommand(a => CloseWindow(a)));
            }
        }
        private RelayCommand shortCut_Escape;
        public RelayCommand ShortCut_Escape
        {
            get
            {
                return shortCut_Escape ?? (shortCut_Escape = new RelayCommand(ShortCutExecute_Escape));
            }
        }

        private void ShortCutExecute_Escape(object a)
        {
            // Each step uses ?., so when no ClientErrorWindow is open the command only refocuses
            // the main window.
            ClientErrorWindow clientErrorWindow = Application.Current.Windows.OfType<ClientErrorWindow>().FirstOrDefault();
            CommonFunctions.RemoveFromWindowsDict(clientErrorWindow?.Name);
            clientErrorWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        #endregion
        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        public ClientErrorWindowVM()
        {
            ClientErrorWindow ClientErrorWindowtemp = Application.Current.Windows.OfType<ClientErrorWindow>().FirstOrDefault();
            // Registration happens only when the window already exists; either way the data is
            // loaded.
            if (ClientErrorWindowtemp != null)
            {
                CommonFunctions.RemoveFromWindowsDict(ClientErrorWindowtemp?.Name);
                CommonFunctions.AddInWindowsDict(ClientErrorWindowtemp);
            }

            FuncLoadData();
        }

        #endregion

        #region Functions
        private void FuncLoadData()
        {
            // This is a snapshot, so errors added to CommonFunctions.ErrorCollection later do not
            // appear until a new view model loads them.
            ErrorneousCollection = new ObservableCollection<string>();
            foreach (string eachError in CommonFunctions.ErrorCollection)
            {
                ErrorneousCollection.Add(eachError);
            }
            // WarningCount is copied from CommonFunctions, while ErrorCount is the number of
            // copied entries; four stored error strings give ErrorCount 4.
            WarningCount = CommonFunctions.WarningCount;
            ErrorCount = ErrorneousCollection.Count;
        }

        /// <summary>
        /// Method for the Close button
        /// </summary>
        /// <param name="a"></param>
        private void CloseWindow(object a)
        {
            // The as-cast yields null for any parameter that is not a ClientErrorWindow, and then
            // nothing is hidden.
            ClientErrorWindow cew = a as ClientErrorWindow;
            cew?.Hide();
        }
        #endregion

        #region INotifyPropertyChanged Members
        public event PropertyChangedEventHandler PropertyChanged;
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // The event is raised only when something is subscribed, since invoking a null event
            // would throw.
            if (this.PropertyChanged != null)
            {
                var e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }
        #endregion

        #region INotifyPropertyChanged Member
        /// <summary>
        /// WPF binds to static properties through a static event with this name and signature; the
        /// empty delegate lets NotifyStaticPropertyChanged invoke it without a null check.
        /// </summary>
        public static event EventHandler<PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        private static void NotifyStaticPropertyChanged(string name) =>
            StaticPropertyChanged(null, new PropertyChangedEventArgs(name));
        #endregion

    }
}
