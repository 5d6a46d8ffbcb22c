namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The enumerations of the front end, grouped by area.
    /// </summary>
    public static class Enumerations
    {
        public static class Order
        {
        }
    }
}
