/*
 * Implements IDBProvider with no database behind it: connecting does nothing, opening reports
 * failure, closing reports success, and the connection and table list come back null. Only code in
 * the same assembly can create one.
 */
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace CommonFrontEnd.Utility.DBProvider
{
    public class UnknownDBProvider : Interfaces_Abstract.IDBProvider
    {
        internal UnknownDBProvider()
        {
        }
        #region Close the connection
        public bool CloseConnection()
        {
            return true;
        }
        #endregion
        #region Connect to Database
        public void ConnectTo(string pstrDataBasePathOrInstanceName, string pstrDataSource, string pstrDatabaseUserName = "", string pstrDatabasePassword = "")
        {
        }
        #endregion 
        #region IDBProvider1 Members
        public IDbConnection GetConnection
        {
            get { return null; }
        }
        #endregion
        #region Open Connection
        public bool OpenConnection()
        {
            // False tells callers that no connection can be opened.
            return false;
        }
        #endregion
        #region IDBProvider Members
        public List<string> GetListOfTables()
        {
            // Returns null rather than an empty list, so callers must check before iterating.
            return null;
        }
        #endregion
        #region IDBProvider Members
        public string IsNull
        {
            get
            {
                // Returns a fixed description instead of a SQL null expression.
                return "Connection object is Null";
            }
        }
        #endregion
    }
}
