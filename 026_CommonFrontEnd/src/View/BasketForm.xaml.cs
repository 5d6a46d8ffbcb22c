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
            objBasketVM.EQContractSelectorUC = eqContractSelector;
            // The exchange chosen as the view model was made, now with the selector it shows.
            objBasketVM.OnExchangeSelectionChange(objBasketVM.VMExchSelectionChngd);
            DataContext = objBasketVM;
            objclientBasketMap = new ClientBasketMap();
        }

        /// <summary>
        /// The scrips of the symbol searched in the selector (its Enter) are the list the basket's
        /// scrips are added from.
        /// </summary>
        private void eqContractSelector_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            if (e.Key == System.Windows.Input.Key.Return)
                objBasketVM.Scriptbl = eqContractSelector.objEQContractSelectorVM.RowsSelectedOnEnter;
        }
    }
}
