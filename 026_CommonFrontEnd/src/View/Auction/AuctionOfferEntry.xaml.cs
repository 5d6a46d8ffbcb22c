/*
 * Code-behind for an offer-entry window owned by the main window and bound to the object from
 * AuctionOfferEntryVM.GetInstance. Combo boxes close their drop-downs while the user types and
 * ignore further routing of Backspace. The cbxBis text box and tbxEditFCM are switched to
 * upper-case input. Closing is cancelled: the window is hidden and unregistered, and the owner is
 * re-enabled and focused, so the same instance can be shown again.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.ViewModel.Auction.AuctionOfferEntryVM;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// AuctionOfferEntry.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class AuctionOfferEntry : Window
    {
        public AuctionOfferEntry()
        {
            InitializeComponent();
            DataContext = AuctionOfferEntryVM.GetInstance;
            Owner = Application.Current.MainWindow;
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
            // Any key except Return closes the drop-down, so the list is not left open while
            // typing.
            if (e.Key != Key.Return)
            {
                System.Windows.Controls.ComboBox comboBox = sender as System.Windows.Controls.ComboBox;
                comboBox.IsDropDownOpen = false;
            }
            if (e.Key == Key.Back)
            {
                // Backspace is marked handled so later handlers along the route do not receive it.
                e.Handled = true;
            }
        }

        private void cbxBis_Loaded(object sender, RoutedEventArgs e)
        {
            // The cast needs the template to contain a TextBox named PART_EditableTextBox, as an
            // editable ComboBox's template does; otherwise textboxBis is null and the next line
            // throws.
            var textboxBis = (TextBox)cbxBis.Template.FindName("PART_EditableTextBox", cbxBis);            
            textboxBis.CharacterCasing = CharacterCasing.Upper;
            // tbxEditFCM is set here rather than in the constructor, so its casing changes only
            // when this handler runs.
            tbxEditFCM.CharacterCasing = CharacterCasing.Upper;
        }


        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Setting Cancel after base.OnClosing stops the close; the window is hidden below
            // instead of being destroyed.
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
