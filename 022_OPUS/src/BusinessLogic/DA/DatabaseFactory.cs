// The ADO.NET gateway of the business layer. A command runs on the caller's transaction when one is given, otherwise
// on a connection to the given connection string, otherwise on a new connection from Facade.Connection (the current
// LoginInfo).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA
{
    // Not static: 007 Journal (FilesColPopup_GeneralJournalRecord) makes one and calls its members on it.
    public sealed class DatabaseFactory
    {
        public static DataSet ExecuteDataSet(string commandText, SqlTransaction transaction = null, IEnumerable<SqlParameter> parameters = null,
            string connectionString = null, int timeout = 30, CommandType commandType = CommandType.Text)
        {
            DataSet ds = new DataSet();
            Run(commandText, transaction, parameters, connectionString, timeout, commandType, cmd =>
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter(cmd))
                    adapter.Fill(ds);
            });
            return ds;
        }

        public static int ExecuteNonQuery(string commandText, SqlTransaction transaction = null, IEnumerable<SqlParameter> parameters = null,
            int? timeout = 30, CommandType commandType = CommandType.Text)
        {
            int rows = 0;
            Run(commandText, transaction, parameters, null, timeout ?? 30, commandType, cmd => rows = cmd.ExecuteNonQuery());
            return rows;
        }

        public static int ExecuteNonQueryNoTrans(string commandText, IEnumerable<SqlParameter> parameters = null)
        {
            return ExecuteNonQuery(commandText, null, parameters);
        }

        /// <summary>
        /// The first column of the first row as a number; no row or NULL gives 0.
        /// </summary>
        public static int ExecuteScalar(string commandText, SqlTransaction transaction = null, IEnumerable<SqlParameter> parameters = null,
            string connectionString = null, int timeout = 30, CommandType commandType = CommandType.Text)
        {
            object result = null;
            Run(commandText, transaction, parameters, connectionString, timeout, commandType, cmd => result = cmd.ExecuteScalar());
            return (result == null || result == DBNull.Value) ? 0 : Convert.ToInt32(result);
        }

        public static int ExecuteScalarNoTrans(string commandText, IEnumerable<SqlParameter> parameters = null)
        {
            return ExecuteScalar(commandText, null, parameters);
        }

        /// <summary>
        /// Writes the added, changed and deleted rows of one table of the DataSet with the given
        /// commands; the parameters name the columns they take their values from. An empty command
        /// text leaves that kind of change unsaved.
        /// </summary>
        public static void SaveDataSet(DataSet data, string insertCommand, IEnumerable<SqlParameter> insertParameters,
            string updateCommand, IEnumerable<SqlParameter> updateParameters, string deleteCommand, IEnumerable<SqlParameter> deleteParameters,
            int timeout, CommandType commandType, string tableName, SqlTransaction transaction = null)
        {
            SqlConnection connection = transaction != null ? transaction.Connection : Facade.Connection.CreateConnection();
            try
            {
                using (SqlDataAdapter adapter = new SqlDataAdapter())
                {
                    adapter.InsertCommand = CreateCommand(insertCommand, connection, transaction, insertParameters, timeout, commandType);
                    adapter.UpdateCommand = CreateCommand(updateCommand, connection, transaction, updateParameters, timeout, commandType);
                    adapter.DeleteCommand = CreateCommand(deleteCommand, connection, transaction, deleteParameters, timeout, commandType);
                    adapter.Update(data, tableName);
                }
            }
            finally
            {
                if (transaction == null)
                    connection.Dispose();
            }
        }

        private static SqlCommand CreateCommand(string commandText, SqlConnection connection, SqlTransaction transaction,
            IEnumerable<SqlParameter> parameters, int timeout, CommandType commandType)
        {
            if (string.IsNullOrEmpty(commandText))
                return null;
            SqlCommand cmd = new SqlCommand(commandText, connection, transaction);
            cmd.CommandTimeout = timeout;
            cmd.CommandType = commandType;
            if (parameters != null)
            {
                foreach (SqlParameter p in parameters)
                {
                    if (p != null)
                        cmd.Parameters.Add(p);
                }
            }
            return cmd;
        }

        private static void Run(string commandText, SqlTransaction transaction, IEnumerable<SqlParameter> parameters,
            string connectionString, int timeout, CommandType commandType, Action<SqlCommand> action)
        {
            SqlConnection connection;
            if (transaction != null)
                connection = transaction.Connection;
            else if (!string.IsNullOrEmpty(connectionString))
            {
                connection = new SqlConnection(connectionString);
                connection.Open();
            }
            else
                connection = Facade.Connection.CreateConnection();

            try
            {
                using (SqlCommand cmd = CreateCommand(commandText, connection, transaction, parameters, timeout, commandType))
                {
                    action(cmd);
                    // A parameter belongs to one command at a time; freeing them lets callers reuse their list.
                    cmd.Parameters.Clear();
                }
            }
            finally
            {
                if (transaction == null)
                    connection.Dispose();
            }
        }
    }
}
