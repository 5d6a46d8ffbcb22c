namespace CommonFrontEnd.ViewModel
{
    // The view models of screens whose views only create them (no bindings or calls of theirs
    // name a member), and the news window's.

    /// <summary>
    /// The news window: the news items received, which the main window moves in from the news
    /// memory each time the window opens.
    /// </summary>
    public class NewsVM : BaseViewModel
    {
        public static System.Collections.ObjectModel.ObservableCollection<Model.NewsModel> ObjNewsCollection = new System.Collections.ObjectModel.ObservableCollection<Model.NewsModel>();

        /// <summary>The items, for the window's grid.</summary>
        public System.Collections.ObjectModel.ObservableCollection<Model.NewsModel> NewsCollection
        {
            get { return ObjNewsCollection; }
        }
    }

    public class ScripHelpVM : BaseViewModel
    {
    }
}

namespace CommonFrontEnd.ViewModel.Order
{
    public class PendingOrderVM : BaseViewModel
    {
    }
}

namespace CommonFrontEnd.ViewModel.Settings
{
    public class ProxySettingVM : BaseViewModel
    {
    }
}
