namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// Texts of LoginScreenVM's warnings, read through their one instance.
    /// </summary>
    public sealed class WarningMessage
    {
        public static readonly WarningMessage Instance = new WarningMessage();

        public string ControlPanel_CaptionWarning => "Control panel caption warning";
        public string FOMWarning => "FOM warning";
        public string FOMWarningMessage => "Not logged in to: {0}";
    }
}
