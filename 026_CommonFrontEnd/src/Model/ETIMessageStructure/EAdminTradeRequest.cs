/*
 * Request that extends EBaseTradeRequest with hour, minute and second, each held as its own
 * string.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EAdminTradeRequest : EBaseTradeRequest
    {
        /// <summary>
        /// Each time part is a string, so nothing checks range or format. "25" or "" is stored as
        /// readily as "09", and unset parts stay null.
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
    }
}
