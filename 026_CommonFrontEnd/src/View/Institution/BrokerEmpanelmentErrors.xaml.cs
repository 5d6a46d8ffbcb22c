/*
 * Code-behind that only binds this window to the shared BrokerEmpanelmentErrorsVM instance. It
 * sets no owner and applies no window style.
 */
using System.Windows;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    public partial class BrokerEmpanelmentErrors
    {
        public BrokerEmpanelmentErrors()
        {
            InitializeComponent();
            DataContext = BrokerEmpanelmentErrorsVM.GetInstance;
        }
    }
}
