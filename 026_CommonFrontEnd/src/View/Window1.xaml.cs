using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Window1.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class Window1 : Window
    {
        public Window1()
        {
            // Loads the XAML layout; without this call the Grid is never built.
            InitializeComponent();
        }
    }
}
