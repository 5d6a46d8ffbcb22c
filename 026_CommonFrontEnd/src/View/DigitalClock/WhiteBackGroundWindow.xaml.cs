/*
 * Covers the main window with a backdrop sized to it and capped at the maximized primary-screen
 * size. On close, it fades out over 500 ms before it actually closes.
 */
using System;
using System.Windows;
using System.Windows.Media.Animation;

namespace CommonFrontEnd.View.DigitalClock
{
    public partial class WhiteBackGroundWindow : Window
    {
        public WhiteBackGroundWindow()
        {
            this.InitializeComponent();
            this.Height = Application.Current.MainWindow.ActualHeight;
            this.Width = Application.Current.MainWindow.ActualWidth;
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;
            this.MaxWidth = SystemParameters.MaximizedPrimaryScreenWidth;
            this.Closing += Window_Closing;
            this.Owner = Application.Current.MainWindow;
        }
        private void Window_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            // Unhooked first so the Close call in Animation_Completed is not cancelled again;
            // otherwise every close would restart the fade.
            this.Closing -= Window_Closing;
            e.Cancel = true;
            // Animates opacity from its current value to 0 over 500 ms.
            DoubleAnimation animation = new DoubleAnimation(0, TimeSpan.FromMilliseconds(500));
            animation.Completed += Animation_Completed;
            this.BeginAnimation(OpacityProperty, animation);
        }
        private void Animation_Completed(object sender, EventArgs e)
        {
            // Closes for real, since the Closing handler was removed before the fade began.
            this.Close();
        }
    }
}
