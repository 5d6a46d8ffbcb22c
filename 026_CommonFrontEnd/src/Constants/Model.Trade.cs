namespace CommonFrontEnd.Model.Trade
{
    /// <summary>
    /// Constants of ScripWisePositionModel.
    /// </summary>
    public static class LN
    {
        public static string s(string slot) => "LN" + slot;
    }
}
