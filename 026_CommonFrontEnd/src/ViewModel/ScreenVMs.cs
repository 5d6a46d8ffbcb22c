namespace CommonFrontEnd.ViewModel
{
    // The view models of screens whose views only create them (no bindings or calls of theirs
    // name a member).

    public class NewsVM : BaseViewModel
    {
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
