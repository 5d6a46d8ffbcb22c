/*
 * Hosts a scrip entry control whose bindings resolve against its own new ScripInsertUC_VM, and
 * opens a combo box's drop-down list when a key is pressed in it.
 */
using CommonFrontEnd.ViewModel.Order;
using System.Windows.Controls;
using System.Windows.Input;
namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for ScripInsertUC.xaml
    /// </summary>
    public partial class ScripInsertUC : UserControl
    {
        public ScripInsertUC()
        {
            InitializeComponent();
            DataContext = new ScripInsertUC_VM();
        }

        private void Combo_KeyDown(object sender, KeyEventArgs e)
        {
            // Return leaves the drop-down as it is, while any other key forces the list open.
            if (e.Key != Key.Return)
            {
                ComboBox comboBox = sender as ComboBox;
                comboBox.IsDropDownOpen = true;
            }
        }
    }
}
