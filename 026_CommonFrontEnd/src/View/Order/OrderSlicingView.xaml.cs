/*
 * Hosts the order slicing window, which is bound to a shared view model instance and owned by the
 * main window. Closing is cancelled, so the window is only hidden. Before hiding, it saves its
 * location, re-enables its owner and drops out of the window dictionary. It then closes and
 * removes any open settings window and finally returns focus to the main window.
 */
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;

namespace CommonFrontEnd.View.Order
{
  public partial class OrderSlicingView : Window
  {
    #region Constructor 생성자

    public OrderSlicingView()
    {
      InitializeComponent();
      // GetInstance hands back one shared view model, so its state survives hiding and showing
      // this window.
      DataContext = OrderSlicingViewModel.GetInstance;
      Owner = Application.Current.MainWindow;

      // SourceInitialized fires once the native window handle exists, which is when the maximized
      // bounds can be applied.
      SourceInitialized += (_, _) => this.SetMaximizedBounds();
    }
    #endregion

    #region 오버라이딩 메서드

    /// <summary> 창이 닫힐 때 </summary>
    protected override void OnClosing(CancelEventArgs e)
    {
      base.OnClosing(e);
      // Cancelling keeps this window object alive for reuse.
      e.Cancel = true;
      CommonFunctions.SetWindowsLocation(this);

      // 부모 창 활성화
      if (Owner != null)
      {
        Owner.IsEnabled = true;
        Owner.Focus();
        Owner.Activate();
      }
      //부모창
      CommonFunctions.RemoveFromWindowsDict(Name);
      CommonFunctions.SetWindowsLocation(this);
      Hide();

      //자식창
      var childWindow = Application.Current.Windows.OfType<OrderSlicingSettingView>().FirstOrDefault();
      childWindow?.Close();
      //부모창만 들어가게
      CommonFunctions.SetWindowsLocation(childWindow);
      CommonFunctions.RemoveFromWindowsDict(childWindow?.Name);
      childWindow?.Hide();

      // Runs last, after both windows are hidden, so focus ends on the main window.
      MainWindowVM.FocusOnMainWindow(); //메인 창 포커스
    }
    #endregion

    #region 이벤트 메서드

    /// <summary> 마우스 좌클릭을 떼었을 때 </summary>
    private void OrderSlicingView_MouseLeftButtonUp(object _, MouseButtonEventArgs e)
    {
      // 윈도우 리스트에서 제거
      CommonFunctions.RemoveFromWindowsDict(Name);

      // 윈도우 리스트에 저장
      CommonFunctions.AddInWindowsDict(this);
    }
    #endregion
  }
}
