namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// One line of the user's saved baskets file: the basket it belongs to and the line's order
    /// text.
    /// </summary>
    public class BasketFileData
    {
        public string key { get; set; }
        public string data { get; set; }
    }
}
