namespace CommonFrontEnd.Global
{
    // The login session's state is kept once, in MarketWatch.Shared.SessionData (SIngletonClass);
    // the screens also read it under these names (UtilityLoginDetails.GETInstance.MemberId, ...).

    public class UtilityLoginDetails : SharedMemories.SIngletonClass
    {
    }
}

namespace CommonFrontEnd
{
    public class RoleInformationDetails : SharedMemories.SIngletonClass
    {
    }

    public class GlobalMemoryBlocks : SharedMemories.SIngletonClass
    {
    }

    public partial class CommonData : SharedMemories.SIngletonClass
    {
    }

    public partial class MWConstants : SharedMemories.SIngletonClass
    {
    }

    public class SharedVariables : SharedMemories.SIngletonClass
    {
        /// <summary>The add, update, delete and insert flags of an instruction.</summary>
        public static class AUD
        {
            public const string A = "A";
            public const string U = "U";
            public const string D = "D";
            public const string I = "I";
        }

        public static new class Role
        {
            public const string SALESPERSON = "SalesPerson";
        }
    }
}

namespace CommonFrontEnd.ViewModel
{
    public partial class CommonVariables : SharedMemories.SIngletonClass
    {
    }
}
