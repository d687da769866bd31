/*
 * Runs SQL text against a connection string in three forms: with no result, returning one scalar,
 * or filling a DataTable. Each call opens its own SqlConnection and disposes it before returning,
 * so calls share no connection or state. Optional parameters are added to the command's parameter
 * collection. A SqlParameter can belong to only one collection at a time, so callers need new
 * parameter objects for each call.
 */
namespace Rallavik.Backup
{
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Linq;

    public static class SqlExecutor
    {
        public static void ExecuteNonQuery(string query, string connectionString,
            IEnumerable<SqlParameter> parameters = null)
        {
            using (var myConnection = new SqlConnection(connectionString))
            {
                var sqlCommand = new SqlCommand(query) {Connection = myConnection};

                if (parameters != null)
                {
                    sqlCommand.Parameters.AddRange(parameters.ToArray());
                }

                myConnection.Open();
                sqlCommand.ExecuteNonQuery();
            }
        }

        public static T GetDataBaseValue<T>(string query, string connectionString,
            IEnumerable<SqlParameter> parameters = null)
        {
            using (var myConnection = new SqlConnection(connectionString))
            {
                var sqlCommand = new SqlCommand(query);
                sqlCommand.Connection = myConnection;

                using (sqlCommand)
                {
                    if (parameters != null)
                    {
                        sqlCommand.Parameters.AddRange(parameters.ToArray());
                    }

                    myConnection.Open();

                    var result = sqlCommand.ExecuteScalar();

                    // No row and a NULL value both give default(T), for example 0 for int.
                    if (result == null || result == DBNull.Value)
                    {
                        return default(T);
                    }

                    // The (T) cast unboxes, so the scalar's runtime type must be exactly T.
                    // COUNT(*) returns int and works with int, while a bigint result would throw
                    // InvalidCastException.
                    return (T) result;
                }
            }
        }

        public static DataTable FetchTableData(string commandString, string connectionString,
            IEnumerable<SqlParameter> parameters = null)
        {
            SqlCommand command = null;
            SqlDataAdapter adapter = null;
            SqlConnection connection = null;

            var data = new DataTable();
            try
            {
                connection = new SqlConnection(connectionString);
                command = new SqlCommand(commandString, connection);

                if (parameters != null)
                {
                    command.Parameters.AddRange(parameters.ToArray());
                }

                adapter = new SqlDataAdapter(command);
                // Fill opens the closed connection itself and closes it again afterwards, which is
                // why there is no explicit Open here.
                adapter.Fill(data);
                return data;
            }
            finally
            {
                // Disposal runs in reverse order of creation whether Fill succeeded or threw, and
                // the null checks cover a failure partway through setup.
                if (adapter != null) adapter.Dispose();
                if (command != null) command.Dispose();
                if (connection != null) connection.Dispose();
            }
        }
    }
}
