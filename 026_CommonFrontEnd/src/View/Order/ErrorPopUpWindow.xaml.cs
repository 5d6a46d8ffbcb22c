/*
 * Shows an error pop-up bound to a new shared error view model, closing itself when its fade-out
 * animation completes or when exit is clicked.
 */
using System;
using System.Windows;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// ErrorPopUpWindow.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class ErrorPopUpWindow : Window
    {
        public ErrorPopUpWindow()
        {
            InitializeComponent();
            DataContext = new ViewModel.Shared.ErrorPopUpWindowVM();
        }

        private void bdFadeOut_Completed(object sender, EventArgs e)
        {
            try
            {
                // A pointer resting over the window keeps it open after the fade, so the message
                // can still be read.
                if (!this.IsMouseOver)
                    Close();
            }
            catch (Exception)
            {
            }
        }

        private void exit_click(object sender, RoutedEventArgs e)
        {
            Close();
        }
    }
}
