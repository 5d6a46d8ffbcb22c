/*
 * Request holding a single CNID string, with no other state or logic.
 */
namespace CommonFrontEnd.Model.BOWMessageStructure
{
    public class BowIndicesRequest
    {
        public string CNID { get; set; }
    }
}
