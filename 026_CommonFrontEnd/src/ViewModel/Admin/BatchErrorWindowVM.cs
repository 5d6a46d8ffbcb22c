using System.Collections.ObjectModel;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.ViewModel.Admin
{
    /// <summary>
    /// The batch error window of a client master import: the number of lines read and the
    /// errors the import found (CommonFunctions.ErrorCollection).
    /// </summary>
    public class BatchErrorWindowVM : BaseViewModel
    {
        /// <summary>The number of lines the import read, failed ones included.</summary>
        public static int TotalCount;

        public int Total => TotalCount;

        public int ErrorCount => CommonFunctions.ErrorCollection.Count;

        public ObservableCollection<string> Errors => CommonFunctions.ErrorCollection;
    }
}
