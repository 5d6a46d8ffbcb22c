/*
 * Code-behind for the mobile registration window. Each instance gets its own new
 * MobileRegistrationVM and is owned by the application's main window. Once its native handle
 * exists, it runs the shared PreventCommandExecution and RemoveMinimizeButton helpers.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using MarketWatch.ViewModel.OTP;
using System;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Mobile
{
    /// <summary>
    /// Interaction logic for MobileRegistration.xaml
    /// </summary>
    public partial class MobileRegistration : Window
    {
        public MobileRegistration()
        {
            InitializeComponent();
            DataContext = new MobileRegistrationVM();
            this.Owner = System.Windows.Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(Mobile_Registration_sourceInitialized);
        }
        /// <summary>
        /// Swallows Copy, Cut and Paste by marking them handled; other commands pass through
        /// untouched.
        /// </summary>
        private void HandleCommand(object sender, ExecutedRoutedEventArgs e)
        {
            if (e.Command == ApplicationCommands.Copy || e.Command == ApplicationCommands.Cut || e.Command == ApplicationCommands.Paste)
            {
                e.Handled = true;
            }
        }
        /// <summary>
        /// SourceInitialized is raised once the window's Win32 handle has been created, which is
        /// later than the constructor.
        /// </summary>
        private void Mobile_Registration_sourceInitialized(object sender, EventArgs e)
        {
            this.PreventCommandExecution();
            this.RemoveMinimizeButton();
        }
    }
}
