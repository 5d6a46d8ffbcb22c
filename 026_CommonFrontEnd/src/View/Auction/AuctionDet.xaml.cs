/*
 * Code-behind for a window owned by the main window and bound to the object from
 * AuctionDetVM.GetInstance. Its combo boxes close their drop-downs while the user types, and text
 * typed into cbxBis is upper-cased. A close request is cancelled and the window is hidden, so the
 * same instance stays alive. Each left mouse press re-registers the window by calling
 * RemoveFromWindowsDict and then AddInWindowsDict.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// AuctionDet.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class AuctionDet : Window
    {
        public AuctionDet()
        {
            InitializeComponent();
            DataContext = AuctionDetVM.GetInstance;
            Owner = Application.Current.MainWindow;
            // The buttons are hidden only in SourceInitialized, which is raised once the native
            // window handle has been created.
            SourceInitialized += (s, e) =>
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        /// <summary>
        /// comboBox 설정
        /// </summary>
        private void cbx_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // Any key other than Return closes the drop-down, so typing shuts the list; Return
            // leaves the list as it is.
            if (e.Key != Key.Return)
            {
                System.Windows.Controls.ComboBox comboBox = sender as System.Windows.Controls.ComboBox;
                comboBox.IsDropDownOpen = false;
            }
            if (e.Key == Key.Back)
            {
                // Marking Backspace handled stops it from being routed on to later handlers.
                e.Handled = true;
            }
        }

        private void cbxBis_Loaded(object sender, RoutedEventArgs e)
        {
            // This needs an editable ComboBox whose template holds a TextBox named
            // PART_EditableTextBox; if none is found, the cast yields null and the next line
            // throws.
            var textboxBis = (TextBox)cbxBis.Template.FindName("PART_EditableTextBox", cbxBis);            
            textboxBis.CharacterCasing = CharacterCasing.Upper;
        }


        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling after base.OnClosing keeps the window from closing; the later steps
            // re-enable and activate the owner, unregister the window and hide it instead.
            e.Cancel = true;

            SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            RemoveFromWindowsDict(this.Name);
            Hide();
            FocusOnMainWindow();
        }

        private void WindowPreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            RemoveFromWindowsDict(this.Name);
            AddInWindowsDict(this);
        }
    }
}
