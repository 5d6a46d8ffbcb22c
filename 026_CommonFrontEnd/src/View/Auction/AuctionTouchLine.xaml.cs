/*
 * Code-behind for a touch-line window bound to the object from AuctionTouchLineVM.GetInstance. Its
 * grid cells get single-click editing: a click or typed text on an editable cell focuses it, then
 * either selects it (check-box cells) or starts editing and opens the combo box drop-down. Closing
 * is cancelled and the window is hidden; any open IntermediateforMarketWatch window is also
 * unregistered and closed. Sorting resets dgIndex on the view model to 0.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Threading;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.ViewModel.MainWindowVM;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// AuctionTouchLine.xaml에 대한 상호 작용 논리
    /// </summary>
    public partial class AuctionTouchLine : Window
    {
        public AuctionTouchLine()
        {
            InitializeComponent();
            DataContext = AuctionTouchLineVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (s, e) =>
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        /// <summary>
        /// DataGrid에서 마우스 클릭 시 활성화 되는 Event
        /// </summary>
        private void cbxBisGrid_MouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // sender is null here unless it is a DataGridCell, and the shared handler then does
            // nothing.
            DataGridCell cell = sender as DataGridCell;
            MouseAndTextCompositionEventHandler(cell, e);
        }

        /// <summary>
        /// DataGrid에서 Text 입력 시 활성화 되는 Event
        /// </summary>
        private void cbxBisGrid_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            DataGridCell cell = sender as DataGridCell;
            MouseAndTextCompositionEventHandler(cell, e);
        }

        /// <summary>
        /// 실질적인 로직
        /// </summary>
        private static void MouseAndTextCompositionEventHandler(DataGridCell cell, RoutedEventArgs e)
        {
            // Only cells that are neither editing nor read-only are touched; the handler never
            // sets Handled, so the click or text keeps routing either way.
            if (cell != null && !cell.IsEditing && !cell.IsReadOnly)
            {
                DataGrid dataGrid = FindVisualParent<DataGrid>(cell);

                if (dataGrid != null)
                {
                    if (!cell.IsFocused)
                    {
                        cell.Focus();
                    }
                    // Check-box cells are only selected, never put into edit mode: with FullRow
                    // selection the whole row is selected, otherwise just the cell.
                    if (cell.Content is CheckBox)
                    {
                        if (dataGrid.SelectionUnit == DataGridSelectionUnit.FullRow)
                        {
                            DataGridRow row = FindVisualParent<DataGridRow>(cell);
                            if (row != null && !row.IsSelected)
                            {
                                row.IsSelected = true;
                            }
                        }
                        else
                        {
                            if (!cell.IsSelected)
                                cell.IsSelected = true;
                        }
                    }
                    else
                    {
                        ComboBox cb = cell.Content as ComboBox;
                        if (cb != null)
                        {
                            // BeginEdit receives the original click or text event, so that input
                            // can reach the editing element.
                            dataGrid.BeginEdit(e);
                            // Invoking an empty delegate at Background priority returns only after
                            // queued work of higher priority, such as layout of the new editing
                            // content, has run.
                            cell.Dispatcher.Invoke(DispatcherPriority.Background, new Action(delegate { }));
                            // Content is read again because entering edit mode can replace the
                            // cell's content with its editing element.
                            cb = cell.Content as ComboBox;
                            if (cb != null)
                                cb.IsDropDownOpen = true;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// 부모 객체 찾기
        /// </summary>
        private static T FindVisualParent<T>(UIElement element) where T : UIElement
        {
            // The walk starts at the element itself, so a match returns the element at once. It
            // then climbs through VisualTreeHelper.GetParent and gives null at the tree root or at
            // a parent that is not a UIElement.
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

        /// <summary>
        /// 부분이 닫힐 때
        /// </summary>
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Setting Cancel keeps the window alive; it is hidden and unregistered below so it can
            // be shown again.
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
            // The first open IntermediateforMarketWatch window is unregistered and closed as well;
            // if none is open, ?. skips the close and RemoveFromWindowsDict receives null.
            var window = Application.Current.Windows.OfType<IntermediateforMarketWatch>().FirstOrDefault();
            RemoveFromWindowsDict(window?.Name);
            window?.Close();
            FocusOnMainWindow ();
        }


        private void WindowPreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            RemoveFromWindowsDict(this.Name);
            AddInWindowsDict(this);
        }

        /// <summary>
        /// On every sort, dgIndex on the grid's AuctionTouchLineVM is reset to 0 before the grid
        /// takes focus; the cast needs the grid's DataContext to be that type.
        /// </summary>
        private void DataGrid_Sorting(object sender, DataGridSortingEventArgs e)
        {
            ((AuctionTouchLineVM)((DataGrid)sender).DataContext).dgIndex = 0;
            if(sender is DataGrid)
            {
                ((DataGrid)sender).Focus();
            }
        }

    }
}
