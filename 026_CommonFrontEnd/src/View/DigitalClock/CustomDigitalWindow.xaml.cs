/*
 * Shows the shared digital clock view model in a window that cannot be closed. The window never
 * takes focus and is dragged with the left mouse button.
 */
using CommonFrontEnd.ViewModel.DigitalClock;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.DigitalClock
{
    public partial class CustomDigitalWindow : Window
    {
        public CustomDigitalWindow()
        {
            this.InitializeComponent();
            this.Owner = Application.Current.MainWindow;
            this.DataContext = CustomDigitalWindowVM.GetInstance;
            // Every close request is cancelled, so this window stays open until the application
            // ends.
            this.Closing += (a, e) => e.Cancel = true;
            this.Focusable = false;
        }
        private void Window_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // DragMove needs the left button held down, which is true inside this handler.
            this.DragMove();
        }
    }
}
