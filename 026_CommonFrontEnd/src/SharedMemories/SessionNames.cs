namespace CommonFrontEnd
{
    // The login session's state is kept once, in SharedMemories.SIngletonClass; the screens also
    // read it under these names (UtilityLoginDetails.GETInstance.MemberId, ...).

    public class UtilityLoginDetails : SharedMemories.SIngletonClass
    {
    }

    public class RoleInformationDetails : SharedMemories.SIngletonClass
    {
    }

    public class SharedVariables : SharedMemories.SIngletonClass
    {
    }
}
