using System.Threading;

namespace DirectController
{
    /// <summary>
    /// DirectController.exe: starts the relay and keeps the process alive; it is stopped by
    /// ending the process.
    /// </summary>
    static class Program
    {
        static void Main()
        {
            new ZALVITROStartup().StartProcess();
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
