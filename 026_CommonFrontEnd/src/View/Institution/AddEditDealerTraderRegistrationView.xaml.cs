/*
 * Code-behind for a dealer/trader registration window. It binds to the view model returned by
 * GetInstance and sets the application's main window as its owner. Hyphens are stripped from the
 * PAN text box as the user types, with the caret stepped back one place. Maximize and minimize are
 * enabled once the native window source is initialized.
 */
using CommonFrontEnd.Controls;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Interop;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// This is the view to add or edit the registration of a dealer/trader
    /// </summary>
    public partial class AddEditDealerTraderRegistrationView : Window
    {
        /// <summary>
        /// Constructor of AddEditDealerTraderRegistrationView
        /// </summary>
        public AddEditDealerTraderRegistrationView()
        {
            this.InitializeComponent();
            this.DataContext = AddEditDealerTraderRegistrationVM.GetInstance;

            this.Owner = Application.Current.MainWindow;
            // This handler runs when the window's native source is initialized, before the window
            // is first shown.
            SourceInitialized += Window_SourceInitialized;
        }

        /// <summary>
        /// To Validate PAN details
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void PanValidate(object sender, System.Windows.Controls.TextChangedEventArgs e)
        {
            var txtboxPAN = sender as System.Windows.Controls.TextBox;
            string inputString = txtboxPAN.Text;
            // A lone hyphen, or empty text, clears the box.
            if (inputString == "-" || inputString == string.Empty)
            {
                inputString = string.Empty;
                txtboxPAN.Text = inputString;
            }
            else
            {
                if (inputString.IndexOf("-") != -1)
                {
                    List<string> panList = new List<string>();
                    // The text is split into one-character strings so that each hyphen can be
                    // blanked and dropped by the join below.
                    panList.AddRange(inputString.Select(obj => obj.ToString()));
                    // The caret is read before Text is reassigned, because the reassignment
                    // changes the selection.
                    int previousCurPos = txtboxPAN.SelectionStart;
                    for (int i = 0; i < inputString.Length; i++)
                    {
                        if (panList[i] == "-")
                        {
                            panList[i] = string.Empty;
                        }
                    }
                    inputString = string.Join(string.Empty, panList);
                    txtboxPAN.Text = inputString;
                    // For example, typing "-" after "ABC" gives "ABC-" with the caret at 4. The
                    // hyphen is removed to leave "ABC", and the caret moves to 3. The caret is
                    // never set below 0.
                    txtboxPAN.SelectionStart = previousCurPos - 1 < 0 ? 0 : previousCurPos - 1;
                }
            }
        }

        void Window_SourceInitialized(object sender, System.EventArgs e)
        {
            WindowExtensions.EnableMaximizeAndMinimize(this);
        }
    }
}
