/*
 * Declares twenty public static key strings, all prefixed f_OTM, each set by a call on a.b when
 * OrderTradeMessages is first used. The class has no count field, no methods and no instance
 * state.
 */
namespace Constants
{
    public class OrderTradeMessages
    {

        public static string f_OTMID = a.b.묤뭉();
        public static string f_OTMUSID = a.b.묤뭪();
        public static string f_OTMUSBackOfficeId = a.b.묤묃();
        public static string f_OTMExchangeId = a.b.묤묱();
        public static string f_OTMMarketId = a.b.묤뭱();
        public static string f_OTMSegmentId = a.b.묤뭬();
        public static string f_OTMBuySell = a.b.묤뭦();
        public static string f_OTMMessageType = a.b.묤뭃();
        public static string f_OTMMessage = a.b.묤묟();
        public static string f_OTMCreatedBy = a.b.묤뭏();
        public static string f_OTMCreatedByLoginId = a.b.묤묂();
        public static string f_OTMLastUpdatedBy = a.b.묤뭲();
        public static string f_OTMLastUpdatedByLoginId = a.b.묤뫿();
        public static string f_OTMField1 = a.b.묤뭈();
        public static string f_OTMField2 = a.b.묤묧();
        public static string f_OTMField3 = a.b.묤무();
        public static string f_OTMField4 = a.b.묤묷();
        public static string f_OTMRowState = a.b.묤뭕();
        /// <summary>
        /// The two timestamp keys come last, after the row-state key, whereas the other bean
        /// classes place their created and updated keys before the spare fields.
        /// </summary>
        public static string f_OTMCreatedAt = a.b.묤묭();
        public static string f_OTMLastUpdatedAt = a.b.묤뫽();


    }
}
