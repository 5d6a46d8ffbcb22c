using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Timers;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel.Touchline
{
    public partial class MarketWatchVM
    {
        // The rows of the touchline grid, read under these names too.
        private ObservableCollection<MarketWatchModel> touchlineRows => ObjTouchlineDataCollection;
        private ObservableCollection<MarketWatchModel> objTouchlineDataCollection => ObjTouchlineDataCollection;

        // The timer that ends a typed search, created by the constructors and restarted by the key handler.
        private static Timer timerForSearching;
        private static void OnTimerElapsed(object sender, ElapsedEventArgs e) => _OnTimedEvent(sender, e);

        // The rows in view, set on a scroll: the first row and the number of rows.
        private int firstVisibleRow;
        private int visibleRowCount;
        private int start { get { return firstVisibleRow; } set { firstVisibleRow = value; } }
        private int end { get { return visibleRowCount; } set { visibleRowCount = value; } }

        // The scrip insert window of the touchline.
        private readonly Window scripInsertWindow = new Window();

        // The folder of the saved market watch files.
        private static readonly DirectoryInfo marketWatchDirectory = new DirectoryInfo(Path.GetFullPath(Path.Combine(System.Environment.CurrentDirectory, CommonConstants.MARKETWATCHCONFIG)));

        public partial class TlineListData
        {
            // The codes and rows of the three slots, read under these names too.
            public int ScripCode => ScripCode0;
            public int Token => ScripCode0;
            public int Token1 => ScripCode1;
            public int Token2 => ScripCode2;
            public int Index0 => index0;
            public int Index1 => index1;
            public int Index2 => index2;
            // Set by no caller: entries differ by their code alone.
            public string Instrument { get; set; }
        }
    }
}
