namespace UserSession
{
    // The institution memory reads the login session's state under this name
    // (SessionDetails.GETInstance.InstId, ...): it is kept once, in SIngletonClass.

    public class SessionDetails : CommonFrontEnd.SharedMemories.SIngletonClass
    {
    }
}

namespace Arrowhead
{
    // The memory manager stores the current settlement number in the login session under this
    // name (Instances.GETInstance.SettlementNo).

    public class Instances : CommonFrontEnd.SharedMemories.SIngletonClass
    {
    }
}
