namespace CommonFrontEnd.View
{
    /// <summary>
    /// The captions of the back-office (BOW) notices shown from the trade limit screen.
    /// </summary>
    public static class BowNotice
    {
        public static class BowLabel
        {
            public const string Warning = "Warning";
        }
    }
}
