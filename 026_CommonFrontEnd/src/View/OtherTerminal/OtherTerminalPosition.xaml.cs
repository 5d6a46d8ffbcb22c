/*
 * Position window for the other terminal, bound to the shared OtherTerminalPositionVM instance.
 * Closing is cancelled and the window hidden after its location is saved and its owner is
 * re-enabled and activated. The same instance can then be shown again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.OtherTerminal
{
    /// <summary>
    /// Interaction logic for OtherTerminalPosition.xaml
    /// </summary>
    public partial class OtherTerminalPosition : Window
    {
        public OtherTerminalPosition()
        {
            InitializeComponent();
            DataContext = OtherTerminalPositionVM.GetInstance;
            Owner = Application.Current.MainWindow;
            this.SourceInitialized += new EventHandler(this.win_SourceInitialized);
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Setting Cancel after the base call keeps the instance alive, so the next show reuses
            // it.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Removing by Name before adding again refreshes this window's entry on every left-button
        /// release.
        /// </summary>
        private void DefPreviewMouseLeftButtonUP(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        /// <summary>
        /// Runs once the native window source exists, then removes the minimize and maximize
        /// buttons.
        /// </summary>
        private void win_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
