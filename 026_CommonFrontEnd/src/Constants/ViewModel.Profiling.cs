/*
 * Holds three popup texts about profile names. Each is a const string inlined into its callers at
 * build time.
 */
namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// Texts and keys of FileNameVM.
    /// </summary>
    public static class AllMessagePopUps
    {
        public const string WARNING_PROFILE_NAME_EMPTY = "Warning profile NAME empty";
        public const string INFO_PNL_GENERIC = "INFO PNL generic";
        public const string WARNING_PROFILE_NAME_INVALID = "Warning profile NAME invalid";
    }
}
