using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Service;
using CommonFrontEnd.ViewModel.Touchline;
using Utilities.UtilitiesHelper;

namespace CommonFrontEnd.View.Touchline
{
    /// <summary>
    /// The touchline market watch: a grid of MarketWatchVM's rows. 001 hosts it in its market
    /// watch form; the rows of the form's reply come through the touchline queue.
    /// </summary>
    public partial class MarketWatch : UserControl
    {
        /// <summary>The WPF application of the host; a WinForms host has none of its own.</summary>
        public static Application mainApplication;

        public MarketWatchVM objMKtWatchVM;

        public UtilityConnParameters ConnParams { get; }

        public int MarketWatchId { get; }

        public MarketWatch(string header, UtilityConnParameters connParams)
        {
            mainApplication = Application.Current ?? new Application { ShutdownMode = ShutdownMode.OnExplicitShutdown };
            InitializeComponent();
            ConnParams = connParams;
            objMKtWatchVM = new MarketWatchVM(header);
            objMKtWatchVM.MWdatagrid = dataGridViewInVM;
            DataContext = objMKtWatchVM;
            MessageControlServiceProvider.GetInstance().Touchline = e => Dispatcher.Invoke(() => AddRowToMW(e.MessageString));
        }

        /// <summary>The front end's own touchline: the watch the settings name, with no connection of a host.</summary>
        public MarketWatch() : this(null, null)
        {
        }

        /// <summary>A saved market watch (its id) opened with the scrips to add.</summary>
        public MarketWatch(string header, UtilityConnParameters connParams, int mwId, string[] scrips) : this(header, connParams)
        {
            MarketWatchId = mwId;
            if (scrips != null)
                foreach (string scrip in scrips)
                    AddRowToMW(scrip);
        }

        public DataGrid dataGridViewInVM => MWdatagrid;

        /// <summary>The highest row number in the window; rows are numbered from 0.</summary>
        public int GetMaxFoundRowNumber => objMKtWatchVM.ObjTouchlineDataCollection == null ? -1 : objMKtWatchVM.ObjTouchlineDataCollection.Count - 1;

        public void AddRowToMW(string pstrMessage) => objMKtWatchVM.AddNewScrip(pstrMessage);

        public void AddRowToMW(string pstrMessage, int legcount) => objMKtWatchVM.AddNewScrip(pstrMessage, legcount);

        /// <summary>
        /// A watch chosen in the watch box opens it in a tab of its own (the user-defined watch's
        /// command, which takes the grid and the tab control), unless the view model is resetting
        /// the box while another kind of watch opens (or choosing the watch it starts with).
        /// </summary>
        private void cb_watchlist_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (objMKtWatchVM != null && objMKtWatchVM.UserDefined_Flag)
                objMKtWatchVM.SelectionChanged_UserDefined.Execute(System.Tuple.Create<object, object>(MWdatagrid, tabWatches));
        }

        /// <summary>The tab chosen fills the grid with its watch's scrips.</summary>
        private void tabWatches_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (e.OriginalSource == tabWatches)
                objMKtWatchVM.TabSelectionChanged_Event.Execute(System.Tuple.Create<object, object>(MWdatagrid, tabWatches));
        }

        private void DataGrid_ScrollChanged(object sender, ScrollChangedEventArgs e) => objMKtWatchVM.DataGrid_ScrollChanged(sender, e);
        private void DataGrid_PreviewKeyDown(object sender, System.Windows.Input.KeyEventArgs e) => objMKtWatchVM.DataGrid_PreviewPageUpDown(sender, e);
        private void DataGrid_Sorting(object sender, DataGridSortingEventArgs e) => objMKtWatchVM.DataGrid_Sorting(sender, e);
        private void DataGrid_MouseMove(object sender, System.Windows.Input.MouseEventArgs e) => objMKtWatchVM.DataGrid_MouseMove(sender, e);
        private void DataGrid_DragEnter(object sender, DragEventArgs e) => objMKtWatchVM.DataGrid_DragEnter(sender, e);
        private void DataGrid_DragLeave(object sender, DragEventArgs e) => objMKtWatchVM.DataGrid_DragLeave(sender, e);
        private void DataGrid_DragOver(object sender, DragEventArgs e) => objMKtWatchVM.DataGrid_DragOver(sender, e);
    }
}
