/*
 * Shows pending orders, with a new view model for each window instance. Closing is cancelled, so
 * the window is hidden instead. Its location is saved and its owner is re-enabled and activated
 * first.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Order;

/// <summary>
/// PendingOrder.xaml에 대한 상호 작용 논리
/// </summary>
public partial class PendingOrder : TitleBarHelperClass
{
  public PendingOrder()
  {
    InitializeComponent();
    DataContext = new PendingOrderVM();
    Owner = Application.Current.MainWindow;
  }
  protected override void OnClosing(CancelEventArgs e)
  {
    base.OnClosing(e);
    // The window is kept alive rather than destroyed.
    e.Cancel = true;
    CommonFunctions.SetWindowsLocation(this);

    // 부모 창 활성화
    if (Owner != null)
    {
      Owner.IsEnabled = true;
      Owner.Focus();
      Owner.Activate();
    }

    Hide();
  }
}
