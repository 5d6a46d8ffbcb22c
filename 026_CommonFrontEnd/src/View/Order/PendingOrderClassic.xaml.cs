/*
 * Drives the classic pending-orders window. It binds to the shared PendingOrderClassicVM instance,
 * lets header clicks choose which column the view model works with, and gives the orders grid its
 * own Up, Down, Home, End, Space and Shift+Down selection handling. Row moves are recorded in the
 * static PrevSelectedIndex, which restores a row when the grid has lost its selection. Closing
 * never destroys the window: it is hidden, its owner is re-enabled, and any open BulkPriceChnage
 * window is closed with it, so the same instance can be shown again.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.View.Order
{
	/// <summary>
	/// Interaction logic for PendingOrderClassic.xaml
	/// </summary>
	public partial class PendingOrderClassic : TitleBarHelperClass
	{
		/// <summary>
		/// Last row index chosen by keyboard; static, so it outlives hiding and is shared by every
		/// instance of this window.
		/// </summary>
		public static int PrevSelectedIndex = 0;
		public PendingOrderClassic()
		{
			InitializeComponent();
			// The view model is a single shared instance, so state set here survives the window
			// being hidden and shown again.
			this.DataContext = PendingOrderClassicVM.GETInstance;
			this.Owner = System.Windows.Application.Current.MainWindow;
			this.SourceInitialized += new EventHandler(Window_SourceInitialized);
			Toggle_Button.Click += new RoutedEventHandler(Toggle_Button_Click);
		}

		protected override void OnClosing(CancelEventArgs e)
		{
			PendingOrderClassicVM.GETInstance.Reply = String.Empty;
			base.OnClosing(e);
			// Cancelling after base.OnClosing keeps the window object alive; the steps below then
			// hide it instead of letting it close.
			e.Cancel = true;
			CommonFunctions.SetWindowsLocation(this);
			if (Owner != null)
			{
				Owner.IsEnabled = true;
				Owner.Focus();
				Owner.Activate();
			}

			// The window is taken out of the open-windows registry before hiding;
			// Toggle_Button_MouseDown puts it back.
			CommonFunctions.RemoveFromWindowsDict(this.Name);
			CommonFunctions.SetWindowsLocation(this);
			Hide();
			// A BulkPriceChnage window is closed together with this one; the null-conditional
			// calls make this a no-op when none is open.
			var win = System.Windows.Application.Current.Windows.OfType<BulkPriceChnage>().FirstOrDefault();
			CommonFunctions.RemoveFromWindowsDict(win?.Name);
			win?.Close();

			MainWindowVM.FocusOnMainWindow();
		}

		private void Window_TextCompositionStockQty(object o, TextCompositionEventArgs e)
		{
			// The whole text that would result from the keystroke is tested, not just the typed
			// characters.
			Regex regex = new Regex(Constant.assifnIntegerPattern);
			TextBox textBox = (o as TextBox);

			// Marking the event handled rejects the keystroke. For example, typing "a" into "12"
			// at position 2 gives "12a", which is blocked if the pattern does not match it.
			e.Handled = !regex.IsMatch((textBox).Text.Insert((o as TextBox).SelectionStart, e.Text));
		}

		private void DataGrid_MouseDown(object sender, MouseButtonEventArgs e)
		{
			// The DataContext of the element under the mouse is the header text; a click on the
			// ALL header leaves the selected column unchanged.
			if (Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) != Constant.ALL)
			{
				// Maps the header text to the column key stored on the view model; any text not
				// listed falls back to SPL_SECURITY_CODE.
				PendingOrderClassicVM.GETInstance.selectedColoumnName = Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SECURITY_CODE ? Constant.SECURITY_CODE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_EXCHANGE ? Constant.COL_EXCHANGE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SHORT_NAME ? Constant.SPL_SECURITY_CODE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_MARKET_TYPE ? Constant.COL_MARKET_TYPE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_ON_BEHALF_OF ? Constant.ON_BEHALF_OF : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_BROKER ? Constant.BROKER : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SYMBOL ? Constant.SYMBOL : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_ORDER_STATE ? Constant.ORDER_STATE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_ORDER_DATE ? Constant.ORDER_DATE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_MOD_DATE ? Constant.MOD_DATE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SERIES ? Constant.SERIES : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_MOD_TIME ? Constant.MOD_TIME : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_ORDER_TIME ? Constant.COL_ORDER_TIME : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SOURCE ? Constant.COL_SOURCE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_ACCOUNT ? Constant.ACCOUNT : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_COM_CODE ? Constant.COL_COM_CODE : Convert.ToString(((FrameworkElement)e.MouseDevice.DirectlyOver).DataContext) == Constant.COL_SHORT_NAME ? Constant.SPL_SECURITY_CODE : Constant.SPL_SECURITY_CODE;
				// The pending count is reset whenever a new column is chosen.
				PendingOrderClassicVM.Pendingcount = 0;

			}
			// Any click on the grid clears the symbol search box.
			if (!string.IsNullOrEmpty(SymbolSearchTxt.Text))
				SymbolSearchTxt.Text = Constant.EMPTY;
		}

		private void DataGrid_KeyDown(object sender, KeyEventArgs e)
		{

			if (e.KeyboardDevice.Modifiers == ModifierKeys.None && e.Key == Key.Up)
			{
				int selectIndex = ((DataGrid)sender).SelectedIndex;
				int rowCount = TraceDataGrid.Items.Count;
				int SelectedItemListCount = ((CustomDataGrid)sender).SelectedItemsList.Count;
				// With several rows selected, selection collapses to the last item in
				// SelectedItemsList and then steps one row up.
				if (SelectedItemListCount > 1)
				{

					((DataGrid)sender).SelectedItem = ((CustomDataGrid)sender).SelectedItemsList[SelectedItemListCount - 1];
					((DataGrid)sender).SelectedIndex = ((DataGrid)sender).SelectedIndex < 0 ? 0 : ((DataGrid)sender).SelectedIndex - 1;
				}
				else
				{
					// With nothing selected, the remembered row is restored, clamped to the last
					// row. For example, 5 rows with PrevSelectedIndex 7 selects index 4.
					if (selectIndex == -1)
					{
						if (!(PrevSelectedIndex < rowCount))
						{
							((DataGrid)sender).SelectedIndex = rowCount - 1;
						}
						else { ((DataGrid)sender).SelectedIndex = PrevSelectedIndex; }
					}
					else if (selectIndex > 0) ((DataGrid)sender).SelectedIndex = selectIndex - 1;
				}
				// After a move the new index is remembered and the row scrolled into view, using
				// its container when one exists and the bound item otherwise.
				if (((DataGrid)sender).SelectedIndex != -1)
				{
					PrevSelectedIndex = ((DataGrid)sender).SelectedIndex;
					DataGridRow item = TraceDataGrid.ItemContainerGenerator.ContainerFromIndex(((DataGrid)sender).SelectedIndex) as DataGridRow;
					if (item == null)
						TraceDataGrid.ScrollIntoView(((DataGrid)sender).SelectedItem);
					else
						TraceDataGrid.ScrollIntoView(item.Item);
				}
				e.Handled = true;
			}
			else if (e.KeyboardDevice.Modifiers == ModifierKeys.None && e.Key == Key.Down)
			{
				// Down mirrors the Up branch: same restore rule when nothing is selected, but
				// stepping one row forward.
				int selectIndex = ((DataGrid)sender).SelectedIndex;
				int rowCount = TraceDataGrid.Items.Count;
				int SelectedItemListCount = ((CustomDataGrid)sender).SelectedItemsList.Count;
				if (SelectedItemListCount > 1)
				{
					((DataGrid)sender).SelectedItem = ((CustomDataGrid)sender).SelectedItemsList[SelectedItemListCount - 1];
					((DataGrid)sender).SelectedIndex = ((DataGrid)sender).SelectedIndex > rowCount - 1 ? rowCount - 1 : ((DataGrid)sender).SelectedIndex + 1;
				}
				else
				{
					if (selectIndex == -1)
					{
						if (!(PrevSelectedIndex < rowCount))
						{
							((DataGrid)sender).SelectedIndex = rowCount - 1;
						}
						else { ((DataGrid)sender).SelectedIndex = PrevSelectedIndex; }
					}
					else if (selectIndex < rowCount) ((DataGrid)sender).SelectedIndex = selectIndex + 1;

				}
				if (((DataGrid)sender).SelectedIndex != -1)
				{
					PrevSelectedIndex = ((DataGrid)sender).SelectedIndex;
					DataGridRow item = TraceDataGrid.ItemContainerGenerator.ContainerFromIndex(((DataGrid)sender).SelectedIndex) as DataGridRow;
					if (item == null)
						TraceDataGrid.ScrollIntoView(((DataGrid)sender).SelectedItem);
					else
						TraceDataGrid.ScrollIntoView(item.Item);
				}
				e.Handled = true;
			}
			else if (e.KeyboardDevice.Modifiers == ModifierKeys.None && (e.Key == Key.Home || e.Key == Key.End))
			{
				int selectIndex = ((DataGrid)sender).SelectedIndex;
				int rowCount = TraceDataGrid.Items.Count;
				int SelectedItemListCount = ((CustomDataGrid)sender).SelectedItemsList.Count;
				// Home and End jump to the first or last row, and do nothing on an empty grid.
				if (e.Key == Key.Home)
				{
					if (rowCount != 0)
					{
						((DataGrid)sender).SelectedIndex = 0;
					}
				}
				else if (e.Key == Key.End)
				{
					if (rowCount != 0)
					{
						((DataGrid)sender).SelectedIndex = rowCount - 1;
					}
				}
				if (((DataGrid)sender).SelectedIndex != -1)
				{
					PrevSelectedIndex = ((DataGrid)sender).SelectedIndex;
					DataGridRow item = TraceDataGrid.ItemContainerGenerator.ContainerFromIndex(((DataGrid)sender).SelectedIndex) as DataGridRow;
					if (item == null)
						TraceDataGrid.ScrollIntoView(((DataGrid)sender).SelectedItem);
					else
						TraceDataGrid.ScrollIntoView(item.Item);
				}
				e.Handled = true;
			}
			else if (e.KeyboardDevice.Modifiers == ModifierKeys.None && e.Key == Key.Space)
			{
				int selectIndex = ((DataGrid)sender).SelectedIndex;
				int rowCount = TraceDataGrid.Items.Count;
				// Space reselects the remembered row when nothing is selected, clamped as for Up
				// and Down; otherwise it keeps the current row.
				if (selectIndex == -1)
				{
					if (!(PrevSelectedIndex < rowCount))
					{
						((DataGrid)sender).SelectedIndex = rowCount - 1;
					}
					else { ((DataGrid)sender).SelectedIndex = PrevSelectedIndex; }
				}
				else
				{
					((DataGrid)sender).SelectedIndex = selectIndex;
					PrevSelectedIndex = selectIndex;
				}
				e.Handled = true;
			}
			else if (e.KeyboardDevice.Modifiers == ModifierKeys.Shift && e.Key == Key.Down)
			{
				int selectIndex = ((DataGrid)sender).SelectedIndex;
				int rowCount = TraceDataGrid.Items.Count;

				// Index of the next row below the current block. For example, SelectedIndex 2 with
				// 1 row selected gives 4, so Items[3] is added.
				int count = selectIndex + (((CustomDataGrid)sender).SelectedItems.Count + 1);
				// The range check makes Shift+Down do nothing once the block reaches the last row.
				if (count > 0 && !(count > TraceDataGrid.Items.Count))
				{
					((CustomDataGrid)sender).SelectedItems.Add(TraceDataGrid.Items[count - 1]);
					((CustomDataGrid)sender).ScrollIntoView(TraceDataGrid.Items[count - 1]);
				}
				e.Handled = true;
			}
			else if (e.KeyboardDevice.Modifiers == ModifierKeys.Shift && e.Key == Key.Up)
			{
				// Shift+Up is swallowed so the grid's built-in handling cannot change the
				// selection.
				e.Handled = true;
			}
		}

		private void Toggle_Button_MouseDown(object sender, MouseButtonEventArgs e)
		{
			// Removing then adding refreshes this window's entry in the open-windows registry.
			CommonFunctions.RemoveFromWindowsDict(this.Name);
			CommonFunctions.AddInWindowsDict(this);
		}

		private void Toggle_Button_LostFocus(object sender, RoutedEventArgs e)
		{
			// Leaving the toggle clears the view model's IgnoreTotQtyFocus flag.
			PendingOrderClassicVM.GETInstance.IgnoreTotQtyFocus = false;
		}

		private void Window_SourceInitialized(object sender, EventArgs e)
		{
			WindowExtensions.HideMinimizeAndMaximizeButtons(this);
		}

		private void Toggle_Button_Click(object sender, RoutedEventArgs e)
		{
			// The checked state gives the shorter 330 height and the unchecked state 450.
			if (Toggle_Button.IsChecked == true)
			{
				this.Height = 330;
			}
			else
			{
				this.Height = 450;
			}
		}
	}
}
