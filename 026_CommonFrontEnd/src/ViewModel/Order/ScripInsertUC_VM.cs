using System;
using System.ComponentModel;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The view model of the scrip insert control: the segments it offers, whether it inserts into
    /// the touchline, and the scrip code changes it hands on to the touchline and best five windows.
    /// </summary>
    public class ScripInsertUC_VM : BaseViewModel
    {
        public static BindingList<string> SegmentLst = new BindingList<string>();

        public static bool TouchLineInsert;

        public static Action<long> ChangeScripCode;

        public static Action<long> OnScripAddTouchLine;

        public static Action<long> OnScripIDOrCodeChange;
    }
}
