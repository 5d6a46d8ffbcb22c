/*
 * Keeps an in-memory list of institutional orders and opens the order entry window for a chosen
 * one. AddInMemory copies the first entry of MainWindowVM.InstitutionOrderCollection into a new
 * OrderModel at the top of the list. SelectedRow holds the row that the SendOrder command passes
 * to OpenOrderEntry. That method reuses an open NormalOrderEntry window or creates one, switches
 * it to buy or sell mode, and loads the row into it.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.View.Order;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.ViewModel.Order
{
    // The order entry window's view model (NormalOrderEntry.DataContext), read under another name.
    using OrderControlVM = CommonFrontEnd.ViewModel.Order.OrderEntryVM;

    public class InstitutionalPOEVM : BaseViewModel
    {
        //##--- Institutional Order Collection
        ObservableCollection<OrderModel> _institutionOrderCollection = new ObservableCollection<OrderModel>();
        public ObservableCollection<OrderModel> InstitutionOrderCollectionMem
        {
            get { return _institutionOrderCollection; }
            set { _institutionOrderCollection = value; NotifyStaticPropertyChanged("InstitutionOrderCollectionMem"); }
        }
        /// <summary>
        /// Filled on the first read of GetInstance. The constructor stays public, so further
        /// instances can still be created directly.
        /// </summary>
        private static InstitutionalPOEVM _instance;
        private OrderModel _currentOrder;

        public static InstitutionalPOEVM GetInstance
        {
            get
            {
                if (_instance == null)
                    _instance = new InstitutionalPOEVM();
                return _instance;
            }
        }

        public InstitutionalPOEVM()
        {
            // Each constructed instance adds its own handler. Because the event is reached through
            // the type, the handler list keeps every subscribed instance reachable.
            OrderProcessor.OnOrderResponse += OnOrderResponse;
        }

        private void OnOrderResponse(object arg1, string arg2)
        {
            // Only responses whose status text equals the InstOrder enumeration name pass this
            // check.
            if (arg2 == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.InstOrder.ToString())
            {
            }
        }

        public void AddInMemory()
        {
            // Reads index 0 only, so the source collection must hold at least one entry when this
            // is called.
            OrderModel objOrderModel = new OrderModel();
            objOrderModel.ClientId = MainWindowVM.InstitutionOrderCollection[0].ClientID;
            objOrderModel.ScripCodeID = MainWindowVM.InstitutionOrderCollection[0].ScripID;
            objOrderModel.BuySellIndicator = MainWindowVM.InstitutionOrderCollection[0].BuySell;
            // A qty value that Convert.ToInt32 cannot convert throws here, before anything is
            // inserted.
            objOrderModel.OriginalQty = Convert.ToInt32(MainWindowVM.InstitutionOrderCollection[0].qty);
            objOrderModel.PriceS = MainWindowVM.InstitutionOrderCollection[0].Rate;
            objOrderModel.Status = MainWindowVM.InstitutionOrderCollection[0].Status;
            objOrderModel.ScripCode= CommonFunctions.GetScripCodeFromScripID(objOrderModel.ScripCodeID);
            // Marks the copy as institutional so it can be told apart from ordinary orders.
            objOrderModel.isInstOrder = true;
            // Inserting at 0 keeps the newest copy first in the list.
            InstitutionOrderCollectionMem.Insert(0, objOrderModel);
        }

        public void OpenOrderEntry()
        {
            NormalOrderEntry objOrd = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            // SelectedRow must be set before this point, since its BuySellIndicator is
            // dereferenced in both branches.
            if (objOrd != null)
            {
                // Trim is applied here as in the new-window branch, so padded indicators switch
                // mode in both cases.
                if (SelectedRow.BuySellIndicator.Trim() == Enumerations.TransactionType.B.ToString())
                {
                    if (objOrd.WindowState == WindowState.Minimized) objOrd.WindowState = WindowState.Normal;
                    // The mode is switched only when the colour differs, so a window already
                    // showing buy mode is left as it is.
                    if ((objOrd.DataContext as OrderControlVM).WindowColour != "BUYORDBACKCOLOR") (objOrd.DataContext as OrderControlVM).TheBFMode("01");
                }

                if (SelectedRow.BuySellIndicator.Trim() == Enumerations.TransactionType.S.ToString())
                {
                    if (objOrd.WindowState == WindowState.Minimized) objOrd.WindowState = WindowState.Normal;
                    // An indicator that is neither B nor S matches neither check, so the window
                    // keeps its current mode but still receives the row.
                    if ((objOrd.DataContext as OrderControlVM).WindowColour != "SELORDBACKCOLOR") (objOrd.DataContext as OrderControlVM).TheBFMode("02");
                }

                (objOrd.DataContext as OrderControlVM).SetOrderModel(SelectedRow);
                // Owning the window by the main window keeps it above the main window and ties it
                // to the main window's lifetime.
                objOrd.Owner = Application.Current.MainWindow;
                objOrd.Focus();
                objOrd.Show();
            }
            else
            {
                // A fresh window gets its owner and mode before Show, so it appears in the right
                // mode at once.
                objOrd = new NormalOrderEntry();
                objOrd.Owner = Application.Current.MainWindow;
                if (SelectedRow.BuySellIndicator.Trim() == Enumerations.TransactionType.B.ToString())
                {
                    if ((objOrd.DataContext as OrderControlVM).WindowColour != "BUYORDBACKCOLOR") (objOrd.DataContext as OrderControlVM).TheBFMode("01");
                }
                if (SelectedRow.BuySellIndicator.Trim() == Enumerations.TransactionType.S.ToString())
                {
                    if ((objOrd.DataContext as OrderControlVM).WindowColour != "SELORDBACKCOLOR")  (objOrd.DataContext as OrderControlVM).TheBFMode("02");
                }


                objOrd.Activate();
                objOrd.Show();
                (objOrd.DataContext as OrderControlVM).SetOrderModel(SelectedRow);
            }
        }

        public OrderModel SelectedRow
        {
            get { return _currentOrder; }
            set { _currentOrder = value; NotifyStaticPropertyChanged("SelectedRow"); }
        }

        RelayCommand _sendOrder;
        public RelayCommand SendOrder
        {
            // The command is created on first read and ignores its parameter, always acting on the
            // current SelectedRow.
            get => _sendOrder ?? (_sendOrder = new RelayCommand(_ => OpenOrderEntry()));
        }
    }
}
