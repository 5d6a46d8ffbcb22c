namespace CommonFrontEnd.Model.Profiling
{
    /// <summary>
    /// One client of the client master, as the client profiling screen shows it.
    /// </summary>
    public class ClientProfilingModel : CommonFrontEnd.ViewModel.BaseViewModel
    {
        public string ShortClientId { get; set; }

        public string CompleteClientId { get; set; }

        public string LoginId { get; set; }

        public string FirstName { get; set; }

        public string LastName { get; set; }

        public string ClientType { get; set; }

        public string ClientStatus { get; set; }

        public string MobileNumber { get; set; }

        public string EmailID { get; set; }

        public string CPCodeDerivative { get; set; }

        public string CPCodeCurrency { get; set; }

        public string CPCodeEquity { get; set; }

        public string CPCodeCommodity { get; set; }

        public string CPCodeEGR { get; set; }
    }
}
