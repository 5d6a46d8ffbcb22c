/*
 * Shows a tab close button bound to its own new TabCloseButton_VM, where mouse enter turns btn's
 * foreground red and mouse leave turns it black.
 */
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for TabCloseButton.xaml
    /// </summary>
    public partial class TabCloseButton : UserControl
    {
        public TabCloseButton()
        {
            InitializeComponent();
            DataContext = new TabCloseButton_VM();
        }

        private void Button_MouseEnter(object sender, MouseEventArgs e)
        {
            btn.Foreground = Brushes.Red;
        }

        private void Button_MouseLeave(object sender, MouseEventArgs e)
        {
            // Black is always set here, so any other foreground btn had before the mouse entered
            // is not restored.
            btn.Foreground = Brushes.Black;
        }
    }
}
