using System.Windows;
using System.Windows.Threading;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View
{
    /// <summary>The indices window that the main menu opens.</summary>
    public class All_Indices : Window
    {
    }

    /// <summary>The index details window that the main menu opens.</summary>
    public class IndexDetails : Window
    {
    }

    /// <summary>The window of the messages from the exchange and the broker, newest first.</summary>
    public class CommonMessagingWindow : Window
    {
        public CommonMessagingWindow()
        {
            System.Windows.Controls.DataGrid messages = new System.Windows.Controls.DataGrid { IsReadOnly = true, ItemsSource = MainWindowVM.CommonMessages };
            Content = messages;
        }
    }

    /// <summary>The back-office (BOW) settings window that the main menu opens.</summary>
    public class BowSettings : Window
    {
    }

    /// <summary>The hourly statistics: its rows and the period chosen (HourlyStatisticsVM).</summary>
    public class HourlyStatistics : Window
    {
        public HourlyStatistics()
        {
            DataContext = new HourlyStatisticsVM();
            System.Windows.Controls.DockPanel panel = new System.Windows.Controls.DockPanel();
            System.Windows.Controls.TextBox period = new System.Windows.Controls.TextBox();
            period.SetBinding(System.Windows.Controls.TextBox.TextProperty, new System.Windows.Data.Binding("Period"));
            System.Windows.Controls.DockPanel.SetDock(period, System.Windows.Controls.Dock.Top);
            panel.Children.Add(period);
            System.Windows.Controls.DataGrid rows = new System.Windows.Controls.DataGrid { IsReadOnly = true };
            rows.SetBinding(System.Windows.Controls.ItemsControl.ItemsSourceProperty, new System.Windows.Data.Binding("StatisticsCollection"));
            panel.Children.Add(rows);
            Content = panel;
        }
    }

    /// <summary>The market reports (MarketReportsVM).</summary>
    public class MarketReports : Window
    {
        public MarketReports()
        {
            DataContext = new MarketReportsVM();
        }
    }

    public partial class MainWindow
    {
        /// <summary>The dispatcher of the main window's thread, for work that must run there.</summary>
        public static Dispatcher MainDispatcher => Application.Current.Dispatcher;
    }
}

namespace CommonFrontEnd.View.Order
{
    /// <summary>The errors of a batch (client master import) shown to the user.</summary>
    public class BatchErrorWindow : Window
    {
        public BatchErrorWindow()
        {
            DataContext = new ViewModel.Admin.BatchErrorWindowVM();
            System.Windows.Controls.DockPanel panel = new System.Windows.Controls.DockPanel();
            System.Windows.Controls.TextBlock total = new System.Windows.Controls.TextBlock();
            total.SetBinding(System.Windows.Controls.TextBlock.TextProperty, new System.Windows.Data.Binding("Total"));
            System.Windows.Controls.DockPanel.SetDock(total, System.Windows.Controls.Dock.Top);
            panel.Children.Add(total);
            System.Windows.Controls.ListBox errors = new System.Windows.Controls.ListBox();
            errors.SetBinding(System.Windows.Controls.ItemsControl.ItemsSourceProperty, new System.Windows.Data.Binding("Errors"));
            panel.Children.Add(errors);
            Content = panel;
        }
    }
}
