/*
 * Request carrying only the USLoginId string, with no logic.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowListMarginPositionRequest
    {
        public string USLoginId { get; set; }
    }
}
