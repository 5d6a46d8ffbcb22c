/*
 * Code-behind for a TitleBarHelperClass window owned by the main window and bound to
 * Upload_Generate_VM. Escape hides the window instead of closing it, after re-enabling and
 * activating the owner and removing the window from the shared window dictionary. The
 * position-date box rejects spaces and any typed text that matches RegexAlphabets. Mouse clicks
 * re-register the window for layout saving, and the minimize and maximize buttons are removed once
 * the native window exists.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Admin;
using System;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Admin
{
    public partial class Upload_Generate : TitleBarHelperClass
    {
        public Upload_Generate()
        {
            InitializeComponent();
            DataContext = new Upload_Generate_VM();
            Owner = Application.Current.MainWindow;

            PreviewKeyDown += new KeyEventHandler(OnKeyDownHandler);
            SourceInitialized += Window_SourceInitialized;
        }

        private void OnKeyDownHandler(object sender, KeyEventArgs e)
        {
            // Escape only hides the window, so the instance and its view model stay in memory and
            // can be shown again.
            if (e.Key == Key.Escape)
            {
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
        }

        private void positionDateTextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
                e.Handled = true;
        }

        private void positionDateTextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            var regex = new Regex(CommonFunctions.RegexAlphabets());
            // A match marks the input handled, so characters matching this pattern never reach the
            // box.
            e.Handled = regex.IsMatch(e.Text);
        }

        //Depth of 1 window loading. Required for Save Layout.
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
