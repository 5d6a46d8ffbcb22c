namespace CommonFrontEnd.Global
{
    public static partial class Global
    {
        /// <summary>
        /// The screens an order's reply is handed back to by its ScreenId (the time-based slicing
        /// window sends its slices with 19; the ATP popup's orders carry ATP_WindowId).
        /// </summary>
        public enum ScreenId
        {
            TimeBasedSlicing_WindowId = 19,
            ATP_WindowId = 20
        }
    }
}
