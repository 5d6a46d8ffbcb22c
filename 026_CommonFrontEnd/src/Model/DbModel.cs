/*
 * Bundles what is needed to run one SQLite command: its text, its command type and its parameter
 * array.
 */
using System.Data;
using Finisar.SQLite;


namespace CommonFrontEnd.Model
{
    public class DbModel
    {
        public string CommandText { get; set; }
        public CommandType SqlCommandType { get; set; }
        public SQLiteParameter[] SqlParameter { get; set; }
    }
}
