/*
 * Code-behind for the split allocation window. It uses the view model from
 * SplitAllocationVM.GetInstance, and closing only hides the window and hands focus back to the
 * owner. Grid selection is routed through SplitAllocationVM.SelectRow, both when the selection
 * changes and when a text box inside a different row gets keyboard focus. Shift+Tab is caught so
 * that it moves focus to the close button.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for SplitAllocation.xaml
    /// </summary>
    public partial class Splitallocation : Window
    {
        public Splitallocation()
        {
            InitializeComponent();
            DataContext = SplitAllocationVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (sender, args) => this.RestoreWindowState();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close and calling Hide keeps the instance and its view model for
            // reuse.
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

        private void SplitallocationsWindow_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // The entry for this window's Name is removed before adding, so the add that follows
            // does not register a second entry under the same name.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        private void Ctextbox_GotFocus(object sender, RoutedEventArgs e)
        {
            #region TextBox Focused
            TextBox tbx = sender as TextBox;
            // Only real keyboard focus counts. Focus gained in other ways does not change the row.
            if (tbx.IsKeyboardFocused)
            {
                if (tbx != null)
                {
                    DataGridRow row = DataGridRow.GetRowContainingElement(tbx);
                    if (row != null)
                    {
                        int index = row.GetIndex();

                        if (index >= 0)
                        {
                            // For example, focusing a text box in row 3 while row 1 is selected
                            // calls SelectRow with 3. A row that is already selected is left
                            // alone.
                            if (index != splitDataGrid.SelectedIndex)
                            {
                                SplitAllocationVM.SelectRow(splitDataGrid, index);
                            }
                        }
                    }
                }
            }
            #endregion
        }
        private void Exec_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            int index = splitDataGrid.SelectedIndex;
            // SelectedIndex is -1 when the selection is cleared, and that case is skipped.
            if (index >= 0)
            {
                SplitAllocationVM.SelectRow(splitDataGrid, index);
            }
        }
    
        private void Split_PreviewKeyDown(object sender, KeyEventArgs e)
        {
            // The check needs Shift alone, so Ctrl+Shift+Tab does not match. Setting Handled stops
            // the default backward tab move from running.
            if (Keyboard.Modifiers == ModifierKeys.Shift && e.Key == Key.Tab)
            {
                btnCustomClose.Focus();
                e.Handled = true;
            }
        }

     
    }
}
