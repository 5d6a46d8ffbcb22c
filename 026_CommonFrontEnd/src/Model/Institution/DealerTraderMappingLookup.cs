/*
 * Two plain lookup records for dealer–trader mappings, one keyed by dealer and one keyed by
 * trader. Ids are kept as strings, and neither record raises change notifications.
 */
namespace CommonFrontEnd.Model.Institution
{
    public class DealerTraderMappingLookup
    {
        private string _dealerId;
        private string _mappedTraderId;

        public string DealerId
        {
            get => _dealerId;
            set => _dealerId = value;
        }

        public string MappedTraderId
        {
            get => _mappedTraderId;
            set => _mappedTraderId = value;
        }
    }

    /// <summary>
    /// The mirror of DealerTraderMappingLookup, with the key and the mapped id swapped.
    /// </summary>
    public class TraderDealerMappingLookup
    {
        private string _traderId;
        private string _mappedDealerId;

        public string TraderId
        {
            get => _traderId;
            set => _traderId = value;
        }

        public string MappedDealerId
        {
            get => _mappedDealerId;
            set => _mappedDealerId = value;
        }
    }
}
