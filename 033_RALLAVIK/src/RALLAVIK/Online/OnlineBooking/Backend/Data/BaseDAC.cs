/*
 * Gives derived data access classes a small set of helpers that run SQL Server commands against
 * the connection settings passed to the constructor. Each helper builds its own SqlCommand with a
 * fresh SqlConnection, opens it, runs the command and closes it in a finally block. No connection
 * stays open between calls, and an instance holds no state besides the connection settings.
 * Queries come back as a DataSet, non-queries as an affected-row count and scalars as a nullable
 * int. UpdateDataSet instead pushes the changed rows of a DataSet back through a SqlDataAdapter,
 * using commands described by DataSetUpdateCommand.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public abstract class BaseDAC : IDisposable
    {
        /// <summary>
        /// Supplies the connection string for every new SqlConnection, and the TimeOut that the
        /// ExecuteQuery overloads use as the command timeout.
        /// </summary>
        private readonly BELSAVEL.DesktopApplication.ConnectionString _connectionString;

        protected BaseDAC(BELSAVEL.DesktopApplication.ConnectionString connectionString)
        {
            // A null settings object is rejected here so the helpers can dereference it without
            // further checks.
            if (connectionString == null) throw new ArgumentNullException("connectionString");

            _connectionString = connectionString;
        }

        /// <summary>
        /// Releases nothing: each helper opens and closes its own connection, so an instance holds
        /// no resources to free.
        /// </summary>
        public void Dispose()
        {
        }

        /// <summary>
        /// Runs a query with at most one parameter and returns each result set it produces as a
        /// table of the DataSet, in order. A query that returns no result set yields a DataSet with
        /// no tables. Pass a null parameter for a query without one.
        /// </summary>
        protected DataSet ExecuteQuery(string query, SqlParameter parameter = null, CommandType commandtype = CommandType.Text)
        {
            DataSet ds = new DataSet();
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = query;
                cmd.CommandType = commandtype;
                // Only the ExecuteQuery overloads apply the configured timeout; the other helpers
                // keep the SqlCommand default.
                cmd.CommandTimeout = _connectionString.TimeOut;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);
                try
                {
                    cmd.Connection.Open();
                    if (parameter != null)
                    {
                        // A SqlParameter can belong to only one command's parameter collection, so
                        // callers build a new instance for each call instead of reusing one.
                        cmd.Parameters.Add(parameter);
                    }
                    using (SqlDataAdapter dataAdapter = new SqlDataAdapter(cmd))
                    {
                        dataAdapter.Fill(ds);
                    }
                }
                finally
                {
                    // Runs whether Open and Fill succeeded or threw; closing a connection that
                    // never opened does nothing.
                    cmd.Connection.Close();
                }
            }

            return ds;
        }

        /// <summary>
        /// Same as the single-parameter overload but adds every parameter in the list; a null list
        /// runs the query without parameters.
        /// </summary>
        protected DataSet ExecuteQuery(string query, List<SqlParameter> parameters, CommandType commandtype = CommandType.Text)
        {
            DataSet ds = new DataSet();
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = query;
                cmd.CommandType = commandtype;
                cmd.CommandTimeout = _connectionString.TimeOut;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);

                try
                {
                    cmd.Connection.Open();
                    if (parameters != null)
                    {
                        foreach (SqlParameter parameter in parameters)
                        {
                            cmd.Parameters.Add(parameter);
                        }
                    }
                    using (SqlDataAdapter dataAdapter = new SqlDataAdapter(cmd))
                    {
                        dataAdapter.Fill(ds);
                    }
                }
                finally
                {
                    cmd.Connection.Close();
                }
            }

            return ds;
        }

        /// <summary>
        /// Returns the count from SqlCommand.ExecuteNonQuery, which is the number of rows affected
        /// by INSERT, UPDATE and DELETE statements. It is -1 when the command affects rows through
        /// none of those statements, for example when it only selects.
        /// </summary>
        protected int ExecuteNonQuery(string command, SqlParameter parameter = null, CommandType commandType = CommandType.Text)
        {
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = command;
                cmd.CommandType = commandType;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);
                if (parameter != null)
                {
                    cmd.Parameters.Add(parameter);
                }
                int res;
                try
                {
                    // The connection was created a few lines above, so it is closed here and Open
                    // runs.
                    if (cmd.Connection.State != ConnectionState.Open)
                    {
                        cmd.Connection.Open();
                    }
                    res = cmd.ExecuteNonQuery();
                }
                finally
                {
                    cmd.Connection.Close();
                }

                return res;
            }
        }

        /// <summary>
        /// List form of the non-query helper; a null list runs the command without parameters.
        /// </summary>
        protected int ExecuteNonQuery(string command, List<SqlParameter> parameters, CommandType commandType = CommandType.Text)
        {
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = command;
                cmd.CommandType = commandType;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);
                if (parameters != null)
                {
                    foreach (SqlParameter parameter in parameters)
                    {
                        cmd.Parameters.Add(parameter);
                    }
                }
                int result;
                try
                {
                    if (cmd.Connection.State != ConnectionState.Open)
                    {
                        cmd.Connection.Open();
                    }
                    result = cmd.ExecuteNonQuery();
                }
                finally
                {
                    cmd.Connection.Close();
                }

                return result;
            }
        }

        /// <summary>
        /// Returns the first column of the first row as an int, or null when the query returns no
        /// row or a database NULL. It always runs as command text, never as a stored procedure.
        /// </summary>
        protected int? ExecuteScalar(string query, SqlParameter parameter = null)
        {
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = query;
                cmd.CommandType = CommandType.Text;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);
                if (parameter != null)
                {
                    cmd.Parameters.Add(parameter);
                }
                try
                {
                    cmd.Connection.Open();
                    var obj = cmd.ExecuteScalar();
                    // The value is converted through its string form. An int, smallint or bigint
                    // such as 42 parses to 42. A decimal like 4.5 or non-numeric text throws
                    // FormatException, and a number outside the int range throws
                    // OverflowException.
                    if (obj != null && obj != DBNull.Value)
                        return int.Parse(obj.ToString());
                    else
                        return null;
                }
                finally
                {
                    cmd.Connection.Close();
                }
            }
        }

        /// <summary>
        /// List form of ExecuteScalar, with the same conversion and null rules.
        /// </summary>
        protected int? ExecuteScalar(string query, List<SqlParameter> parameters)
        {
            using (SqlCommand cmd = new SqlCommand())
            {
                cmd.CommandText = query;
                cmd.CommandType = CommandType.Text;
                cmd.Connection = new SqlConnection(_connectionString.DatabaseConnectionString);
                if (parameters != null)
                {
                    foreach (SqlParameter parameter in parameters)
                    {
                        cmd.Parameters.Add(parameter);
                    }
                }
                try
                {
                    cmd.Connection.Open();
                    var obj = cmd.ExecuteScalar();
                    if (obj != null && obj != DBNull.Value)
                        return int.Parse(obj.ToString());
                    else
                        return null;
                }
                finally
                {
                    cmd.Connection.Close();
                }
            }
        }

        /// <summary>
        /// Shortcut that sends changed rows through a single UPDATE command. Added or deleted rows
        /// then have no command, and SqlDataAdapter.Update throws when it meets them.
        /// </summary>
        protected void UpdateDataSet(DataSet updatedDataSet, UpdateRowSource updateUpdatedRowSource, string updateCommand, List<SqlParameter> parameters = null, CommandType commandtype = CommandType.Text)
        {
            UpdateDataSet(updatedDataSet, new List<DataSetUpdateCommand>() { new DataSetUpdateCommand(UpdateType.Update, updateUpdatedRowSource, updateCommand, parameters, commandtype) });
        }

        /// <summary>
        /// Builds one SqlDataAdapter whose insert, update and delete commands come from the list,
        /// then calls Update on the first table of the DataSet. Update runs the matching command
        /// for each added, modified or deleted row and accepts its changes. Null arguments or an
        /// empty list are rejected before any connection is created.
        /// </summary>
        protected void UpdateDataSet(DataSet updatedDataSet, List<DataSetUpdateCommand> updateCommands)
        {
            if (updatedDataSet == null)
            {
                throw new ArgumentNullException("updatedDataSet");
            }
            if (updateCommands == null)
            {
                throw new ArgumentNullException("updateCommands");
            }

            if (updateCommands.Count == 0)
            {
                throw new InvalidOperationException("No commands were issued");
            }

            // The adapter opens this closed connection itself for Update and closes it again; the
            // using block disposes it afterwards.
            using (SqlConnection conn = new SqlConnection(_connectionString.DatabaseConnectionString))
            {
                SqlDataAdapter dataAdapter = new SqlDataAdapter();

                // Each command fills the adapter slot for its type. If the list holds two commands
                // of the same type, the later one replaces the earlier, and a type that is not
                // listed leaves its slot empty.
                foreach (DataSetUpdateCommand command in updateCommands)
                {
                    switch (command.UpdateType)
                    {
                        case UpdateType.Insert:
                            {
                                dataAdapter.InsertCommand = new SqlCommand(command.Command, conn);
                                dataAdapter.InsertCommand.CommandType = command.CommandType;
                                if (command.Parameters != null)
                                {
                                    dataAdapter.InsertCommand.Parameters.AddRange(command.Parameters.ToArray());
                                }
                                // UpdatedRowSource decides whether output parameters or the first
                                // returned row are copied back into the DataRow after the insert,
                                // for example to pick up a generated key.
                                dataAdapter.InsertCommand.UpdatedRowSource = command.RowSource;
                            }
                            break;
                        case UpdateType.Update:
                            {
                                dataAdapter.UpdateCommand = new SqlCommand(command.Command, conn);
                                dataAdapter.UpdateCommand.CommandType = command.CommandType;
                                if (command.Parameters != null)
                                {
                                    dataAdapter.UpdateCommand.Parameters.AddRange(command.Parameters.ToArray());
                                }
                                dataAdapter.UpdateCommand.UpdatedRowSource = command.RowSource;
                            }
                            break;
                        case UpdateType.Delete:
                            {
                                dataAdapter.DeleteCommand = new SqlCommand(command.Command, conn);
                                dataAdapter.DeleteCommand.CommandType = command.CommandType;
                                if (command.Parameters != null)
                                {
                                    dataAdapter.DeleteCommand.Parameters.AddRange(command.Parameters.ToArray());
                                }
                                dataAdapter.DeleteCommand.UpdatedRowSource = command.RowSource;
                            }
                            break;
                    }
                }
                // Only Tables[0] is processed. Its string form, normally its TableName, names the
                // source table for the adapter's default table mapping.
                dataAdapter.Update(updatedDataSet, updatedDataSet.Tables[0].ToString());
            }
        }

        /// <summary>
        /// Leaves the SqlDbType for SqlClient to infer from the runtime type of the value, for
        /// example Int for an int.
        /// </summary>
        protected SqlParameter CreateSqlParameter<T>(string parameterName, T value)
        {
            return new SqlParameter()
                {
                    ParameterName = parameterName,
                    Value = value
                };
        }

        /// <summary>
        /// Overload resolution picks this form over the generic one for DateTime arguments. It
        /// fixes the type to SQL datetime, which only holds dates from 1753 through 9999.
        /// </summary>
        protected SqlParameter CreateSqlParameter(string parameterName, DateTime value)
        {
            return new SqlParameter()
            {
                ParameterName = parameterName,
                Value = value,
                SqlDbType = SqlDbType.DateTime
            };
        }
    }
}
