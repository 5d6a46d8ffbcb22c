namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Writes the exceptions caught by the front end to its error log.
    /// </summary>
    public static class ExceptionUtility
    {
    }
}
