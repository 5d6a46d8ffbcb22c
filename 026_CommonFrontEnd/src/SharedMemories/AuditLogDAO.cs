/*
 * Records one audit row per call in the settings database, on the connection numbered for the
 * touchline form. The AuditLog table is created if missing, then a row is inserted with the
 * invariant-formatted local time, the member and trader ids of SIngletonClass and the action text.
 * Failures are logged and the connection is always closed.
 */
using System;
using System.Data;
using System.Globalization;
using CommonFrontEnd.Common;
using Finisar.SQLite;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// The audit log of the settings database: one row per logged action of the logged-in user
    /// (when, member, trader, action).
    /// </summary>
    public static class AuditLogDAO
    {
        public static void UpdateAuditLogTable(string action)
        {
            try
            {
                DataAccessLayer dataAccessLayer = MasterSharedMemory.oDataAccessLayer;
                dataAccessLayer.OpenConnection((int)ProcessForDatabase.TouchlineForm);
                // Creating the table on every call lets the first action on a new database file be
                // logged with no separate setup.
                dataAccessLayer.ExecuteNonQuery((int)ProcessForDatabase.TouchlineForm, "CREATE TABLE IF NOT EXISTS AuditLog (LogTime TEXT, MemberId INTEGER, TraderId INTEGER, Action TEXT)", CommandType.Text);
                // A null value here is sent as DBNull, since DataAccessLayer copies each parameter
                // and swaps null for it.
                dataAccessLayer.ExecuteNonQuery((int)ProcessForDatabase.TouchlineForm, "INSERT INTO AuditLog (LogTime, MemberId, TraderId, Action) VALUES (@LogTime, @MemberId, @TraderId, @Action)", CommandType.Text, new[]
                {
                    new SQLiteParameter("@LogTime", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)),
                    new SQLiteParameter("@MemberId", SIngletonClass.GETInstance.MemberId),
                    new SQLiteParameter("@TraderId", SIngletonClass.GETInstance.TraderId),
                    new SQLiteParameter("@Action", action)
                });
            }
            catch (Exception ex)
            {
                // The error is logged instead of rethrown, so the caller carries on even when the
                // audit row was not written.
                ExceptionUtility.LogError(ex, -1, action);
            }
            finally
            {
                // CloseConnection returns quietly if this connection number was never made, so the
                // finally is harmless after an early failure.
                MasterSharedMemory.oDataAccessLayer.CloseConnection((int)ProcessForDatabase.TouchlineForm);
            }
        }
    }
}
