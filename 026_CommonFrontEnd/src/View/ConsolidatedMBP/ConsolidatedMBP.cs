/*
 * Gives each window its own view model and connects it to the two contract selector controls. The
 * depth combo box and the window's key presses are routed straight to that view model's handlers.
 */
using CommonFrontEnd.ViewModel.ConsolidatedMBP;
using System.Windows;

namespace CommonFrontEnd.View.ConsolidatedMBP
{
    /// <summary>
    /// Interaction logic for ConsolidatedMBP.xaml
    /// </summary>
    public partial class ConsolidatedMBP : Window
    {

        #region Public declarations
        public ConsolidatedMBPVM objConsolidatedMBPVM;
        #endregion

        public ConsolidatedMBP()
        {
            this.InitializeComponent();
            objConsolidatedMBPVM = new ConsolidatedMBPVM();
            this.DataContext = objConsolidatedMBPVM;

            // Set on the derivative selector's view model before the selector is handed to the
            // page view model.
            DervContractSelector.objDervControlVM.DataTableType = "MBP";
            objConsolidatedMBPVM.DerContractSelector = DervContractSelector;
            objConsolidatedMBPVM.EQContractSelector = EQContractSelector;
            cmbDepth.SelectionChanged += objConsolidatedMBPVM.CmbDepth_SelectionChanged;
            this.KeyDown += objConsolidatedMBPVM.Window_KeyDown;
        }

        /// <summary>
        /// Moves keyboard focus to the derivative exchange box.
        /// </summary>
        public void SetFocusOnExchange()
        {
            cbxDerExchange.Focus();
        }
    }
}
