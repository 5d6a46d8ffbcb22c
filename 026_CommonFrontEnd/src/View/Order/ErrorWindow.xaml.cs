/*
 * Builds an error window's XAML layout and binds it to a new shared error view model, with no
 * further logic.
 */
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// ErrorWindow.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class ErrorWindow : Window
    {
        public ErrorWindow()
        {
            InitializeComponent();
            DataContext = new CommonFrontEnd.ViewModel.Shared.ErrorWindowVM();
        }
    }

}
