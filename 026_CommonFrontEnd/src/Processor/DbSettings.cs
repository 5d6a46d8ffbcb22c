using System.Data.SQLite;
using static CommonFrontEnd.Logger;

namespace CommonFrontEnd.Processor
{
    /// <summary>
    /// Adds no members beyond what IQueryProcessor declares.
    /// </summary>
    public class DbSettings : IQueryProcessor
    {
    }
}
