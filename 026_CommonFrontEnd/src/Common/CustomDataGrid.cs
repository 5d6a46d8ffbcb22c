/*
 * Provides WPF grid and text box controls with extra behaviour. CustomDataGrid and
 * CustomEditableDataGrid copy SelectedItems into a bindable SelectedItemsList dependency property
 * on every selection change, since DataGrid.SelectedItems cannot be a binding target.
 * CustomEditableDataGrid also takes over the arrow keys: left and right skip read-only cells, up
 * and down move the row selection, and the cell reached is focused and put into edit mode.
 * ClickSelectTextBox selects all of its text when it gains focus or is double-clicked.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Collections;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The bound list instance is cleared and refilled on each selection change, never replaced, so
    /// whoever owns the bound list sees the changes in place.
    /// </summary>
    class CustomDataGrid : DataGrid
    {
        public CustomDataGrid()
        {
            this.SelectionChanged += CustomDataGrid_SelectionChanged;
        }

        void CustomDataGrid_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                // Null means nothing is bound. An ArgumentException during the refill is
                // swallowed, which can leave only the items added before it.
                if (null != this.SelectedItemsList)
                {
                    this.SelectedItemsList.Clear();
                    foreach (object item in this.SelectedItems)
                    {
                        this.SelectedItemsList.Add(item);
                    }
                }
            }
            catch (ArgumentException) {
                 
            }
        }
        
        /// <summary>
        /// Registered with no default value, so it stays null until a binding or setter supplies a
        /// list.
        /// </summary>
        public static readonly DependencyProperty SelectedItemsListProperty = DependencyProperty.Register("SelectedItemsList", typeof(IList), typeof(CustomDataGrid), new PropertyMetadata());
        public IList SelectedItemsList
        {
            get { return (IList)GetValue(SelectedItemsListProperty); }
            set { SetValue(SelectedItemsListProperty, value); }
        }
    
    }

    /// <summary>
    /// The third AddHandler argument is true, so these handlers run even for events the TextBox has
    /// already marked handled.
    /// </summary>
    public class ClickSelectTextBox : TextBox
    {
        public ClickSelectTextBox()
        {
            AddHandler(PreviewMouseLeftButtonDownEvent, new MouseButtonEventHandler(SelectivelyIgnoreMouseButton), true);
            AddHandler(GotKeyboardFocusEvent, new RoutedEventHandler(SelectAllText), true);
            AddHandler(MouseDoubleClickEvent, new RoutedEventHandler(SelectAllText), true);
        }

        static void SelectivelyIgnoreMouseButton(object sender, MouseButtonEventArgs e)
        {
            // Climbs the visual tree from the clicked element to the nearest enclosing TextBox.
            DependencyObject parent = e.OriginalSource as UIElement;
            while (parent != null && !(parent is TextBox))
                parent = System.Windows.Media.VisualTreeHelper.GetParent(parent);
            if (parent != null)
            {
                var textBox = (TextBox)parent;
                // Only the first click into an unfocused box is swallowed. This stops the click
                // from placing the caret and undoing the select-all done on focus; later clicks
                // behave normally.
                if (!textBox.IsKeyboardFocusWithin)
                {
                    textBox.Focus();
                    e.Handled = true;
                }
            }
        }

        static void SelectAllText(object sender, RoutedEventArgs e)
        {
            // Acts only when the event's original source is itself a TextBox.
            var textBox = e.OriginalSource as TextBox;
            if (textBox != null)
                textBox.SelectAll();
        }
    }

    /// <summary>
    /// Works like CustomDataGrid's list mirroring (without its exception handling) and adds
    /// keyboard navigation between editable cells.
    /// </summary>
    class CustomEditableDataGrid : DataGrid
    {
        public static readonly DependencyProperty SelectedItemsListProperty = DependencyProperty.Register("SelectedItemsList", typeof(IList), typeof(CustomEditableDataGrid), new PropertyMetadata());
        public IList SelectedItemsList
        {
            get { return (IList)GetValue(SelectedItemsListProperty); }
            set { SetValue(SelectedItemsListProperty, value); }
        }

        public CustomEditableDataGrid()
        {
           
            this.PreviewKeyDown += new KeyEventHandler(CustomEditableDataGrid_PreviewKeyDown);
            this.SelectionChanged += CustomEditableDataGrid_SelectionChanged;
        }

        void CustomEditableDataGrid_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (null != this.SelectedItemsList)
            {
                this.SelectedItemsList.Clear();
            }
            foreach (object item in this.SelectedItems)
            {
                if (null != this.SelectedItemsList)
                {
                    this.SelectedItemsList.Add(item);
                }
            }
        }

        /// <summary>
        /// Left and Right are always marked handled, even when focus stays put. Up and Down are
        /// marked handled only when a target cell is found; otherwise the grid's own key handling
        /// still runs afterwards.
        /// </summary>
        void CustomEditableDataGrid_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // Navigation needs a current item and cell. Rows are located by position in Items,
            // while columns are located by DisplayIndex.
            if (null != this.Items && null != this.CurrentItem && null != this.CurrentCell)
            {
                int rowCount = this.Items.Count;
                int rowIndex = this.Items.IndexOf(this.CurrentItem);

                int columnDisplayIndex = this.CurrentCell.Column.DisplayIndex;
                int columnCount = this.Columns.Count;
                    try
                    {
                        if (System.Windows.Input.Key.Right == e.Key)
                        { 

                            e.Handled = true;

                            // Example: 5 columns with the current DisplayIndex 4 stays at 4; from
                            // 1 it tries 2.
                            int temp_column = columnDisplayIndex + 1 >= columnCount ? columnDisplayIndex : columnDisplayIndex + 1;


                            int next_column = this.CountNextHiddedn(this, rowIndex, temp_column, System.Windows.Input.Key.Right);

                            // CountNextHiddedn returns Columns.Count when every cell to the right
                            // is read-only. In that case temp_column is used; being read-only, it
                            // is skipped below, so focus stays put.
                            DataGridCell next = GetCell(this, rowIndex, next_column == this.Columns.Count ? temp_column : next_column);
                            if (null != next)
                            {
                                if (!next.IsReadOnly)
                                {
                                    this.SetSelectStatusToCell(next);
                                }
                            }

                        }
                        else if (System.Windows.Input.Key.Left == e.Key)
                        {
                            e.Handled = true;

                            // Clamped at 0; from column 0 the same column is tried again.
                            int temp_column = columnDisplayIndex - 1 == -1 ? columnDisplayIndex : columnDisplayIndex - 1;
                            /*
                             * 히든 컬럼을 카운트 한다.
                             */
                            int next_column = this.CountNextHiddedn(this, rowIndex, temp_column, System.Windows.Input.Key.Left);

                            // A result of -1 means every cell to the left is read-only, so the
                            // neighbouring read-only column is used and then skipped below.
                            DataGridCell next = GetCell(this, rowIndex, next_column == -1 ? temp_column : next_column);
                            if (null != next)
                            {
                                if (!next.IsReadOnly)
                                {
                                    this.SetSelectStatusToCell(next);

                                }
                            }
                        }
                        else if (System.Windows.Input.Key.Down == e.Key)
                        {
                            // On the last row Down targets the same row again, so it is reselected
                            // rather than the key falling through.
                            int temp_row = rowIndex + 1 >= rowCount ? rowIndex : rowIndex + 1;

                            DataGridCell next = GetCell(this, temp_row, columnDisplayIndex);
                            if (null != next)
                            {
                                e.Handled = true;
                                SelectRow(this, temp_row, next);
                            }
                        }
                        else if (System.Windows.Input.Key.Up == e.Key)
                        {
                            int temp_row = rowIndex - 1 == -1 ? rowIndex :rowIndex - 1;

                            DataGridCell next = GetCell(this, temp_row, columnDisplayIndex);
                            if (null != next)
                            {
                                e.Handled = true;
                                SelectRow(this, temp_row, next);
                            }
                        }
                    }
                    catch (Exception ex)
                    {
                        // Any failure during navigation, including the ArgumentException from
                        // SelectRow, is shown in a message box titled with the localized
                        // loading_error_title.
                        MessageBox.Show(ex.Message, WPF_CommonDLL.lang.loading_error_title, MessageBoxButton.OK);
                    }
            }
        }

        /// <summary>
        /// Steps recursively in the arrow key's direction for as long as the cell at the given
        /// display index is read-only. It returns the first editable column, or Columns.Count or -1
        /// once it runs off an edge. It returns the starting column when the cell cannot be
        /// realized. Example: 4 columns, a call starting at 2 with Right, column 2 read-only and
        /// column 3 editable returns 3.
        /// </summary>
        private int CountNextHiddedn(DataGrid grid, int iRowIndex, int columnDisplayIndex, System.Windows.Input.Key key)
        {
            int temp_column = columnDisplayIndex;
            //대전제 - 앞에 있는 컬럼이 숨겨진 상태일 때 벗어나지 않도록  해야한다. 벗어나면 맨 처음 
            if (temp_column >= 0 && temp_column < grid.Columns.Count)
            { 
  
                DataGridRow row = grid.ItemContainerGenerator.ContainerFromIndex(iRowIndex) as DataGridRow;
                DataGridCell cell = GetCell(this, iRowIndex, columnDisplayIndex);

                if (null != cell)
                {
                    if (cell.IsReadOnly)
                    {
                        if (!(temp_column == grid.Columns.Count))
                        {
                            temp_column = this.CountNextHiddedn(grid, iRowIndex, key == System.Windows.Input.Key.Right ? columnDisplayIndex + 1 : columnDisplayIndex - 1, key);
                        }
                    }
                }
            }

            return temp_column;
        }
        private void SelectRow(DataGrid grid, int rowIndex, DataGridCell selectAfter)
        {
            // Works only when selection is by full row. Otherwise it throws, and the
            // PreviewKeyDown catch turns that into a message box.
            if (grid.SelectionUnit != DataGridSelectionUnit.FullRow) throw new ArgumentException();
            if (rowIndex < 0 || rowIndex > (grid.Items.Count - 1)) throw new ArgumentException(string.Format("{0} is an invalid row index.", rowIndex));
            grid.SelectedItems.Clear();
            object item = grid.Items[rowIndex];
            grid.SelectedItem = item;
            DataGridRow row = grid.ItemContainerGenerator.ContainerFromIndex(rowIndex) as DataGridRow;
            // A virtualized row has no container until it is scrolled into view, so the lookup is
            // retried after ScrollIntoView.
            if (row == null)
            {
                grid.ScrollIntoView(item);
                row = grid.ItemContainerGenerator.ContainerFromIndex(rowIndex) as DataGridRow;
            }
            if (null != selectAfter)
            {
                this.SetSelectStatusToCell(selectAfter);
            }
        }
        /// <summary>
        /// Selects and focuses the cell, moves focus on to the next element from the cell, then
        /// starts editing the grid's current cell.
        /// </summary>
        private void SetSelectStatusToCell(DataGridCell selectTarget)
        {
            selectTarget.IsSelected = true;
            selectTarget.Focus();
            selectTarget.MoveFocus(new TraversalRequest(FocusNavigationDirection.Next));
            this.BeginEdit();
        }

        /// <summary>
        /// columnIndex is a display index; it is translated to the column's position in Columns
        /// before asking the cells presenter. If no column has that display index, position 0 is
        /// used. Returns null for a negative index or a row with no generated container.
        /// </summary>
        public DataGridCell GetCell(DataGrid grid, int rowIndex, int columnIndex)
        {
            if (columnIndex >= 0)
            {
                Visual v = grid.ItemContainerGenerator.ContainerFromIndex(rowIndex) as Visual;
                if (null != v)
                {
                    System.Windows.Controls.Primitives.DataGridCellsPresenter presenter = FindVisualChild<System.Windows.Controls.Primitives.DataGridCellsPresenter>(v);
                    if (null != presenter)
                    {

                        int fixedColumn = 0;
                        foreach (DataGridColumn dgc in grid.Columns)
                        {
                            if (dgc.DisplayIndex == columnIndex)
                            {
                                // Example: after reordering, a column at Columns[2] shown first
                                // (DisplayIndex 0) makes GetCell(…, 0) fetch cell container 2.
                                fixedColumn = this.Columns.IndexOf(dgc);
                            }
                        }
                        DataGridCell cell =
                        presenter.ItemContainerGenerator.ContainerFromIndex(fixedColumn) as DataGridCell;
                        // A cell still virtualized horizontally is scrolled into view and then
                        // looked up again.
                        if (null == cell)
                        {
                            grid.ScrollIntoView(v, grid.Columns[fixedColumn]);
                            cell = presenter.ItemContainerGenerator.ContainerFromIndex(fixedColumn) as DataGridCell;
                        }
                        return cell;
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Depth-first search that checks each child before descending into it. It returns the
        /// first match in child order, or null when none is found.
        /// </summary>
        public T FindVisualChild<T>(Visual visual) where T : Visual
        {
            T child = default(T);
            int numVisuals = VisualTreeHelper.GetChildrenCount(visual);
            for (int i = 0; i < numVisuals; i++)
            {
                Visual v = (Visual)VisualTreeHelper.GetChild(visual, i);
                child = v as T;
                if (null == child)
                    child = FindVisualChild<T>(v);
                if (null != child)
                {
                    break;
                }
            }
            return child;
        }
    }
}
