/*
 * Code-behind for a window bound to the view model from
 * InstitutionAccessRightsViewModel.GetInstance and owned by the main window.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for InstitutionAccessRights.xaml
    /// </summary>
    public partial class InstitutionAccessRights : Window
    {
        public InstitutionAccessRights()
        {
            InitializeComponent();

            DataContext = InstitutionAccessRightsViewModel.GetInstance;
            Owner = Application.Current.MainWindow;

            SourceInitialized += (sender, e) => WindowExtensions.SetWindowStyle(this);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // The close is not cancelled, so this instance really closes and a new one is needed
            // to show it again. Its location is saved and its windows-dictionary entry is removed
            // before focus goes back to the main window.
            base.OnClosing(e);
            CommonFunctions.SetWindowsLocation(this);
            CommonFunctions.RemoveFromWindowsDict(Name);
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
