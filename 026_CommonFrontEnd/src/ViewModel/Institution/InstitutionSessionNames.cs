namespace CommonFrontEnd.ViewModel.Institution
{
    // The login session (MarketWatch.Shared.SessionData) and the add/update/delete flag of the
    // split instruction being sent (SplitInstrcutionModelDeclaration.SplitAUD), read and written
    // by the institution screens under these names.

    public class EstablishConnection : SharedMemories.SIngletonClass
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }

    public class INSTSharedMemory : SharedMemories.SIngletonClass
    {
    }

    internal static class MySingleTon
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }

    internal static class SharedModels
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }
}

namespace 슥
{
    // The end-of-day flags and skip counters of SplitHelper; the split flag is the one above.
    internal class 슬 : SplitHelper
    {
        public static new string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }
}
