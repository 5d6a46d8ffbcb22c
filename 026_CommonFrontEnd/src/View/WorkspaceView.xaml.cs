/*
 * Shows the view model returned by WorkspaceVM.GetInstance in a window owned by the application's
 * main window.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.ViewModel;
    using System.Windows;
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for WorkspaceView.xaml
    /// </summary>
    public partial class Workspace : Window
    {
        public Workspace()
        {
            this.InitializeComponent();
            this.DataContext = WorkspaceVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
        }
    }
}
