/*
 * Code-behind for the trade ticker window, bound to TradeTickerVM.GetInstance and owned by the
 * main window. It can be dragged by mouse-down anywhere the handler is attached, and closing only
 * hides it so the instance is kept.
 */
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.TradeTicker;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.View.TradeTicker
{
    /// <summary>
    /// Interaction logic for TradeTicker.xaml
    /// </summary>
    public partial class TradeTicker : Window
    {
        public TradeTicker()
        {
            this.InitializeComponent();
            this.Owner = Application.Current.MainWindow;            
            this.DataContext = TradeTickerVM.GetInstance;
        }

        /// <summary>
        /// WPF's DragMove needs the left mouse button held down and throws
        /// InvalidOperationException otherwise.
        /// </summary>
        private void MouseDown(object sender, MouseButtonEventArgs e)
        {
            this.DragMove();
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            this.Hide();
        }
    }
}
