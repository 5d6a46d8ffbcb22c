/*
 * Shows the non-empty error messages collected by BrokerEmpanelmentVM as a list with a count, and
 * closes the error window on command. The one shared instance is built on first read of
 * GetInstance. Its constructor looks for an open BrokerEmpanelmentView window before loading
 * errors, so whether that window is open decides where the count comes from.
 */
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.ViewModel
{
    class BrokerEmpanelmentErrorsVM : BaseViewModel
    {

        // THis is a singleton object / Global instance which has to be created to consume this class from UI. It can be accessed from any Xaml page
        public static BrokerEmpanelmentErrorsVM GetInstance
        {
            get
            {
               
                // There is no locking: the object is created on the first read and every later
                // read returns it, so construction and the initial LoadErrors happen once through
                // this path.
                if (mInstance == null)
                    mInstance = new BrokerEmpanelmentErrorsVM();

                return mInstance;
            }
        }

        public static BrokerEmpanelmentErrorsVM mInstance;
        public static BrokerEmpanelmentView BrokerInstance;

        private static int LtotalCount;
        public static int ListTotalCount
        {
            get
            {
                return LtotalCount;
            }
            set
            {
                LtotalCount = value;
                NotifyStaticPropertyChanged("ListTotalCount");
            }
        }
        private static int WtotalCount;
        public static int TotalCount
        {
            get
            {
                return WtotalCount;
            }
            set
            {
                WtotalCount = value;
                NotifyStaticPropertyChanged("TotalCount");
            }
        }




        private ObservableCollection<string> ErrorCollection;
        public ObservableCollection<string> ErrorneousCollection
        {
            set
            {
                ErrorCollection = value;
                NotifyPropertyChanged("CounterPartySearchCollection");
            }
            get
            {
                return ErrorCollection;
            }
        }


        RelayCommand m_btnCloseWindow;
        public BrokerEmpanelmentErrorsVM()
        {
            // FirstOrDefault yields null when no such window is open, and LoadErrors then falls
            // back to counting the list.
            BrokerInstance = Application.Current.Windows.OfType<BrokerEmpanelmentView>().FirstOrDefault();
            LoadErrors();
        }

        public void LoadErrors()
        {
            ErrorneousCollection = new ObservableCollection<string>();
             // Null and empty entries are skipped, so the source ["a", "", "b"] gives a list of
             // two items.
             foreach (string str in BrokerEmpanelmentVM.ErrorCollection)
            {
                if (!string.IsNullOrEmpty(str))
                {
                    ErrorneousCollection.Add(str);
                }
            }
            // The value copied from TotalCount is replaced straight away by one of the two
            // branches below.
            ListTotalCount = TotalCount;
            if (BrokerInstance != null)
                ListTotalCount = BrokerEmpanelmentVM.ErrorCount;
            else
                ListTotalCount = ErrorneousCollection.Count();
        }
        public RelayCommand BtnCloseWindow
        {
            get
            {
                return m_btnCloseWindow ?? (m_btnCloseWindow = new RelayCommand(CloseWindow));
            }
        }

        private void CloseWindow(object obj)
        {
            // Any parameter that is not a BrokerEmpanelmentErrors window, including null, leaves
            // the command doing nothing.
            BrokerEmpanelmentErrors newModal = obj as BrokerEmpanelmentErrors;
            if (newModal != null)
                newModal.Close();
        }
    }
}
