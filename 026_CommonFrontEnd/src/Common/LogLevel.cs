namespace CommonFrontEnd
{
    /// <summary>
    /// The levels the error log and the order log setting name (the order log is on at Debug).
    /// </summary>
    public enum LogLevel
    {
        Debug,
        Error,
        Critical
    }
}
