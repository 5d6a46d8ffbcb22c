/*
 * Implements IQueryProcessor, so it can be passed to DbManager's query constructor.
 */
namespace CommonFrontEnd.Processor
{
    public class DbTransactions : IQueryProcessor
    {
    }
}
