namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The texts of the basket order entry: its messages and captions, the keys it files its
    /// orders and slices under, the query of the baskets kept in the front end's database and the
    /// defaults of its order fields.
    /// </summary>
    public class ResourceHelper
    {
        public static ResourceHelper ObjHelper { get; } = new ResourceHelper();

        private ResourceHelper()
        {
        }

        // The baskets waiting in the front end's database; the caller adds the where clause and
        // the order by the acknowledgement time.
        public string strBasketOrder1 = "SELECT BasketID, fldATMIAckTimeStamp FROM BasketOrderRequest ";
        // Closes the query; also the caption of the client type question.
        public string strBasketOrder2 = string.Empty;
        public string strBasketIDText = "BasketID";

        // Keys: basket, scrip id and side of a basket order; partial message tag and scrip id of a
        // slice (the key MasterSharedMemory files the slice details under).
        public string strBsktOrderKey = "{0}_{1}_{2}";
        public string strBsktShSliceKey = "{0}_{1}";

        // Defaults of a basket order: a market order kept for the day, the protection percentage
        // as given, and the basket value used when its index has no value yet.
        public string strNormalOrdType = "G";
        public string strBskOrdType = "EOD";
        public string strMktProtect = "{0}";
        public string strBskVAlue = "100000";

        // The screen the basket's validations and price queries are made for.
        public string strTradeMsg = "Basket";

        public string strBskTitle = "Basket Order Entry";
        public string strBsktValueError1 = "Basket Value";
        public string strBasketMinumumTradeableValue = " is the minimum basket value that can be traded.";
        public string strBasketRequired = "Select a basket.";
        public string strNoBasket = "No basket is available.";
        public string strBaskInvalid = "Invalid basket.";
        public string strBasketInvalid = "Invalid basket.";
        public string strRequestInProgress = "Request in progress...";
        public string strLTPNotFetched = "The last traded price could not be fetched.";
        public string strOECreationFailed1 = "The basket orders could not be created.";
        public string strLightWarningContinueOrder = " Do you want to continue with the order?";
        public string ClientTypeChange = " Do you want to continue with this client type?";
        public string QueryExistsRetainMessage = " Do you want to continue?";
        public string strempty = string.Empty;
    }
}
