/*
 * Hosts a BackOfficeIdVM as the data context; the context is assigned before InitializeComponent,
 * so bindings created while the XAML loads already resolve against the view model.
 */
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.UserControlVM;

namespace CommonFrontEnd.View.UserControls
{
    /// <summary>
    /// Interaction logic for BackOfficeId.xaml
    /// </summary>
    public partial class BackOfficeId : UserControl
    {
        public BackOfficeIdVM objBackOfficeIdVM;
        public BackOfficeId()
        {
            objBackOfficeIdVM = new BackOfficeIdVM();
            this.DataContext = objBackOfficeIdVM;
            InitializeComponent();
        }
    }
}
