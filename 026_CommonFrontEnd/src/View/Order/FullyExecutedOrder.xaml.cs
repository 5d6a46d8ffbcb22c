/*
 * Shows the fully executed orders list with a fresh FullyExecutedOrderVM per window instance.
 * Closing is cancelled and replaced by hiding once control is handed back to the owner. A mouse
 * handler re-registers the window in the shared window dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Windows;
using System.Windows.Input;

namespace CommonFrontEnd.View.Order
{
	/// <summary>
	/// Interaction logic for FullyExecutedOrderWindow.xaml
	/// </summary>
	public partial class FullyExecutedOrder : TitleBarHelperClass
	{
		public FullyExecutedOrder()
		{
			InitializeComponent();
			this.DataContext = new FullyExecutedOrderVM();
			SourceInitialized += new System.EventHandler(this.FullyExecutedOrder_SourceInitialized);
		}

		protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
		{
			base.OnClosing(e);
			e.Cancel = true;
			CommonFunctions.SetWindowsLocation(this);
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
		private void Self_MouseExecute(object sender, MouseButtonEventArgs e)
		{
			// Removing first means the add below starts from no entry under this window's Name.
			CommonFunctions.RemoveFromWindowsDict(this.Name);
			CommonFunctions.AddInWindowsDict(this);
		}

		private void FullyExecutedOrder_SourceInitialized(object sender, EventArgs e)
		{
			this.HookWindowProcedure();
		}
	}
}
