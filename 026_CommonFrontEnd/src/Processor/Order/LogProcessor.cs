/*
 * Writes one row per call to the OrderDownloadLog table through one shared DataAccessLayer, and
 * creates the table the first time it is used. A null order writes nothing. Any exception inside
 * the try, the lock included, goes to ExceptionUtility.LogError and is not rethrown, so the caller
 * carries on as if the row were written.
 */
using System;
using System.Data;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using Finisar.SQLite;

namespace CommonFrontEnd.Processor.Order
{
    /// <summary>
    /// Records in the front end's database (table OrderDownloadLog) what the personal download
    /// did with an order that was not entered online: its key, id, scrip and the action taken.
    /// </summary>
    internal static class LogProcessor
    {
        /// <summary>
        /// One instance for every caller; the lock below lets only one thread use it at a time.
        /// </summary>
        private static readonly DataAccessLayer database = new DataAccessLayer();
        /// <summary>
        /// The connection selector passed to every DataAccessLayer call, so the create, the insert
        /// and the close all work on the same connection.
        /// </summary>
        private const int LogConnection = 0;

        public static void LogExceptionToDB(OrderModel order, string message)
        {
            if (order == null)
                return;
            try
            {
                lock (database)
                {
                    // Runs on every call, not once: IF NOT EXISTS makes it do nothing once the
                    // table is there.
                    database.ExecuteNonQuery(LogConnection, "CREATE TABLE IF NOT EXISTS OrderDownloadLog (LogTime TEXT, OrderKey TEXT, OrderId TEXT, ScripCode INTEGER, Message TEXT)", CommandType.Text);
                    database.ExecuteNonQuery(LogConnection, "INSERT INTO OrderDownloadLog (LogTime, OrderKey, OrderId, ScripCode, Message) VALUES (@LogTime, @OrderKey, @OrderId, @ScripCode, @Message)", CommandType.Text, new[]
                    {
                        new SQLiteParameter("@LogTime", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")),
                        new SQLiteParameter("@OrderKey", order.OrderKey),
                        new SQLiteParameter("@OrderId", order.OrderId),
                        new SQLiteParameter("@ScripCode", order.ScripCode),
                        new SQLiteParameter("@Message", message)
                    });
                    // Closed inside the lock after each row, so the next caller starts with the
                    // connection closed again.
                    database.CloseConnection(LogConnection);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
