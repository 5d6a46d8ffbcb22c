using System.ComponentModel;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The view model of the order entry control: the segments it offers and the scrip chosen in it.
    /// </summary>
    public class OrderEntryUC_VM : BaseViewModel
    {
        public static BindingList<string> SegmentLst = new BindingList<string>();

        public static long SelectedScripCodeNew;
    }
}
