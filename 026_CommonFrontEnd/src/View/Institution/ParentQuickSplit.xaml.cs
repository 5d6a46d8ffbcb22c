/*
 * Code-behind for the quick-split window. Its data comes from the view model returned by
 * ParentQuickSplitVM.GetInstance, and each grid row's data is a ParentQuickSplitModel. When the
 * quantity or price text changes in a row, the handler works out that row's TotalValue and
 * InstructionStatus. Closing only hides the window, so the same instance and its view model can be
 * shown again later. Other handlers keep the combo box dropdown and the grid selection in step
 * with the keyboard.
 */
using CommonFrontEnd.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for ParentQuickSplit.xaml
    /// </summary>
    public partial class ParentQuickSplit : Window
    {


        /// <summary>
        /// Initializes a new instance of the <see cref="ParentQuickSplit"/> class.
        /// </summary>
        public ParentQuickSplit()
        {
            InitializeComponent();
            // Owner is not set here, unlike the sibling windows, so the owner block in OnClosing
            // runs only if Owner is assigned elsewhere.
            DataContext = ParentQuickSplitVM.GetInstance;
        }

        /// <summary>
        /// Handles the TextChanged event of the NominalValue_ControlReference control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Controls.TextChangedEventArgs" /> instance containing the event data.</param>
        private void NominalValue_ControlReference_TextChanged(object sender, TextChangedEventArgs e)
        {
            try
            {
                // Text can change while the window is hidden, for example when the shared view
                // model is refilled; such changes are ignored.
                if (!((Control)sender).IsVisible)
                {
                    return;
                }
                else
                {
                    ((TextBox)sender).SelectionLength = 0;
                    // Both values default to 0, so a missing or unparseable quantity or price
                    // counts as zero and gives a status message instead of a total.
                    double dArknQty = 0;
                    double dArknPrice = 0;
                    // If either string is null, nothing is recalculated and the old TotalValue and
                    // status stay as they were.
                    if (((ParentQuickSplitModel)((TextBox)sender).DataContext).Quantity != null &&
                        ((ParentQuickSplitModel)((TextBox)sender).DataContext).ConditionPrice != null)
                    {
                        if (double.TryParse(((ParentQuickSplitModel)((TextBox)sender).DataContext).Quantity, out _))
                        {
                            dArknQty = Convert.ToDouble(((ParentQuickSplitModel)((TextBox)sender).DataContext).Quantity);
                        }
                        if (double.TryParse(((ParentQuickSplitModel)((TextBox)sender).DataContext).ConditionPrice, out _))
                        {
                            dArknPrice = Convert.ToDouble(((ParentQuickSplitModel)((TextBox)sender).DataContext).ConditionPrice);
                        }
                        // When both values are zero, the quantity message wins because it is
                        // checked first. Convert.ToInt64 rounds the quantity to the nearest whole
                        // number, with halves going to the even one, so 2.5 becomes 2 and 3.5
                        // becomes 4 before the total is built.
                        if (dArknQty != 0 && dArknPrice != 0)
                        {
                            ((ParentQuickSplitModel)((TextBox)sender).DataContext).TotalValue = CommonFunctions.GetValueInWords((decimal)Convert.ToInt64(dArknQty), Convert.ToDecimal(dArknPrice));
                            ((ParentQuickSplitModel)((TextBox)sender).DataContext).InstructionStatus = string.Empty;
                        }
                        else if (dArknQty == 0)
                        {
                            ((ParentQuickSplitModel)((TextBox)sender).DataContext).InstructionStatus = "Arkn. Qty Zero";
                        }
                        else if (dArknPrice == 0)
                        {
                            ((ParentQuickSplitModel)((TextBox)sender).DataContext).InstructionStatus = "Arkn. Price Zero";
                        }
                    }
                }
            }
            catch (Exception exception)
            {
                // Any failure, such as a sender that is not a TextBox or a DataContext of another
                // type, is logged with -1 and this type's name, then reported to the user.
                ExceptionUtility.LogError(exception, -1, GetType().Name);
                MessageBox.Show("Error Occured - Contact Support Team");
            }

        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close and calling Hide keeps the window object alive, so it can be
            // shown again.
            e.Cancel = true;
            this.SetWindowsLocation();
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        /// <summary>
        /// Handles the KeyDown event of the cmbParentTranType control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.Input.KeyEventArgs"/> instance containing the event data.</param>
        private void CmbParentTranType_KeyDown(object sender, KeyEventArgs e)
        {
            // Any key except Return closes the dropdown. Return leaves it open or closed as it
            // was.
            if (e.Key != Key.Return)
            {
                ComboBox parent = sender as ComboBox;
                parent.IsDropDownOpen = false;
            }
        }

        /// <summary>
        /// Handles the GotFocus event of the cancelButton control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs" /> instance containing the event data.</param>
        void CancelButton_GotFocus(object sender, RoutedEventArgs e)
        {
            // Focusing a row's cancel button selects that row's item, so the grid selection
            // follows keyboard focus.
            object selectedItem = ((FrameworkElement)sender).DataContext;
            if (selectedItem != null)
                parentQuickSplitDataGrid.SelectedItem = selectedItem;
        }
    }
}
