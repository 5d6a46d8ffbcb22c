/*
 * Code-behind for a WPF entitlement window. It sets a TraderEntitlementVM as its data context and
 * closes on Escape. It filters keys and typed text for the symbol, price, volume and
 * allocated-volume boxes before they reach the controls: key-down handlers block spaces and some
 * zero keys, and text-input handlers test characters against patterns from CommonFunctions.
 * Clicking the window re-registers it in the shared window dictionary used for saving the layout,
 * and the minimize and maximize buttons are removed once the native window exists.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Admin;
using System;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.Admin
{
    public partial class TraderEntitlement : Window
    {
        public TraderEntitlement()
        {
            InitializeComponent();

            // WPF refuses an Owner that has never been shown, so the main window becomes owner
            // only after it has loaded; otherwise this window stays unowned.
            if (Application.Current.MainWindow.IsLoaded)
                Owner = Application.Current.MainWindow;

            DataContext = new TraderEntitlementVM();

            PreviewKeyDown += new KeyEventHandler(OnKeyDownHandler);
            // SourceInitialized is raised once the native window exists, which is the point where
            // the title-bar buttons are changed.
            SourceInitialized += Window_SourceInitialized;
        }

        private void OnKeyDownHandler(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Escape)
                Close();
        }

        private void symbolTextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            var regex = new Regex(CommonFunctions.RegexAlphabets());
            // Handled is set when the text matches, so this pattern describes characters to
            // reject, not ones to allow.
            e.Handled = regex.IsMatch(e.Text);
        }

        private void priceTextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            var regex = new Regex(CommonFunctions.RegexNumericAlphabetSlashDot());
            e.Handled = regex.IsMatch(e.Text);
        }

        private void volumeTextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
            else if (volumeTextBox.Text == CommonFunctions.ZERO())
            {
                if (e.Key == Key.NumPad0 || e.Key == Key.D0)
                {
                    e.Handled = true;
                    return;
                }
            }
        }

        private void allocVolumeTextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
            else if (allocVolumeTextBox.Text == CommonFunctions.ZERO())
            {
                if (e.Key == Key.NumPad0 || e.Key == Key.D0)
                {
                    e.Handled = true;
                    return;
                }
            }
        }

        private void priceTextBox_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            if (e.Key == Key.Space)
            {
                e.Handled = true;
            }
            else
            {
                // Zero and comma keys are blocked when the text equals ZERO() and also when it
                // ends with DOT(); spaces are blocked in every state.
                if (priceTextBox.Text == CommonFunctions.ZERO() || priceTextBox.Text.EndsWith(CommonFunctions.DOT()))
                {
                    if (e.Key == Key.NumPad0 || e.Key == Key.D0 || e.Key == Key.OemComma)
                    {
                        e.Handled = true;
                        return;
                    }
                }
            }
        }

        private void volumeTextBox_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            var regex = new Regex(CommonFunctions.RegexNumeric());
            // This handler builds the text as it would look after inserting at the caret and
            // rejects the keystroke when that whole string fails RegexNumeric. For example, typing
            // one character at SelectionStart 2 into a 4-character text tests the resulting
            // 5-character string.
            e.Handled = !regex.IsMatch((sender as TextBox).Text.Insert((sender as TextBox).SelectionStart, e.Text));
        }

        //Depth of 1 window loading. Required for Save Layout.
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // On every left-button release, the entry stored under this window's Name is dropped
            // and this instance is added back.
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        private void Window_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }
    }
}
