/*
 * Abstract base supplying a uint MessageTag to EOrderNomralRequest, ETraderEndOfDownload and the
 * request types derived from EOrderNomralRequest.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public abstract class EorderBaseRequest
    {
        private uint _messageTag;
        public uint MessageTag
        {
            get
            {
                return _messageTag;
            }
            set
            {
                _messageTag = value;
            }
        }
    }
}
