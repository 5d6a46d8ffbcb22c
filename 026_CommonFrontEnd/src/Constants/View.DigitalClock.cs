/*
 * Lock-screen texts kept as constants under widget.system. The prefix and separator carry their
 * own spaces, so LockInfoPrefix + "A" + LockInfoSeparator + "B" reads "Lock info A - B".
 */
namespace CommonFrontEnd.View.DigitalClock
{
    /// <summary>
    /// Texts of CustomLockScreen.
    /// </summary>
    public static class widget
    {
        public static class system
        {
            public const string LockInfoPrefix = "Lock info ";
            public const string LockInfoSeparator = " - ";
            public const string WrongPasswordMessage = "Wrong password message";
            public const string WrongPasswordCaption = "Wrong password caption";
        }
    }
}
