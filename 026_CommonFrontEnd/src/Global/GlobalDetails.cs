using CommonFrontEnd.ViewModel.PersonalDownload;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// Values of the terminal that the main window saves on close.
    /// </summary>
    public static class GlobalDetails
    {
        /// <summary>The admin trade (AD2TR) format chosen for the terminal: 0 the old one, 1 the new one.</summary>
        public static int TWSFlag => PersonalSettingVM.AD2TRForamtSelectedIndex;
    }
}
