/*
 * Shows news in a window owned by the main window, with a new NewsVM for each instance. Closing is
 * turned into a hide after saving the location, re-enabling the owner and removing the window from
 * the registry, and hyperlinks in the content open through the shell.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;

namespace CommonFrontEnd.View
{
    /// <summary>
    /// Interaction logic for News.xaml
    /// </summary>
    public partial class News : Window
    {
        public News()
        {
            InitializeComponent();

            DataContext = new NewsVM();
            this.Owner = Application.Current.MainWindow;

            SourceInitialized += News_SourceInitialized;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            // Set after base.OnClosing raises the Closing event, so this overrides whatever its
            // handlers chose and the window is only hidden.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            this.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        private void Hyperlink_Click(object sender, RoutedEventArgs e)
        {
            // Only clicks whose original source is a Hyperlink are acted on; its NavigateUri is
            // handed to Process.Start, which opens it with the system's default handler.
            Hyperlink link = e.OriginalSource as Hyperlink;
            if (link != null)
                System.Diagnostics.Process.Start(link.NavigateUri.ToString());
        }

        private void window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void News_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowStyle(this);
        }
    }
}
