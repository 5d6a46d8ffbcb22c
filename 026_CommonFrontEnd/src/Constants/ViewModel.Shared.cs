/*
 * Two related keys, each equal to its member name and inlined wherever it is used.
 */
namespace CommonFrontEnd.ViewModel.Shared
{
    /// <summary>
    /// Constants of ErrorWindowVM.
    /// </summary>
    public static class BLTicket
    {
        public const string scripBlockFlag = "scripBlockFlag";
        public const string scripBlock = "scripBlock";
    }
}
