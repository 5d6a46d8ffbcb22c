/*
 * Implements IQueryProcessor, so it can be passed to DbManager's query constructor.
 */
using Finisar.SQLite;

namespace CommonFrontEnd.Processor
{
    public class DbSettings : IQueryProcessor
    {
    }
}
