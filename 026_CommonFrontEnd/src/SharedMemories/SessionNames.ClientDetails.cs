namespace CommonFrontEnd.Utility
{
    // The login session read under the name the option calculator uses.
    public class ClientDetails : SharedMemories.SIngletonClass
    {
    }
}
