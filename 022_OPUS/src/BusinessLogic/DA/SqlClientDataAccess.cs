// For KelaController, CustomerController: one scalar query, on the given connection string or on a connection of the
// current login; the raw value of SqlCommand.ExecuteScalar is returned (null when there is no row, DBNull for NULL).
using System.Collections.Generic;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.DA
{
    public static class SqlClientDataAccess
    {
        public static object ExecuteScalar(string commandText, IEnumerable<SqlParameter> parameters)
        {
            using (SqlConnection connection = Facade.Connection.CreateConnection())
            {
                return Execute(connection, commandText, parameters);
            }
        }

        public static object ExecuteScalar(string connectionString, string commandText, IEnumerable<SqlParameter> parameters)
        {
            using (var connection = new SqlConnection(connectionString))
            {
                connection.Open();
                return Execute(connection, commandText, parameters);
            }
        }

        private static object Execute(SqlConnection connection, string commandText, IEnumerable<SqlParameter> parameters)
        {
            using (var command = new SqlCommand(commandText, connection))
            {
                if (parameters != null)
                {
                    foreach (SqlParameter parameter in parameters)
                        command.Parameters.Add(parameter);
                }
                object result = command.ExecuteScalar();
                command.Parameters.Clear();
                return result;
            }
        }
    }
}
