using Finisar.SQLite;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Connection to the front end's SQLite database, Settings.sqlite in the working folder. The
    /// callers number their connections (0 for the defaults, 1 for the user's data, or the number
    /// of a process); each number has its own connection to the file, opened and closed by them.
    /// </summary>
    public class DataAccessLayer
    {
        private readonly Dictionary<int, SQLiteConnection> connections = new Dictionary<int, SQLiteConnection>();

        public static string DatabasePath
        {
            get { return Path.GetFullPath(Path.Combine(Environment.CurrentDirectory, "Settings.sqlite")); }
        }

        /// <summary>
        /// Makes the connection of this number; the file is created when it does not exist yet.
        /// </summary>
        public void Connect(int connection)
        {
            lock (connections)
            {
                if (!connections.ContainsKey(connection))
                    connections[connection] = new SQLiteConnection("Data Source=" + DatabasePath + ";Version=3;New=" + (!File.Exists(DatabasePath)) + ";Compress=True;");
            }
        }

        public void OpenConnection(int connection)
        {
            Connect(connection);
            SQLiteConnection con = connections[connection];
            if (con.State == ConnectionState.Open)
                return;
            con.Open();
            // The grids' column profiles (ColumnProfilingVM) live in this table.
            using (SQLiteCommand create = new SQLiteCommand("CREATE TABLE IF NOT EXISTS ColumnProfile (ScreenName TEXT, ColumnName TEXT, ProfileName TEXT, ColPriority INTEGER, DefaultProfile INTEGER, Width TEXT)", con))
                create.ExecuteNonQuery();
        }

        public void CloseConnection(int connection)
        {
            SQLiteConnection con;
            lock (connections)
            {
                if (!connections.TryGetValue(connection, out con))
                    return;
            }
            if (con.State != ConnectionState.Closed)
                con.Close();
        }

        /// <summary>
        /// Runs a query on the connection of this number (opened if it is not) and returns its
        /// reader; the caller reads it and closes the connection.
        /// </summary>
        public SQLiteDataReader ExecuteDataReader(int connection, string commandText, CommandType commandType, SQLiteParameter[] parameters = null)
        {
            return Command(connection, commandText, commandType, parameters).ExecuteReader();
        }

        /// <summary>
        /// Runs a statement on the connection of this number and returns the rows it changed.
        /// </summary>
        public int ExecuteNonQuery(int connection, string commandText, CommandType commandType, SQLiteParameter[] parameters = null)
        {
            using (SQLiteCommand command = Command(connection, commandText, commandType, parameters))
                return command.ExecuteNonQuery();
        }

        private SQLiteCommand Command(int connection, string commandText, CommandType commandType, SQLiteParameter[] parameters)
        {
            OpenConnection(connection);
            SQLiteCommand command = new SQLiteCommand(commandText, connections[connection]);
            command.CommandType = commandType;
            if (parameters != null)
            {
                foreach (SQLiteParameter parameter in parameters)
                {
                    if (parameter == null) continue;
                    var copy = command.CreateParameter();
                    copy.ParameterName = parameter.ParameterName;
                    copy.Value = parameter.Value ?? DBNull.Value;
                    command.Parameters.Add(copy);
                }
            }
            return command;
        }
    }
}
