/*
 * Pairs a dealer identifier with a mapped trader identifier and carries an IsDeleted flag. It is a
 * plain data holder with no logic or change notification.
 */
namespace CommonFrontEnd.Model.Institution
{
    public class DummyMappedTradesClass
    {
        private int _dealerIdentifier;
        private int _mappedTraderIdentifier;
        private bool _isDeleted;

        public int DealerIdentifier
        {
            get => _dealerIdentifier;
            set => _dealerIdentifier = value;
        }

        public int MappedTraderIdentifier
        {
            get => _mappedTraderIdentifier;
            set => _mappedTraderIdentifier = value;
        }

        /// <summary>
        /// IsDeleted is a plain flag, and no code in this class acts on it.
        /// </summary>
        public bool IsDeleted
        {
            get => _isDeleted;
            set => _isDeleted = value;
        }
    }
}
