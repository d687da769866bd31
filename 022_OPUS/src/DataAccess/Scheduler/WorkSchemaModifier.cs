/*
 * Saves and removes work-schedule data. Three methods fill the inherited parameter arrays and
 * command names for WorkPeriod or SchemaBatch rows and hand the DataSet to SaveData.
 * SetTimebookPreblocksAsDeleted builds a text UPDATE in UpdateString and calls the parameterless
 * SaveData. DeleteWorkPeriodByOpusWeek and DeleteSchemaBatchList instead build a multi-statement
 * SQL batch on their own SqlCommand over Conn and run it with one ExecuteNonQuery.
 * BuildListParameters turns comma-separated week and resource lists into numbered parameters for
 * the IN filters, and every method that uses the inherited command strings assigns all three
 * before saving, including empty ones.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Globalization;
using OPUS;
using log4net;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    /// <summary>
    /// SqlModifier for stored procedures
    /// </summary>
    public class WorkSchemaModifier : OPUSModifier
    {
        public WorkSchemaModifier() { }

        /// <summary>
        /// Delete WorkPeriodToSource
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet DeleteWorkPeriodToSource(DataSet updatedDataSet)
        {
            deleteParams = new SqlParameter[2];
            // The long constructor gives a size of 4, input direction, not nullable, precision 10,
            // scale 0, the WorkPeriodID source column and the Current row version; the row's
            // TS_WorkPeriod timestamp is sent with it.
            deleteParams[0] = new SqlParameter("@WorkPeriodID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "WorkPeriodID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_WorkPeriod", SqlDbType.Timestamp, 0, "TS_WorkPeriod");

            // The empty insert and update names clear whatever an earlier call left in these
            // inherited members, so this call names only the delete procedure.
            InsertString = "";
            UpdateString = "";
            DeleteString = "DeleteWorkPeriod";
            SourceTable = "WorkPeriod";
            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }        

        /// <summary>
        /// Update and Select WorkPeriodToSource
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet UpdateWorkPeriodToSource(DataSet updatedDataSet)
        {
            // Setting cooprrespoinding parameter array sizes
            // Insert
            insertParams = new SqlParameter[12];
            // The insert sends twelve column values with no WorkPeriodID or TS_WorkPeriod. The
            // update list below adds those two and leaves out Created, for thirteen.
            insertParams[0] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            insertParams[1] = new SqlParameter("@Resource_ID", SqlDbType.Int, 4, "Resource_ID");
            insertParams[2] = new SqlParameter("@Created", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "Created", DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            insertParams[4] = new SqlParameter("@PeriodStart", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "PeriodStart", DataRowVersion.Current, "");
            insertParams[5] = new SqlParameter("@PeriodEnd", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "PeriodEnd", DataRowVersion.Current, "");
            insertParams[6] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            insertParams[7] = new SqlParameter("@AcceptRecall", SqlDbType.Bit, 1, "AcceptRecall");
            insertParams[8] = new SqlParameter("@Status", SqlDbType.SmallInt, 4, "Status");
            insertParams[9] = new SqlParameter("@Generated_ID", SqlDbType.Int, 4, "Generated_ID");
            insertParams[10] = new SqlParameter("@Deleted_ID", SqlDbType.Int, 4, "Deleted_ID");
            insertParams[11] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");

            // Update
            updateParams = new SqlParameter[13];
            updateParams[0] = new SqlParameter("@WorkPeriodID", SqlDbType.Int, 4, "WorkPeriodID");
            updateParams[1] = new SqlParameter("@TS_WorkPeriod", SqlDbType.Timestamp, 0, "TS_WorkPeriod");
            updateParams[2] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            updateParams[3] = new SqlParameter("@Resource_ID", SqlDbType.Int, 4, "Resource_ID");
            updateParams[4] = new SqlParameter("@Locked", SqlDbType.Bit, 1, "Locked");
            updateParams[5] = new SqlParameter("@PeriodStart", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "PeriodStart", DataRowVersion.Current, "");
            updateParams[6] = new SqlParameter("@PeriodEnd", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "PeriodEnd", DataRowVersion.Current, "");
            updateParams[7] = new SqlParameter("@Duration", SqlDbType.Int, 4, "Duration");
            updateParams[8] = new SqlParameter("@AcceptRecall", SqlDbType.Bit, 1, "AcceptRecall");
            updateParams[9] = new SqlParameter("@Status", SqlDbType.SmallInt, 4, "Status");
            updateParams[10] = new SqlParameter("@Generated_ID", SqlDbType.Int, 4, "Generated_ID");
            updateParams[11] = new SqlParameter("@Deleted_ID", SqlDbType.Int, 4, "Deleted_ID");
            updateParams[12] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");

            InsertString = "InsertWorkPeriod";
            UpdateString = "UpdateWorkPeriod";
            // No delete procedure is named by this method; DeleteWorkPeriodToSource is the method
            // here that sets one for WorkPeriod.
            DeleteString = "";
            SourceTable = "WorkPeriod";
            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }   

        /// <summary>
        /// Inserts SchemaBatch
        /// </summary>
        /// <param name="updatedDataSet"></param>
        /// <returns></returns>
        public virtual DataSet InsertSchemaBatchToSource(DataSet updatedDataSet)
        {
            // Setting cooprrespoinding parameter array sizes
            insertParams = new SqlParameter[2];
            // Only the user and the creation time are sent; the update and delete names are
            // blanked below, so no other command is named for SchemaBatch.
            insertParams[0] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[1] = new SqlParameter("@Created", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "Created", DataRowVersion.Current, "");

            InsertString = "InsertSchemaBatch";
            UpdateString = "";
            DeleteString = "";
            SourceTable = "SchemaBatch";
            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        } 

        /// <summary>
        /// Builds a comma separated list of parameter names for the values in a comma separated list.
        /// </summary>
        private static string BuildListParameters(string prefix, string values, List<SqlParameter> parameters)
        {
            // Null or empty input returns an empty string and adds no parameters.
            if (string.IsNullOrEmpty(values))
            {
                return "";
            }

            List<string> names = new List<string>();
            // With prefix "@Week", values "12, 34,,56" and an empty list, RemoveEmptyEntries drops
            // the gap between the commas. The result is "@Week0,@Week1,@Week2", bound to "12",
            // "34" and "56".
            foreach (string value in values.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                // Entries made only of spaces, such as the middle one in "1, ,2", survive
                // RemoveEmptyEntries and are skipped here.
                if (value.Trim().Length == 0)
                {
                    continue;
                }
                // Numbering from parameters.Count rather than a local counter keeps names unique
                // when several calls share one list: after three weeks, the first resource becomes
                // @Resource3.
                string name = prefix + parameters.Count.ToString(CultureInfo.InvariantCulture);
                names.Add(name);
                parameters.Add(new SqlParameter(name, value.Trim()));
            }
            // The joined names go inside an IN (...) clause, and each value is sent as a trimmed
            // string parameter.
            return string.Join(",", names.ToArray());
        }

        /// <summary>
        /// Deletes Work Schema
        /// </summary>
        public void DeleteWorkPeriodByOpusWeek(bool createSchemaBatch, int user_ID, int employee_ID, string opusWeek, string resource, string bus_id, bool keepPreblock)
        {

            // The text given here is replaced by the SQL built below, which runs as
            // CommandType.Text on the inherited connection.
            SqlCommand cmd = new SqlCommand("DeleteWorkPeriodByOpusWeek", Conn);
            cmd.CommandType = CommandType.Text;

            List<SqlParameter> listParams = new List<SqlParameter>();
            // Weeks are numbered first, and resources continue from the same list. weekList goes
            // into every IN clause unconditionally, so opusWeek needs at least one non-blank
            // entry.
            string weekList = BuildListParameters("@Week", opusWeek, listParams);
            string resourceList = BuildListParameters("@Resource", resource, listParams);
            cmd.Parameters.AddRange(listParams.ToArray());
            // @Business_ID is bound only when bus_id is non-empty, matching each clause below that
            // uses it under the same test. resource is read through resource.Length, so it must
            // not be null.
            if (bus_id != "")
            {
                cmd.Parameters.AddWithValue("@Business_ID", bus_id);
            }

            // Batch mode: inside one transaction, a SchemaBatch row is inserted for user_ID with
            // the server time and its identity is kept in @SchemaBatchID. Matching WorkPeriod,
            // PreBlock and Booking rows are then stamped with that ID instead of being removed.
            if (createSchemaBatch)
            {
                // Create a schemabach and delte the schema in this schemabatch.
                cmd.CommandText = "BEGIN TRAN \n"; 
                cmd.CommandText += "INSERT INTO SchemaBatch ([User_ID], Created) VALUES(" + user_ID.ToString() + ", GetDate()) DECLARE @SchemaBatchID int SET @SchemaBatchID = @@Identity \n";
                // Week numbers are whole weeks since the query's fixed base date. A PeriodStart 15
                // days after it gives 15 / 7 = 2 by integer division, so the row matches when "2"
                // is in opusWeek.
                cmd.CommandText += "UPDATE WorkPeriod SET Status = 2, Deleted_ID = @SchemaBatchID WHERE Status = 1 AND Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',PeriodStart) / 7 IN (" + weekList + ") \n";
                if (resource.Length > 0)
                {
                    // Appended clauses have no separator, so they extend the WHERE of the
                    // statement just added; rows whose Resource_ID is NULL also match.
                    cmd.CommandText += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) \n";
                }

                if (bus_id != "")//MoveToAnylabServer is only affecting the specific business ID's. Here we also want to delete entries without a defined business.
                {
                    cmd.CommandText += " AND (Business_ID = @Business_ID OR Business_ID IS NULL)\n"; 
                }
                // When keepPreblock is true, the PreBlock statement is left out entirely and
                // preblocks keep their current Deleted_ID.
                if (keepPreblock == false)//MoveToAnylabServer performs a move. Therefore we don't want to remove preblocks since they should be editable on the other halfs pc's.
                {
                    cmd.CommandText += "UPDATE PreBlock SET Deleted_ID = @SchemaBatchID WHERE Deleted_ID IS NULL AND Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") \n";
                    if (resource.Length > 0)
                    {
                        cmd.CommandText += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) \n";
                    }

                    if (bus_id != "")
                    {
                        // Here rows with a NULL Business_ID do not match, while the WorkPeriod
                        // filter above accepts them.
                        cmd.CommandText += " AND Business_ID = @Business_ID \n";
                    }
                }


                // Only bookings with Status 1 and CreatedInWorkScheduleMode = 1 change, and they
                // are matched on RespEmployee_ID rather than Employee_ID.
                cmd.CommandText += "UPDATE Booking SET Status = 7, Deleted_ID = @SchemaBatchID WHERE Status = 1 AND CreatedInWorkScheduleMode = 1 AND RespEmployee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") \n";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) \n";
                }
                if (bus_id != "")
                {
                    cmd.CommandText += " AND Business_ID = @Business_ID \n";
                }

                // Ends the transaction opened at the top; the whole batch goes to the server in
                // the single ExecuteNonQuery below.
                cmd.CommandText += " COMMIT TRAN\n";

            }
            else
            {
                // Delete the actual schema, this can only be done in a batch only
                cmd.CommandText = "DELETE FROM WorkPeriod WHERE Status = 1 AND Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',PeriodStart) / 7 IN (" + weekList + ")";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" +
                    resourceList + ")  OR Resource_ID IS NULL) ";
                }

                if (bus_id != "")
                {
                    cmd.CommandText += " AND (Business_ID = @Business_ID OR Business_ID IS NULL)\n"; //MoveToAnylabServer is only affecting the specific business ID's.
                }

                // Link rows are deleted before PreBlock because their subqueries select PreblockID
                // from PreBlock. Deleting PreBlock first would leave those subqueries empty and
                // the link rows in place.
                cmd.CommandText += "DELETE FROM lnkPreblockBookingCategory WHERE Preblock_ID IN (";
                cmd.CommandText += "SELECT PreblockID FROM PreBlock WHERE Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") ";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" +
                    resourceList + ")  OR Resource_ID IS NULL) ";
                }

                if (bus_id != "")//MoveToAnylabServer is only affecting the specific business ID's. Here we also want to delete entries without a defined business.
                {
                    // The subquery's closing parenthesis is added in both branches so that it
                    // follows the optional business filter.
                    cmd.CommandText += " AND Business_ID = @Business_ID )\n";
                }
                else
                {
                    cmd.CommandText += ")\n";
                }



                // we have to remove all lnkPreblockItemCodeGroup-connections for this preblock
                cmd.CommandText += "DELETE FROM lnkPreblockItemCodeGroup WHERE Preblock_ID IN (";
                cmd.CommandText += "SELECT PreblockID FROM PreBlock WHERE Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") ";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) ";
                }

                if (bus_id != "")//MoveToAnylabServer is only affecting the specific business ID's. Here we also want to delete entries without a defined business.
                {
                    cmd.CommandText += " AND Business_ID = @Business_ID )\n";
                }
                else
                {
                    cmd.CommandText += ")\n";
                }



                cmd.CommandText += "DELETE FROM PreBlock WHERE Employee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") ";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" +
                    resourceList + ")  OR Resource_ID IS NULL) ";
                }                
                if (bus_id != "")//MoveToAnylabServer is only affecting the specific business ID's. Here we also want to delete entries without a defined business.
                {
                    cmd.CommandText += " AND Business_ID = @Business_ID \n";
                }
                // Matching bookings are not deleted here; they only get Status 7, without a
                // Deleted_ID.
                cmd.CommandText += "UPDATE  Booking Set Status = 7 WHERE Status = 1 AND CreatedInWorkScheduleMode = 1 AND RespEmployee_ID = " + employee_ID.ToString() + " AND DATEDIFF(dd,'1990-01-01',Start) / 7 IN (" + weekList + ") ";
                if (resource.Length > 0)
                {
                    cmd.CommandText += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) ";
                }
                if (bus_id != "")
                {
                    cmd.CommandText += " AND Business_ID = @Business_ID \n";
                }
              
            }
            // Connection closes whether or not the command succeeds.
            Conn.Open();
            try
            {
                cmd.ExecuteNonQuery();
            }
            finally
            {
                Conn.Close();
                // The command is disposed after the connection closes, and any exception from
                // ExecuteNonQuery still reaches the caller.
                cmd.Dispose();
            }
        }

        //MoveToAnylabServer - sets the preblocks for a specific data range and/or resource as deleted
        public int SetTimebookPreblocksAsDeleted(
            int userId,
            int employeeId, 
            string opusWeek, 
            string resource, 
            int businessId)
        {
            List<SqlParameter> listParams = new List<SqlParameter>();
            string weekList = BuildListParameters("@Week", opusWeek, listParams);
            string resourceList = BuildListParameters("@Resource", resource, listParams);

            // The array holds the three fixed parameters followed by every list parameter. With
            // opusWeek "5,6" and an empty resource it has 3 + 2 = 5 entries, with the week names
            // at indexes 3 and 4.
            updateParams = new SqlParameter[3 + listParams.Count];
            updateParams[0] = new SqlParameter("@UserId", userId);
            updateParams[1] = new SqlParameter("@EmployeeId", employeeId);
            updateParams[2] = new SqlParameter("@BusinessId", businessId);
            listParams.CopyTo(updateParams, 3);

            // @SchemaBatchID is the highest SchemaBatchID recorded for this user, or 0 when the
            // user has none, so preblocks are tied to that user's latest batch.
            UpdateString = "DECLARE @SchemaBatchID INT = ISNULL((SELECT MAX(SchemaBatchID) FROM SchemaBatch WHERE User_ID = @UserId), 0); \n";
            // Only preblocks with CreatedInWorkScheduleMode = 0 that carry no Deleted_ID yet are
            // stamped; the week and resource filters work as in DeleteWorkPeriodByOpusWeek.
            UpdateString += "UPDATE Preblock SET Deleted_ID = @SchemaBatchID WHERE CreatedInWorkScheduleMode = 0 AND Deleted_ID IS NULL AND Employee_ID = @EmployeeId AND DATEDIFF(dd, '1990-01-01', Start) / 7 IN (" + weekList + ") \n";
            if (resource.Length > 0)
            {
                UpdateString += " AND (Resource_ID IN (" + resourceList + ")  OR Resource_ID IS NULL) \n";
            }
            // A businessId of zero or less leaves out the business filter.
            if (businessId > 0)
            {
                UpdateString += " AND Business_ID = @BusinessId \n";
            }

            InsertString = "";
            DeleteString = "";
            SourceTable = "Preblock";
            // Text command type, because UpdateString holds SQL statements rather than a procedure
            // name.
            CmdType = CommandType.Text;

            return SaveData();
        }

        //MoveToAnylabServer - removes all schemabatch entries
        public void DeleteSchemaBatchList(int employee_ID)
        {

            // The initial text is replaced below, and the statements run as one text batch.
            SqlCommand cmd = new SqlCommand("DeleteWorkPeriodByOpusWeek", Conn);
            cmd.CommandType = CommandType.Text;
            cmd.CommandText = "";

            // Unlike the week-based delete, this removes every row that already carries a
            // Deleted_ID for the employee, across all weeks. Link rows go first because their
            // subqueries read PreBlock.
            cmd.CommandText = "DELETE FROM lnkPreblockBookingCategory WHERE Preblock_ID IN (SELECT PreBlockID FROM PreBlock WHERE NOT Deleted_ID IS NULL AND Employee_ID = " + employee_ID.ToString() + ");" + Environment.NewLine;
            // we have to remove all lnkPreblockItemCodeGroup-connections for this preblock
            cmd.CommandText += "DELETE FROM lnkPreblockItemCodeGroup  WHERE Preblock_ID IN (SELECT PreBlockID FROM PreBlock WHERE NOT Deleted_ID IS NULL AND Employee_ID = " + employee_ID.ToString() + ");" + Environment.NewLine;
            cmd.CommandText += "DELETE FROM PreBlock WHERE NOT Deleted_ID IS NULL AND Employee_ID = " + employee_ID.ToString() + ";" + Environment.NewLine;
            cmd.CommandText += "DELETE FROM WorkPeriod WHERE NOT Deleted_ID IS NULL AND Employee_ID = " + employee_ID.ToString() + ";" + Environment.NewLine;


            //Delete all bookings for the employee that are deleted.
            //First remove all bookings from the basebookings, because we don't need them anymore.
            cmd.CommandText +=
                "UPDATE BaseBookingObject \n" +
                "SET    RegDate = '1975-03-20 14:00:00' \n" +
                "WHERE  BaseBookingID IN (SELECT BookingID \n" +
                "                         FROM   BookingObject \n" +
                "                         WHERE  NOT Deleted_ID IS NULL \n" +
                "                                AND RespEmployee_ID = " + employee_ID.ToString() + ")";

            // The statement just above stamps the BaseBookingObject rows of deleted bookings with
            // a fixed RegDate. It must run while BookingObject still holds those bookings, since
            // its subquery reads BookingObject.
            cmd.CommandText +=
                "DELETE Period \n" +
                "WHERE  Booking_ID IN (SELECT BookingID \n" +
                "                      FROM   BookingObject \n" +
                "                      WHERE  NOT Deleted_ID IS NULL \n" +
                "                             AND RespEmployee_ID = " + employee_ID.ToString() + ")";

            // Like Period, lnkBookingSMS rows are found through BookingObject, so they are removed
            // before BookingObject itself.
            cmd.CommandText +=
                "DELETE lnkBookingSMS \n" +
                "WHERE  Booking_ID IN (SELECT BookingID \n" +
                "                      FROM   BookingObject \n" +
                "                      WHERE  NOT Deleted_ID IS NULL \n" +
                "                             AND RespEmployee_ID = " + employee_ID.ToString() + ")";

            // BookingObject rows are deleted only after every statement whose subquery reads them.
            cmd.CommandText +=
                "DELETE BookingObject \n" +
                "WHERE  NOT Deleted_ID IS NULL \n" +
                "       AND RespEmployee_ID = " + employee_ID.ToString();

            // Removes the base booking rows that carry the RegDate value written by the first
            // booking statement.
            cmd.CommandText +=
                "DELETE BaseBookingObject \n" +
                "WHERE  RegDate = '1975-03-20 14:00:00' ";

            // Opened only once the batch is complete; the finally block closes the connection and
            // disposes the command even when execution fails.
            Conn.Open();
            try
            {
                cmd.ExecuteNonQuery();
            }
            finally
            {
                Conn.Close();
                cmd.Dispose();
            }

        }
    }
}
