namespace 슥
{
    /// <summary>
    /// The broadcast mode chosen in the internet bolt settings (multicast or UDP), which the
    /// settings window shows the address of when it opens.
    /// </summary>
    internal static class InternetBoltSettingsMode
    {
        public static string BroadcastMode;
    }
}
