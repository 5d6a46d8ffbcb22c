/*
 * Backs a pop-up window bound to the shared PopUpWindowVM instance, with its minimize and maximize
 * buttons removed once the native window exists.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.View.Order
{
	/// <summary>
	/// Interaction logic for PopUpWindow.xaml
	/// </summary>
	public partial class PopUpWindow : Window
	{
		public PopUpWindow()
		{

			InitializeComponent();
			DataContext = PopUpWindowVM.GetInstance;
			SourceInitialized += new EventHandler(Window_SourceInitialized);
		}
		protected override void OnClosing(CancelEventArgs e)
		{
			// Closing is cancelled and the window hidden instead, so the same instance can be
			// reshown; its owner is re-enabled first.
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

		private void Window_SourceInitialized(object sender, EventArgs e)
		{
			WindowExtensions.HideMinimizeAndMaximizeButtons(this);
		}
	}
}
