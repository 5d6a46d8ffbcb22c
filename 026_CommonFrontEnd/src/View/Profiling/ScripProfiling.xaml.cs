/*
 * User control for scrip profiling whose grid cells react to a single click or keystroke. Both
 * preview handlers feed one routine that focuses the cell. Check box cells are selected without
 * being edited, while combo box cells start editing and open their drop-down at once. A small
 * visual-tree walk finds the enclosing grid and row.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;

namespace CommonFrontEnd.View.Profiling
{
    // ScripProfiling.xaml.cs
    public partial class ScripProfiling : UserControl
    {
        public static ScripProfiling scripProf;
        public static UserControl uc;
        public ScripProfiling()
        {
            // A failure in InitializeComponent or in the view model constructor is logged and
            // swallowed, leaving the control without a DataContext instead of throwing to the
            // caller.
            try
            {
                InitializeComponent();
                DataContext = new ScripProfilingVM(this);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        // Mouse click on cell
        private void HandlePreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            var cell = sender as DataGridCell;
            HandlePreviewMouseAndText(cell, e);
        }

        // Text input on cell
        private void HandlePreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            var cell = sender as DataGridCell;
            HandlePreviewMouseAndText(cell, e);
        }

        // Dropdown Cell
        private static void HandlePreviewMouseAndText(DataGridCell cell, RoutedEventArgs e)
        {
            if (cell == null || cell.IsEditing || cell.IsReadOnly) return;

            var parent = FindVisualParent<DataGrid>(cell);
            if (parent == null) return;

            if (!cell.IsFocused)
            {
                cell.Focus();
            }

            if (cell.Content is CheckBox)
            {
                // With cell selection the cell itself is selected; with full-row selection the
                // enclosing row is selected instead.
                if (parent.SelectionUnit != DataGridSelectionUnit.FullRow)
                {
                    if (!cell.IsSelected)
                        cell.IsSelected = true;
                }
                else
                {
                    var row = FindVisualParent<DataGridRow>(cell);
                    if (row != null && !row.IsSelected)
                    {
                        row.IsSelected = true;
                    }
                }
                return; // Important: Don't process checkbox
            }

            var comboBox = cell.Content as ComboBox;
            if (comboBox != null)
            {
                parent.BeginEdit(e);
                // Invoking an empty action at Background priority waits for queued higher-priority
                // work, such as layout, so the editing template is built before Content is read
                // again.
                cell.Dispatcher.Invoke(DispatcherPriority.Background, new Action(() => { }));
                comboBox = cell.Content as ComboBox;
                if (comboBox != null)
                    comboBox.IsDropDownOpen = true;
            }
        }

        private static T FindVisualParent<T>(UIElement element) where T : UIElement
        {
            UIElement parent = element;
            while (parent != null)
            {
                // The start element is tested first, so a DataGridCell passed in with T =
                // DataGridCell returns itself. The walk ends with null at the root or at a parent
                // that is not a UIElement.
                if (parent is T correctlyTyped)
                {
                    return correctlyTyped;
                }
                parent = VisualTreeHelper.GetParent(parent) as UIElement;
            }
            return null;
        }



    }
}
