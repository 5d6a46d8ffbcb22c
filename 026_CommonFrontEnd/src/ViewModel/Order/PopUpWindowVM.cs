/*
 * Holds the client, scrip, buy/sell, quantity and rate fields of a pop-up order form. On OK, it
 * turns them into an acknowledged institutional order at the top of the main window's shared order
 * collection. A lazily created shared instance lets callers reach the same view model. The OK
 * command then reuses or creates an InstitutionalPOE window, calls AddInMemory on that window's
 * view model, and shows the window owned by the main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Order
{
    public class PopUpWindowVM : BaseViewModel
    {
        /// <summary>
        /// Created on first read of GetInstance and reused afterwards, though the public
        /// constructor still allows separate instances.
        /// </summary>
        static PopUpWindowVM instance;
        public static PopUpWindowVM GetInstance
        {
            get
            {
                if (instance == null)
                    instance = new PopUpWindowVM();
                return instance;
            }
        }
        /// <summary>
        /// Each property setter raises a change notification so bound controls refresh when the
        /// value is set.
        /// </summary>
        string _BuySell;
        public string BuySell
        {
            get
            {
                return _BuySell;
            }
            set
            {
                _BuySell = value;
                NotifyPropertyChanged(nameof(BuySell));
            }
        }
        string _ScripID;
        public string ScripID
        {
            get
            {
                return _ScripID;
            }
            set
            {
                _ScripID = value;
                NotifyPropertyChanged(nameof(ScripID));
            }
        }
        string _qty;
        public string qty
        {
            get
            {
                return _qty;
            }
            set
            {
                _qty = value;
                NotifyPropertyChanged(nameof(qty));
            }
        }
        string _Rate;
        public string Rate
        {
            get
            {
                return _Rate;
            }
            set
            {
                _Rate = value;
                NotifyPropertyChanged(nameof(Rate));
            }
        }
        string _ClientID;
        public string ClientID
        {
            get
            {
                return _ClientID;
            }
            set
            {
                _ClientID = value;
                NotifyPropertyChanged(nameof(ClientID));
            }
        }
        public PopUpWindowVM()
        {
        }
        private RelayCommand _OkClick;
        public RelayCommand OkClick
        {
            get
            {
                // The command is built once on first read, so every binding gets the same command
                // object.
                return _OkClick ?? (_OkClick = new RelayCommand(ExecuteOkClickCommand));
            }
        }
        private void ExecuteOkClickCommand(object obj)
        {
            InstitutionalPOEModel poeModel = new InstitutionalPOEModel();
            poeModel.ClientID = ClientID;
            poeModel.ScripID = ScripID;
            poeModel.BuySell = BuySell;
            poeModel.qty = qty;
            poeModel.Rate = Rate;
            poeModel.Status = Enumerations.Order.Status.Ack.ToString();
            // Index 0 puts the newest order first in the shared collection, and this happens
            // before the window's view model is told to add it in memory.
            MainWindowVM.InstitutionOrderCollection.Insert(0, poeModel);
            // Reuses the first open InstitutionalPOE window, if there is one, instead of opening
            // another.
            InstitutionalPOE poe = Application.Current.Windows.OfType<InstitutionalPOE>().FirstOrDefault();
            if (poe != null)
            {
                ((InstitutionalPOEVM)poe.DataContext).AddInMemory();
                poe.Owner = Application.Current.MainWindow;
                poe.Show();
                poe.Focus();
            }
            else
            {
                // No such window is open, so a new one is created and owned by the main window
                // before AddInMemory runs and it is shown.
                poe = new InstitutionalPOE();
                poe.Owner = Application.Current.MainWindow;
                poe.Activate();
                ((InstitutionalPOEVM)poe.DataContext).AddInMemory();
                poe.Show();
            }
        }
    }
}
