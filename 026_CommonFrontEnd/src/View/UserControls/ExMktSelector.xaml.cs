/*
 * Supplies an ExchangeMarketVM as the data context of the exchange/market selector, kept in a
 * public field so the host can reach the same instance.
 */
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.UserControlVM;

namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for ExMktSelector.xaml
    /// </summary>
    public partial class ExMktSelector : UserControl
    {
        public ExchangeMarketVM lobjExchangeMarketVM;
        public ExMktSelector()
        {
            InitializeComponent();
            lobjExchangeMarketVM = new ExchangeMarketVM();
            this.DataContext = lobjExchangeMarketVM;
        }
    }
}
