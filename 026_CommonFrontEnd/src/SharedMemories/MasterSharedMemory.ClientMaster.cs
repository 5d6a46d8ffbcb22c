namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// One client of the client master, as loaded from the client master files and the
        /// database.
        /// </summary>
        public class ClientMaster
        {
            public string ShortClientId { get; set; }

            public string CompleteClientId { get; set; }

            public string FirstName { get; set; }

            public string LastName { get; set; }

            public string ClientType { get; set; }

            public string ClientStatus { get; set; }

            public string EmailID { get; set; }

            public string MobileNumber { get; set; }

            public string CPCodeDerivative { get; set; }

            public string CPCodeCurrency { get; set; }

            public string CPCodeEquity { get; set; }

            public string CPCodeCommodity { get; set; }

            public string CPCodeEgr { get; set; }

            public string Mappedtraders { get; set; }

            public bool CircuitStatus { get; set; }

            /// <summary>Whether the client is blocked from placing orders.</summary>
            public bool IsBlocked { get; set; }

            // The client's codes under the names the order screens read them.
            public string FullLoginId => ShortClientId;

            public string ClientID => ShortClientId;

            public string SBOClientCode => CompleteClientId;
        }
    }
}
