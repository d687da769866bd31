/*
 * Runs one SQL query and returns its rows as a DataTable: it opens a connection from the given
 * string, builds a command with optional parameters and timeout, and lets a SqlDataAdapter fill
 * the table.
 */
namespace Rallavik.SkaPa
{
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Linq;

    public static class SqlExecutor
    {
        public static DataTable FetchTableData(string commandString, string connectionString, IEnumerable<SqlParameter> parameters = null, int? sqlCommandTimeoutSeconds = default(int?))
        {
            SqlCommand command = null;
            SqlDataAdapter adapter = null;
            SqlConnection connection = null;
            var dataTable = new DataTable();

            try
            {
                using (connection = new SqlConnection(connectionString))
                {
                    command = new SqlCommand(commandString, connection);

                    // Without a timeout the command keeps the SqlCommand default of 30 seconds.
                    if (sqlCommandTimeoutSeconds.HasValue)
                    {
                        command.CommandTimeout = sqlCommandTimeoutSeconds.Value;
                    }

                    if (parameters != null)
                    {
                        // ToArray copies the sequence once; a parameter already held by another
                        // command's collection makes AddRange throw.
                        command.Parameters.AddRange(parameters.ToArray());
                    }

                    adapter = new SqlDataAdapter(command);
                    // Fill opens the closed connection itself and closes it again afterwards, so
                    // no explicit Open is needed.
                    adapter.Fill(dataTable);
                    return dataTable;
                }
            }
            finally
            {
                if (adapter != null)
                {
                    adapter.Dispose();
                }

                if (command != null)
                {
                    command.Dispose();
                }

                if (connection != null)
                {
                    connection.Dispose();
                }

                if (dataTable != null)
                {
                    dataTable.Dispose();
                }
            }
        }
    }
}
