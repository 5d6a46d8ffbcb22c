using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for ThemeColor1.xaml
    /// </summary>
    public partial class ThemeColor1 : UserControl
    {
        public ThemeColor1()
        {
            // Loads the XAML layout; named elements stay null until this runs.
            InitializeComponent();
        }
    }
}
