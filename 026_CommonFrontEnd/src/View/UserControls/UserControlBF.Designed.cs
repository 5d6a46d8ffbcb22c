/*
 * Code-behind for a control that gives itself a fresh order-entry view model and closes a combo
 * box's drop-down on any key except Return.
 */
namespace CommonFrontEnd.View.UserControls {
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    using System.Windows;
    using System.Windows.Controls;
    
    
    /// <summary>
    /// UserControlBF
    /// </summary>
    public partial class UserControlBF : System.Windows.Controls.UserControl {

        public UserControlBF() {
            this.InitializeComponent();
            // Each control instance creates its own view model, so two instances do not share
            // order-entry state.
            DataContext = new CommonFrontEnd.ViewModel.Order.OrderEntryUC_VM();
        }

        void ComboBox_KeyDown(object sender, System.Windows.Input.KeyEventArgs e) {
            // Return leaves the drop-down as it is; every other key closes it.
            if (e.Key != System.Windows.Input.Key.Return) {
                ComboBox comboBox = sender as ComboBox;
                comboBox.IsDropDownOpen = false;
            }
        }
    }
}
