/*
 * Carries one parent instruction as plain auto-properties: nothing here validates, converts or
 * raises change events, so every value stays exactly as assigned.
 */
namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// One parent instruction read from an instruction batch file.
    /// </summary>
    public class ParentBatchModel
    {
        public string FundManagerName { get; set; }

        public string FundManagerInternalID { get; set; }

        public long FundManagerID { get; set; }

        public long DealerID { get; set; }

        public string DealerName { get; set; }

        public string DealerInternalID { get; set; }

        public string AUDFlag { get; set; }

        public string UserInstID { get; set; }

        public string INSINCode { get; set; }

        public string BuySell { get; set; }

        public string ScripID { get; set; }

        public long Quantity { get; set; }

        /// <summary>
        /// PriceCondition is plain text and is not tied to the PriceConditionType enum, so a value
        /// other than CAP, MTL, LTM or AVG is kept as given.
        /// </summary>
        public string PriceCondition { get; set; }

        public string ConditionPrice { get; set; }

        public string BrokerRemarks { get; set; }

        public string InternalRemarks { get; set; }

        public string Account { get; set; }

        public bool IsClone { get; set; }
    }
}
