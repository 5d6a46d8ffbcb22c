using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for OptionCalculator1stPage.xaml
    /// </summary>
    public partial class Page1 : Page
    {
        /// <summary>
        /// Page with no code-behind logic beyond loading its markup.
        /// </summary>
        public Page1()
        {
            InitializeComponent();
        }
    }

}
