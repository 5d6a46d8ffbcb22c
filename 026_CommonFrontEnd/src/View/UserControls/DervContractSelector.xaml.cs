/*
 * Wraps a DervControlVM as the data context for the derivative contract selector's bindings, and
 * exposes ExchangeId and MarketId as plain settable integers that the code here never reads.
 */
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.UserControlVM;

namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for DervContractSelector.xaml
    /// </summary>
    public partial class DervContractSelector : UserControl
    {
        #region Property
        public int ExchangeId { get; set; }
        public int MarketId { get; set; }
        public DervControlVM objDervControlVM { get; set; }
        #endregion
        #region Constuctor
        public DervContractSelector()
        {
            InitializeComponent();
            objDervControlVM = new DervControlVM();
            // The view model is created after InitializeComponent, so bindings built during
            // loading see a null context until this assignment replaces it.
            this.DataContext = objDervControlVM;
        }
        #endregion
    }
}
