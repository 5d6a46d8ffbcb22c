namespace Constants
{
    /// <summary>
    /// The order constants that the main program's order entry panels read and the class does not
    /// hold. DefaultZero is the zero that a price or quantity box starts from; each other text is a
    /// placeholder made from its own name.
    /// </summary>
    public partial class OrderConstants
    {
        public static string DefaultZero = "0";
        public static string DefaultZeroOco = nameof(DefaultZeroOco);
        public static string DefaultTriggerPrice = nameof(DefaultTriggerPrice);
        public static string DerivativeVerbos = nameof(DerivativeVerbos);
        public static string OrderKindFlagYes = nameof(OrderKindFlagYes);
        public static string OrderKindFlagNo = nameof(OrderKindFlagNo);
        public static string OrderType_SLM = nameof(OrderType_SLM);
        public static string PARAMORDERDAY = nameof(PARAMORDERDAY);
        public static string PARAMORDERIOCREQ = nameof(PARAMORDERIOCREQ);
        public static string POR_SAVED = nameof(POR_SAVED);
    }
}
