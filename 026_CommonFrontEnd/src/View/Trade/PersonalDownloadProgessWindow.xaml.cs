/*
 * Code-behind for a progress window bound to a new PersonalDownloadProgressVM. Closing is
 * cancelled and only hides the window. The window is owned and sized by the main window only when
 * that window has already loaded.
 */
namespace CommonFrontEnd.View.Trade
{
    using System.ComponentModel;
    using System.Windows;
    using CommonFrontEnd.ViewModel.Trade;

    /// <summary>
    /// Interaction logic for PersonalDownloadProgessWindow.xaml
    /// </summary>
    public partial class PersonalDownloadProgessWindow : Window
    {
        public PersonalDownloadProgessWindow()
        {
            this.InitializeComponent();
            this.DataContext = new PersonalDownloadProgressVM();
            // If the main window is not yet loaded, the window has no owner and keeps its markup
            // size. Otherwise it copies the main window's height and width and is capped at the
            // maximized primary-screen size.
            if (Application.Current.MainWindow.IsLoaded)
            {
                this.Owner = Application.Current.MainWindow;
                this.Height = Application.Current.MainWindow.Height;
                this.Width = Application.Current.MainWindow.Width;
                this.MaxHeight = System.Windows.SystemParameters.MaximizedPrimaryScreenHeight;
                this.MaxWidth = System.Windows.SystemParameters.MaximizedPrimaryScreenWidth;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            this.Hide();
        }
    }
}
