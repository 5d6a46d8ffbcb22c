/*
 * Hosts a window bound to the instance returned by the view model's GetInstance. Closing is
 * cancelled and the window is only hidden, after its location is saved and its owner re-enabled
 * and focused.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution;

/// <summary>
/// Interaction logic for InstitutionInstructionListView.xaml
/// </summary>
public partial class InstitutionInstructionListView : Window
{
    public InstitutionInstructionListView()
    {
        InitializeComponent();
        DataContext = ViewModel.Institution.InstitutionInstructionListViewModel.GetInstance;
        Owner = Application.Current.MainWindow;
        SourceInitialized += (sender, _) => this.FixWindowsToTaskBar();
    }

    protected override void OnClosing(CancelEventArgs e)
    {
        base.OnClosing(e);
        // Cancelling keeps this window object alive, so it can be shown again later; the Hide call
        // below makes it disappear instead.
        e.Cancel = true;
        CommonFunctions.SetWindowsLocation(this);
        if (Owner != null)
        {
            Owner.IsEnabled = true;
            Owner.Focus();
            Owner.Activate();
        }

        CommonFunctions.RemoveFromWindowsDict(Name);
        Hide();
        MainWindowVM.FocusOnMainWindow();
    }

    private void InstitutionInstructionListView_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
    {
        // Removing by Name before re-adding avoids a duplicate entry when refreshing this window
        // in the shared dictionary.
        CommonFunctions.RemoveFromWindowsDict(Name);
        CommonFunctions.AddInWindowsDict(this);
    }
}
