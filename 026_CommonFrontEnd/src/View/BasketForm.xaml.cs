using System.Windows;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// The product baskets (BasketVM) and, in its own window, their mapping to clients.
    /// </summary>
    public partial class BasketForm : Window
    {
        public BasketVM objBasketVM;
        public ClientBasketMap objclientBasketMap;

        public BasketForm()
        {
            InitializeComponent();
            objBasketVM = new BasketVM();
            objBasketVM.dataGrid = dataGrid;
            objBasketVM.cmbBasketId = cmbBasketId;
            objBasketVM.lstScripbox = lstScripbox;
            DataContext = objBasketVM;
            objclientBasketMap = new ClientBasketMap();
        }
    }
}
