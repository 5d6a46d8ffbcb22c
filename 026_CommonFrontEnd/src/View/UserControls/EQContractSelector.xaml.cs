/*
 * Binds the equity contract selector to an EQContractSelectorVM and forwards symbol lookups to it.
 * Three combo boxes, the NSE, Zalvitro and EGR symbol lists, each handle KeyDown. When Return is
 * pressed, the handler reads the combo's current text and hands it to the matching view-model
 * method. The view model does the search itself. ScripListSelected is static, so every instance of
 * the control shares one table.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.UserControlVM;
using System.Data;


namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for EQContractSelector.xaml
    /// </summary>
    public partial class EQContractSelector : UserControl
    {
        #region Property
        public EQContractSelectorVM objEQContractSelectorVM { get; set; }
        /// <summary>
        /// Static, so any selector instance that writes it replaces the table seen by all the
        /// others.
        /// </summary>
        public static DataTable ScripListSelected { get; set; }
        #endregion
        #region Constructor
        public EQContractSelector()
        {
            InitializeComponent();
            objEQContractSelectorVM = new EQContractSelectorVM();
            this.DataContext = objEQContractSelectorVM;
        }
        #endregion
        #region OnKeyDown
        private void cmbBaseNseSymbol_KeyDown(object sender, KeyEventArgs e)
        {
            // Only Return triggers a lookup, so typing in the combo's editable text sends nothing
            // to the view model.
            if (e.Key == Key.Return)
            {
                ComboBox cmbBaseNseSymbol = sender as ComboBox;
                // The typed text is sent as-is. Empty text is passed on unchanged.
                string strFindValue = cmbBaseNseSymbol.Text;
                objEQContractSelectorVM.OnNSESymbolKeyDown(strFindValue);
            }
        }

        private void cmbBaseZalvitroSymbol_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ComboBox cmbBaseZalvitroSymbol = sender as ComboBox;
                string strFindValue = cmbBaseZalvitroSymbol.Text;
                objEQContractSelectorVM.OnZALVITROSymbolKeyDown(strFindValue);
            }

        }

        private void cmbNseEgrSymbol_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Return)
            {
                ComboBox cmbNseEgrSymbol = sender as ComboBox;
                string strFindValue = cmbNseEgrSymbol.Text;
                objEQContractSelectorVM.OnEGRSymbolKeyDown(strFindValue);
            }
        }
        #endregion

    }
}
