/*
 * Keeps one processor object for database work: each of the three constructors stores only the
 * interface it is given, so the other two fields stay null on that instance. Callers pick the role
 * by the constructor they use, and ExecuteQuery takes a DbModel describing the statement.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using Finisar.SQLite;

namespace CommonFrontEnd.Global
{
    //This class is responsible for having functions
    //Connect, Disconnect from database and
    //Execute all SQL statements.

    internal class DbManager
    {
        /// <summary>
        /// Set only by the IQueryProcessor constructor and null on instances built for connecting
        /// or disconnecting.
        /// </summary>
        private CommonFrontEnd.Processor.IQueryProcessor iQueryProcessor;
        private CommonFrontEnd.Processor.IConnectHandler iConnectHandler;
        private CommonFrontEnd.Processor.IDisconnectHandler iDisconnectHandler;

        public DbManager(CommonFrontEnd.Processor.IQueryProcessor IQueryProcessor) {
            iQueryProcessor = IQueryProcessor;
        }
        /// <summary>
        /// Only iConnectHandler is assigned here, so this instance has no query processor or
        /// disconnect handler.
        /// </summary>
        public DbManager(CommonFrontEnd.Processor.IConnectHandler IConnectHandler) {
            iConnectHandler = IConnectHandler;
        }
        public DbManager(CommonFrontEnd.Processor.IDisconnectHandler IDisconnectHandler)
        {
            iDisconnectHandler = IDisconnectHandler;
        }

        public void ExecuteQuery(DbModel oDbModel)
        {

        }

    }
}
