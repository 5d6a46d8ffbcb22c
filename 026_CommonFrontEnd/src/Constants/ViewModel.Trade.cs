/*
 * Groups fixed strings by the class that uses them. MWGlobalization holds two compile-time message
 * texts. UPConstants pairs a constant key with a method whose text is returned at run time rather
 * than copied into callers.
 */
namespace CommonFrontEnd.ViewModel.Trade
{
    /// <summary>
    /// Constants of PersonalDownloadSettingVM.
    /// </summary>
    public static class MWGlobalization
    {
        public const string PersonalDownloadFileSuccessSave = "Personal download file success save";
        public const string CouldNotWriteFile = "Could not write file";
    }

    /// <summary>
    /// Constants of GroupWiseLimitsVM.
    /// </summary>
    public static class UPConstants
    {
        public static string SJ_LoadActiveGrid() => "SJ load active grid";
        public const string UPSegment = "UPSegment";
    }
}
