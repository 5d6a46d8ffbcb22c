namespace CommonFrontEnd.ViewModel.Alerts
{
    /// <summary>
    /// Constants of AlertDetailsVM.
    /// </summary>
    public static class ColumnHeaders
    {
        public const string Alert = "Alert";
    }

    /// <summary>
    /// The TransformationMessageType values that AlertCatcherVM uses.
    /// </summary>
    public enum TransformationMessageType
    {
        AlertCatcher,
        ANGELMASTER_DB,
        USER_DB
    }
}
