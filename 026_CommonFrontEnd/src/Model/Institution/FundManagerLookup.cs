/*
 * A dealer identifier paired with its name for lookup lists. It is plain storage with no change
 * notification.
 */
namespace CommonFrontEnd.Model.Institution
{
    public class FundManagerLookup
    {
        private int _dealerIdentifier;
        private string _dealerName;

        public int DealerIdentifier
        {
            get => _dealerIdentifier;
            set => _dealerIdentifier = value;
        }
        public string DealerName
        {
            get => _dealerName;
            set => _dealerName = value;
        }
    }
}
