namespace CommonFrontEnd
{
    // More names under which the main window, the processors, the personal download screens and the net
    // position memory read the login session's state (STATIC.GETInstance.NewRole, LoginDetails.GETInstance.Role,
    // ...): it is kept once, in SIngletonClass.

    public class STATIC : SharedMemories.SIngletonClass
    {
    }

    public class SettingsSharedMemory2 : SharedMemories.SIngletonClass
    {
    }

    public class LoginDetails : SharedMemories.SIngletonClass
    {
    }
}

namespace UTP
{
    public class Printers : CommonFrontEnd.SharedMemories.SIngletonClass
    {
    }
}
