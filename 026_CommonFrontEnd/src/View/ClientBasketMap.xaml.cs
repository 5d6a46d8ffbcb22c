/*
 * Opens the client-to-basket map window with its bindings reading a new ClientBasketMapVM, which
 * is made after InitializeComponent and kept in a public field.
 */
using System.Windows;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// The baskets mapped to each client (ClientBasketMapVM).
    /// </summary>
    public partial class ClientBasketMap : Window
    {
        public ClientBasketMapVM objClientBasketMapVM;

        public ClientBasketMap()
        {
            InitializeComponent();
            objClientBasketMapVM = new ClientBasketMapVM();
            DataContext = objClientBasketMapVM;
        }
    }
}
