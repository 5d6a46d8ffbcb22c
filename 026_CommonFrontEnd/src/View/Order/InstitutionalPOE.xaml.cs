/*
 * Shows the institutional order entry window over the shared InstitutionalPOEVM instance and makes
 * its data grid cells respond to a single click or keystroke. Mouse clicks and text input on a
 * cell both reach one static helper. The helper focuses the cell, selects check box cells or their
 * rows, and puts combo box cells into edit with their drop-down open. Closing hides the window so
 * the shared instance can be shown again.
 */
using System;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.ViewModel.Order;
using System.ComponentModel;
using System.Windows.Media;
using System.Windows.Controls;
using System.Windows.Threading;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for InstitutionalPOE.xaml
    /// </summary>
    public partial class InstitutionalPOE : Window
    {
        public InstitutionalPOE()
        {
            InitializeComponent();
            DataContext = InstitutionalPOEVM.GetInstance;
            SourceInitialized += new System.EventHandler(InstitutionalPOE_SourceInitialized);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // No Owner is set in the constructor, so the owner block below only acts if one was
            // assigned elsewhere.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            Hide();
        }

        private void InstitutionalPOE_SourceInitialized(object sender, EventArgs e)
        {
            this.HookWindowProcedure();
        }

        private void OpenOrder_Click(object sender, RoutedEventArgs e)
        {
            InstitutionalPOEVM.GetInstance.OpenOrderEntry();
        }

        private void DGRow_OnClick(object sender, MouseButtonEventArgs e)
        {
            System.Windows.Controls.DataGridCell cell = sender as System.Windows.Controls.DataGridCell;
            // The cast makes only the static overload applicable, so this call goes to the helper
            // instead of back to this handler.
            DGRow_OnClick(cell, (RoutedEventArgs)e);
        }

        private void DataGrid_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            System.Windows.Controls.DataGridCell cell = sender as System.Windows.Controls.DataGridCell;
            DGRow_OnClick(cell, e);
        }

        #region helpers
        private static void DGRow_OnClick(System.Windows.Controls.DataGridCell cell, RoutedEventArgs e)
        {
            // Cells being edited or read-only are left alone, and so is a cell without a DataGrid
            // ancestor.
            if (cell == null || cell.IsEditing || cell.IsReadOnly)
                return;

            DataGrid dataGrid = FindVisualParent<DataGrid>(cell);
            if (dataGrid == null)
                return;

            if (!cell.IsFocused)
            {
                cell.Focus();
            }

            //Get DataGridCell content. For a checkbox column select the cell or row, for a combobox column begin edit and open the drop down.
            var cellContent = cell.Content;
            if (cellContent != null)
            {
                if (cellContent is System.Windows.Controls.CheckBox)
                {
                    // With cell selection the cell itself is selected; with FullRow selection the
                    // containing row is selected instead.
                    if (dataGrid.SelectionUnit != DataGridSelectionUnit.FullRow)
                    {
                        if (!cell.IsSelected)
                            cell.IsSelected = true;
                    }
                    else
                    {
                        DataGridRow row = FindVisualParent<DataGridRow>(cell);
                        if (row != null && !row.IsSelected)
                        {
                            row.IsSelected = true;
                        }
                    }
                }
                else
                {
                    ComboBox cb = cell.Content as ComboBox;
                    if (cb != null)
                    {
                        dataGrid.BeginEdit(e);

                        // Running an empty delegate at Background priority lets queued
                        // higher-priority work finish first, such as layout and binding for the
                        // editing content. The content is then read again because entering edit
                        // replaces it.
                        cell.Dispatcher.Invoke(DispatcherPriority.Background, new Action(delegate { }));
                        cb = cell.Content as ComboBox;
                        if (cb != null)
                            cb.IsDropDownOpen = true;
                    }
                }
            }
        }

        private static T FindVisualParent<T>(UIElement element) where T : UIElement
        {
            // The walk starts with the element itself, so a cell asked for a DataGridCell returns
            // itself. It ends with null at the root or at any parent that is not a UIElement.
            UIElement parent = element;
            while (parent != null)
            {
                T correctlyTyped = parent as T;
                if (correctlyTyped != null)
                {
                    return correctlyTyped;
                }
                parent = VisualTreeHelper.GetParent(parent) as UIElement;
            }
            return null;
        }
        #endregion
    }
}
