using Infrastructure;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Keeps a record, in the program's log, of a question put to the user in a pop-up: where it
    /// came from, its caption and its text.
    /// </summary>
    public static class WindowCaptureHelper
    {
        public static void WindowCaptureHelperInterface(string message, string caption, string source)
        {
            Logger.WriteLog(source + ": " + caption + ": " + message);
        }
    }
}
