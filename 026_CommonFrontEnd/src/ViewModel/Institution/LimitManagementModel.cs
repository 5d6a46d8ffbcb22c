namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>
    /// The broker limits sent by the limit management screen.
    /// </summary>
    public class LimitManagementModel
    {
        public int DailyInstBroker { get; set; }

        public int DailyNonInstBroker { get; set; }

        public int DefaultInstBroker { get; set; }

        public int DefaultNonInstBroker { get; set; }
    }
}
