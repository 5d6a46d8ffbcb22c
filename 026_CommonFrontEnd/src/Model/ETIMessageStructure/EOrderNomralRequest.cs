/*
 * Order request that adds hour, minute, second and a filler string to EorderBaseRequest.
 * EOrderRetRequest, EOrderStopLossRequest, EOrderRetStopLossRequest and
 * ETradeEnhancementQueryRequest inherit these members unchanged.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOrderNomralRequest : EorderBaseRequest
    {
        /// <summary>
        /// Time parts are strings, so values are stored without range or format checks, and any
        /// part left unset stays null.
        /// </summary>
        private string _hour;
        public string Hour
        {
            get
            {
                return _hour;
            }
            set
            {
                _hour = value;
            }
        }

        private string _minute;
        public string Minute
        {
            get
            {
                return _minute;
            }
            set
            {
                _minute = value;
            }
        }

        private string _second;
        public string Second
        {
            get
            {
                return _second;
            }
            set
            {
                _second = value;
            }
        }

        private string _filler;
        public string Filler
        {
            get
            {
                return _filler;
            }
            set
            {
                _filler = value;
            }
        }
    }
}
