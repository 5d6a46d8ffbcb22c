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

    /// <summary>The window of the messages from the exchange and the broker.</summary>
    public class CommonMessagingWindow : Window
    {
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
    }
}
