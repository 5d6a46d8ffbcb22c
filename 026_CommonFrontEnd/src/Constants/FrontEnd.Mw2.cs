namespace CommonFrontEnd
{
    public static partial class Status
    {
        /// <summary>A client entitlement's status for a status byte the client master file does not name.</summary>
        public const string BLANK = "";
    }
}
