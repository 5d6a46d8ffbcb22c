using System.Windows.Controls;
namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for PwdStrength.xaml
    /// </summary>
    public partial class PwdStrength : UserControl
    {
        public PwdStrength()
        {
            // Sets no DataContext, so its bindings use the one inherited from the parent.
            InitializeComponent();
        }
    }
}
