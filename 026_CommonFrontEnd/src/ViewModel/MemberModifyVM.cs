namespace CommonFrontEnd
{
    /// <summary>
    /// View models of the member's settings pages.
    /// </summary>
    public static class MemberModifyVM
    {
        /// <summary>
        /// Data context of the function keys page of the settings window (View.Modify.FunctionKeys),
        /// which lists the keys in its own fixed texts: each page gets its own instance and binds
        /// no state of it.
        /// </summary>
        public class 키코드 : ViewModel.BaseViewModel
        {
        }
    }
}
