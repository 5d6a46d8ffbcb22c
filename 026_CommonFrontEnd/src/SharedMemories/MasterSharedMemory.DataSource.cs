using System.Configuration;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        /// <summary>
        /// The connection options that follow the database path in the masters' connection string:
        /// app.config's DataSource setting, else SQLite version 3.
        /// </summary>
        private static string FindnSetConfigDataSource()
        {
            return ConfigurationManager.AppSettings["DataSource"] ?? ";Version=3;";
        }
    }
}
