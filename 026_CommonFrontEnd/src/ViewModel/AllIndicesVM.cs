using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Windows;
using CommonFrontEnd.Model;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The all-indices window's state that the main window saves on exit and the touchline reads:
    /// the open window, the indices shown in its minimised list, the predefined indices watch names
    /// and the grid lines setting.
    /// </summary>
    public class AllIndicesVM : BaseViewModel
    {
        private static AllIndicesVM instance;

        public static AllIndicesVM GetInstance => instance ?? (instance = new AllIndicesVM());

        public static Window mWindow;

        public static ObservableCollection<AllIndicesWindow> ObjMinIndicesCollection = new ObservableCollection<AllIndicesWindow>();

        public static List<string> listIndices;

        public string GridLinesVisibility { get; set; }
    }
}
