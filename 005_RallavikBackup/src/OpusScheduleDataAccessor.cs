/*
 * Reads and updates the scheduling tables of one database, over a fresh connection for each call.
 * The normal order is GetTaskTrigger for the trigger row, then GetScheduledTask with that trigger,
 * whose guid selects the one matching ScheduledTask row. Then SaveScheduledTask writes the status,
 * run times and failure count back to that row. Reads go through FillTable, which fills a
 * DataTable via SqlDataAdapter. The update runs as a parameterized command.
 */
using System;
using System.Collections.Generic;
using Rallavik.Service;
using Rallavik.Service.Scheduling;
using System.Data;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
    /// <summary>
    /// Opus.Service accessor, allowing you to get Scheduling information for a particular Opus Database
    /// </summary>
    public sealed class OpusScheduleDataAccessor
    {
        private const string SelectTriggerCommand = "SELECT * FROM ScheduledTaskTrigger";
        private readonly string _connectionString;

        public OpusScheduleDataAccessor(string connectionString)
        {
            // Null, empty and whitespace-only strings all raise ArgumentNullException, so no
            // connection is ever attempted with a blank string.
            if (string.IsNullOrWhiteSpace(connectionString))
            {
                throw new ArgumentNullException("connectionString");
            }
            _connectionString = connectionString;
        }

        /// <summary>
        /// Every trigger row is turned into a ScheduledTaskTrigger, but only the first one, in
        /// whatever order the unordered SELECT returns, is handed back.
        /// </summary>
        public ScheduledTaskTrigger GetTaskTrigger()
        {
            var triggers = new List<ScheduledTaskTrigger>();
            using (var table = new DataTable())
            {
                FillTable(SelectTriggerCommand, table);

                // DataRowCollection enumerates as object, so each row is cast back to DataRow
                // before it is passed to the trigger constructor.
                foreach (var row in table.Rows)
                {
                    var trigger = new ScheduledTaskTrigger((DataRow)row);
                    triggers.Add(trigger);
                }
                // An empty ScheduledTaskTrigger table leaves the list empty, and this index then
                // throws ArgumentOutOfRangeException.
                return triggers[0];
            }
        }

        public void SaveScheduledTask(ScheduledTask schedule)
        {
            var queryText = "";
            queryText += "UPDATE [scheduledtask] \n";
            queryText += "SET    [status] = @status, \n";
            queryText += "       [nextruntime] = @nextRunTime, \n";
            queryText += "       [lastruntime] = @lastRunTime, \n";
            queryText += "       [lastsuccessfullruntime] = @lastSuccessfullRuntime, \n";
            queryText += "       [nooffailure] = @nooffailure \n";
            queryText += "WHERE  [scheduledtaskguid] = @scheduledTaskGUID";

            SqlCommand propertyRetrieverCommand = null;
            SqlConnection connection = null;

            try
            {
                connection = new SqlConnection(_connectionString);
                propertyRetrieverCommand = new SqlCommand(queryText, connection);
                // Status goes through byte and then int, so the column receives the enum's numeric
                // value; a status of 2 is stored as 2.
                propertyRetrieverCommand.Parameters.AddWithValue("@status", (int)(byte)schedule.Status);
                propertyRetrieverCommand.Parameters.AddWithValue("@nextRunTime", schedule.NextRunTime);
                propertyRetrieverCommand.Parameters.AddWithValue("@lastRunTime", schedule.LastRunTime);
                propertyRetrieverCommand.Parameters.AddWithValue("@lastsuccessfullruntime", schedule.LastSuccessfulRuntime);
                propertyRetrieverCommand.Parameters.AddWithValue("@nooffailure", schedule.NoOfFailure);
                propertyRetrieverCommand.Parameters.AddWithValue("@scheduledtaskguid", schedule.ScheduledTaskGUID);
                connection.Open();
                // The affected row count is ignored, so if no row has the guid, nothing changes
                // and no error is raised.
                propertyRetrieverCommand.ExecuteNonQuery();
            }
            finally
            {
                // Disposing in finally, with null checks, also frees whatever was created before
                // an exception in the constructors, Open or the execute.
                if (propertyRetrieverCommand != null)
                {
                    propertyRetrieverCommand.Dispose();
                }
                if (connection != null)
                {
                    connection.Dispose();
                }
            }
        }

        /// <summary>
        /// The guid is formatted into the quotes in its default hyphenated form, which matches the
        /// text form of a uniqueidentifier column.
        /// </summary>
        private const string SelectScheduleCommand =
            "SELECT * FROM ScheduledTask WHERE ScheduledTaskGUID = '{0}'";
        public ScheduledTask GetScheduledTask(ScheduledTaskTrigger trigger, IDateTimeProvider dateTimeProvider)
        {
            using (var table = new DataTable())
            {
                FillTable(CreateSelectScheduledTaskCommand(trigger.ScheduledTaskGuid), table);
                // Both zero and several matching rows end the run here, because a ScheduledTask is
                // built only from exactly one row.
                if (table.Rows.Count != 1)
                {
                    throw new InvalidOperationException("The only way to get a number of matches other than 0 is if the database backup schedule is modified during the operation. In this case it would not appropriate to continue");
                }
                return new ScheduledTask(table.Rows[0], trigger, dateTimeProvider);
            }
        }

        private string CreateSelectScheduledTaskCommand(Guid triggerId)
        {
            return string.Format(SelectScheduleCommand, triggerId);
        }

        private void FillTable(string commandString, DataTable table)
        {
            SqlCommand command = null;
            SqlDataAdapter adapter = null;
            SqlConnection connection = null;

            try
            {
                connection = new SqlConnection(_connectionString);
                command = new SqlCommand(commandString, connection);
                adapter = new SqlDataAdapter(command);

                // Fill opens the closed connection itself and closes it again afterwards, so no
                // explicit Open is needed.
                adapter.Fill(table);
            }
            finally
            {
                // The adapter is released first, then its command, then the connection they both
                // use.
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
            }
        }
    }
}
