/*
 * Code-behind for a window owned by the main window, bound to the shared BowParticipantUserVM
 * instance. Every instance of this window therefore works on the same view model state.
 */
using System.Windows;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for BowParticipantUser.xaml
    /// </summary>
    public partial class BowParticipantUser : Common.TitleBarHelperClass
    {
        public BowParticipantUser()
        {
            InitializeComponent();
            this.DataContext = ViewModel.Profiling.BowParticipantUserVM.GetInstance;
            this.Owner = Application.Current.MainWindow;
            this.SourceInitialized += (a, e) => Common.WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
