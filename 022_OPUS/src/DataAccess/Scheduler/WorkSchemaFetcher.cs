/*
 * Loads work periods, their resources and schema batches into DataSets for the scheduler, and
 * restores work periods that a schema batch removed. Each public Get method follows the same
 * sequence on fields inherited from OPUSFetcher. It starts a new DataSetToUse, sets SelectString
 * and CmdType, rebuilds selectParamsArrList and tableMapArray, calls GetData, and returns
 * DataSetToUse. The dynamic lookups call stored procedures whose optional result sets are chosen
 * by WorkPeriodDataSelection flags, and only these lookups add keys and relations afterwards. The
 * other queries are SQL text built in the methods, and RecreateSchemaBatch runs its own command on
 * Conn.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler
{
    /// <summary>
    /// Declares no fields of its own, and every call overwrites the inherited parameter list, table
    /// mappings and DataSetToUse. One instance should therefore run one fetch at a time, and
    /// earlier results survive only through the DataSet reference each Get method returns.
    /// </summary>
    public class WorkSchemaFetcher : OPUSFetcher
    {
        #region Constructors

        /// <summary>
        /// Default constructor, which calls OpusFetcher.OpusFetcher()
        /// </summary>
        public WorkSchemaFetcher()
        {
        }



        #endregion

        #region Methods

        /// <summary>
        /// Common function for setting the parameters for the Select method.
        /// </summary>
        protected virtual void SetSelectParams(WorkPeriodDataSelection DS)
        {
            // Starts a new list, which is why every overload that adds more parameters calls this
            // method first; calling it afterwards would drop those parameters.
            selectParamsArrList = new ArrayList();


            // Both flag parameters are always added, so the procedure receives @Resource and
            // @SchemaBatch on every call: 1 when the flag is set, otherwise a BigInt parameter
            // created without a value. For example, selecting only SchemaBatch gives @Resource
            // with no value and @SchemaBatch = 1.
            if ((DS & WorkPeriodDataSelection.Resource) == WorkPeriodDataSelection.Resource)
            {
                selectParamsArrList.Add(new SqlParameter("@Resource", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@Resource", SqlDbType.BigInt));
            }

            if ((DS & WorkPeriodDataSelection.SchemaBatch) == WorkPeriodDataSelection.SchemaBatch)
            {
                selectParamsArrList.Add(new SqlParameter("@SchemaBatch", 1));
            }
            else
            {
                selectParamsArrList.Add(new SqlParameter("@SchemaBatch", SqlDbType.BigInt));
            }

        }

        /// <summary>
        /// Common function for setting the parameters for the Select method.
        /// </summary>
        protected virtual void SetSelectParams(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, int noOfDays)
        {
            // The flag parameters come first, then the date range, employee, day count and
            // resource list, passed exactly as given: the dates are not cut to their date part and
            // the strings are not parsed.
            SetSelectParams(DS);

            selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
            selectParamsArrList.Add(new SqlParameter("@GetToDate", getToDate));
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            selectParamsArrList.Add(new SqlParameter("@NoOfDays", noOfDays));
            selectParamsArrList.Add(new SqlParameter("@Resources", resources));
        }
        /// <summary>
        /// Common function for setting the parameters for the Select method.
        /// </summary>
        protected virtual void SetSelectParams(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, int noOfDays)
        {
            // Same as the employee overload but without @EmployeeID, for the procedure that covers
            // several employees.
            SetSelectParams(DS);

            selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
            selectParamsArrList.Add(new SqlParameter("@GetToDate", getToDate));
            selectParamsArrList.Add(new SqlParameter("@NoOfDays", noOfDays));
            selectParamsArrList.Add(new SqlParameter("@Resources", resources));
        }

        /// <summary>
        /// Common function for setting the parameters for the Select method.
        /// </summary>
        protected virtual void SetSelectParams(WorkPeriodDataSelection DS, long workPeriodID)
        {
            SetSelectParams(DS);

            selectParamsArrList.Add(new SqlParameter("@WorkPeriodID", workPeriodID));
        }

        protected virtual void SetSelectParams(DateTime getFromDate, int employeeID, string resources, int noOfDays)
        {
            // Builds its own list instead of calling SetSelectParams(DS), so neither @Resource nor
            // @SchemaBatch is sent, and there is no end date.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
            selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
            selectParamsArrList.Add(new SqlParameter("@NoOfDays", noOfDays));
            selectParamsArrList.Add(new SqlParameter("@Resources", resources));
        }

        /// <summary>
        /// Common function for setting the table mappings for the dataset with the standard tablename.
        /// This function is called by general Get methods.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            // Maps only the first result set, which the adapter names Table, to WorkPeriod.
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WorkPeriod"));
        }

        /// <summary>
        /// Common function for setting the table mappings for the dataset with the standard tablename.
        /// This function is called by general Get methods.
        /// </summary>
        protected virtual void SetTableMapArray(WorkPeriodDataSelection DS)
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WorkPeriod"));
            if ((DS & WorkPeriodDataSelection.Resource) == WorkPeriodDataSelection.Resource)
            {
                // Each extra mapping takes its source name from the current count, so the names
                // run Table1, Table2, Table3 in the order the flags are checked. With both flags
                // set: Table to WorkPeriod, Table1 to Resource, Table2 to SchemaBatch, Table3 to
                // SchemaBatchDeleted; with only SchemaBatch, Table1 and Table2 go to the two batch
                // tables. The procedure must return its result sets in this same order.
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Resource"));
            }
            if ((DS & WorkPeriodDataSelection.SchemaBatch) == WorkPeriodDataSelection.SchemaBatch)
            {
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "SchemaBatch"));
                // SchemaBatch brings two result sets, matching the Generated_ID and Deleted_ID
                // relations that SetDataSetRelations builds from them.
                tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "SchemaBatchDeleted"));
            }

        }

        /// <summary>
        /// Must run after GetData, because it looks up the filled tables by name. Keys and
        /// relations follow the same flags as SetTableMapArray, so both must receive the same DS
        /// value.
        /// </summary>
        protected virtual void SetDataSetRelations(WorkPeriodDataSelection DS)
        {
            SetPrimaryKeyConstraint(DataSetToUse, "WorkPeriod", "WorkPeriodID", true);
            if ((DS & WorkPeriodDataSelection.Resource) == WorkPeriodDataSelection.Resource)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "Resource", new string[] { "WorkPeriodID", "ResourceID" });
                SetForeignKeyConstraint(DataSetToUse, "WorkPeriod", "Resource", "WorkPeriodID", "WorkPeriodID");
                // WorkPeriod is the parent of Resource through WorkPeriodID, so a work period's
                // resource rows can be reached through the relation named Resource.
                DataSetToUse.Tables["WorkPeriod"].ChildRelations.Add("Resource", DataSetToUse.Tables["WorkPeriod"].Columns["WorkPeriodID"], DataSetToUse.Tables["Resource"].Columns["WorkPeriodID"]);
            }


            if ((DS & WorkPeriodDataSelection.SchemaBatch) == WorkPeriodDataSelection.SchemaBatch)
            {
                SetPrimaryKeyConstraint(DataSetToUse, "SchemaBatch", "SchemaBatchID", true);
                // Here the direction is reversed: SchemaBatch is the parent, and each work period
                // points to the batch that generated it through Generated_ID.
                SetForeignKeyConstraint(DataSetToUse, "SchemaBatch", "WorkPeriod", "SchemaBatchID", "Generated_ID");
                DataSetToUse.Tables["SchemaBatch"].ChildRelations.Add("WorkPeriod", DataSetToUse.Tables["SchemaBatch"].Columns["SchemaBatchID"], DataSetToUse.Tables["WorkPeriod"].Columns["Generated_ID"]);

                SetPrimaryKeyConstraint(DataSetToUse, "SchemaBatchDeleted", "SchemaBatchID", true);
                // The relation is named WorkPeriod2 because relation names must be unique within a
                // DataSet and WorkPeriod is already used above; this one links work periods to the
                // batch that deleted them through Deleted_ID.
                SetForeignKeyConstraint(DataSetToUse, "SchemaBatchDeleted", "WorkPeriod", "SchemaBatchID", "Deleted_ID", "WorkPeriod2");
                DataSetToUse.Tables["SchemaBatchDeleted"].ChildRelations.Add("WorkPeriod2", DataSetToUse.Tables["SchemaBatchDeleted"].Columns["SchemaBatchID"], DataSetToUse.Tables["WorkPeriod"].Columns["Deleted_ID"]);
            }

            // To avoid relation errors on update, constraints are not enforced in the DataSet.
            DataSetToUse.EnforceConstraints = false;

        }


        public virtual DataSet GetIfExistWorkPeriodByEmployeeID(int employee_ID)
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SelectIfExistWorkPeriodByEmployeeID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@Employee_ID", employee_ID));
            SetTableMapArray();
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;
            GetData();

            return DataSetToUse;
        }



        /// <summary>
        /// Gets a list of Work Periods for a single employee.
        /// </summary>
        /// <param name="DS">WorkPeriodDataSelection</param>
        /// <param name="getFromDate">The Date from where attendances should be selected.(Format: DateTime.Date)</param>
        /// <param name="getToDate">The Date to where attendances should be selected.(Format: DateTime.Date)</param>
        /// <param name="noOfDays">the number days to be retrieved</param>
        /// <returns>Dataset with: WorkPeriod table</returns>
        public virtual DataSet GetWorkPeriodDynamic(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, int noOfDays)
        {
            // The steps keep a fixed order: parameters and mappings before GetData, keys and
            // relations after it, all using the same DS.
            DataSetToUse = new DataSet();
            this.SelectString = "SelectWorkPeriodDynamic";
            SetSelectParams(DS, getFromDate, getToDate, employeeID, resources, noOfDays);
            SetTableMapArray(DS);
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }

        /// <summary>
        /// Gets a list of Work Periods for a multi employee.
        /// </summary>
        /// <param name="DS">WorkPeriodDataSelection</param>
        /// <param name="getFromDate">The Date from where attendances should be selected.(Format: DateTime.Date)</param>
        /// <param name="getToDate">The Date to where attendances should be selected.(Format: DateTime.Date)</param>
        /// <param name="noOfDays">the number days to be retrieved</param>
        /// <returns>Dataset with: WorkPeriod table</returns>
        public virtual DataSet GetWorkPeriodDynamicCallcenter(WorkPeriodDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, int noOfDays)
        {
            DataSetToUse = new DataSet();
            // Differs from GetWorkPeriodDynamic only in the procedure name and the absence of an
            // employee parameter.
            this.SelectString = "SelectWorkPeriodDynamicCallcenter";
            SetSelectParams(DS, getFromDate, getToDate, resources, noOfDays);
            SetTableMapArray(DS);
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }

        /// <summary>
        /// Gets a WorkPeriod by unique key.
        /// </summary>
        /// <param name="DS">WorkPeriodDataSelection</param>
        /// <param name="workPeriodID">The WorkPeriod ID to get data for</param>
        /// <returns>Dataset with the table WorkPeriod</returns>
        public virtual DataSet GetWorkPeriodDynamicByID(WorkPeriodDataSelection DS, long workPeriodID)
        {
            DataSetToUse = new DataSet();
            this.SelectString = "SelectWorkPeriodDynamicByID";
            SetSelectParams(DS, workPeriodID);
            SetTableMapArray(DS);
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;
            GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }


        public virtual DataSet GetWorkDayList(DateTime getFromDate, int employeeID, string resources, int noOfDays)
        {
            // Builds SQL text rather than calling a procedure. It lists the distinct active
            // work-period starts from getFromDate onward, with the latest earlier start alongside
            // as PrePeriodStart.
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeId", employeeID));
            // Only the date part of getFromDate is sent, so periods from midnight of that day
            // onward are included.
            selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate.Date));

            string resourcesLimit = "";
            if (!string.IsNullOrWhiteSpace(resources))
            {
                List<string> resourceParamNames = new List<string>();
                // Each comma-separated entry that parses as an int becomes its own numbered
                // parameter, and other entries are skipped. For example, resources "3, x,7" adds
                // @ResourceID0 = 3 and @ResourceID1 = 7 and gives (Resource_ID IN (@ResourceID0,
                // @ResourceID1) OR Resource_ID IS NULL).
                foreach (string resourcePart in resources.Split(','))
                {
                    int resourceID;
                    if (int.TryParse(resourcePart.Trim(), out resourceID))
                    {
                        string paramName = "@ResourceID" + resourceParamNames.Count.ToString();
                        selectParamsArrList.Add(new SqlParameter(paramName, resourceID));
                        resourceParamNames.Add(paramName);
                    }
                }
                // If no entry parses, or resources is null, empty or whitespace, only rows without
                // a resource are selected.
                resourcesLimit = resourceParamNames.Count > 0
                    ? "(Resource_ID IN (" + string.Join(", ", resourceParamNames) + ") OR Resource_ID IS NULL)"
                    : "(Resource_ID IS NULL)";
            }
            else
            {
                resourcesLimit = "(Resource_ID IS NULL)";
            }

            string whereString = " WHERE " + resourcesLimit + " AND PeriodStart >= @GetFromDate AND Status = 1 AND Duration > 0 AND WorkPeriod.Employee_ID = @EmployeeID ";

            string selectString = "";
            if (noOfDays != 0)
            {
                // A nonzero noOfDays takes the first noOfDays rows and cuts PeriodStart to its
                // date with style 120, so several periods on one day collapse into one row; with
                // 5, at most five days come back. With zero there is no limit and the full
                // PeriodStart is kept, so DISTINCT compares exact times.
                selectString = "SELECT DISTINCT TOP " + noOfDays.ToString() + " CONVERT(DATETIME, CONVERT(VARCHAR(10), PeriodStart, 120)) AS PeriodStart, ";
            }
            else
            {
                selectString = "SELECT DISTINCT PeriodStart, ";
            }
            // The subquery gives the same value on every row: the most recent qualifying start
            // before @GetFromDate under the same employee and resource filter, or NULL when there
            // is none.
            selectString = selectString + " (SELECT TOP 1 PeriodStart FROM WorkPeriod WHERE Status = 1 AND Duration > 0 AND " + resourcesLimit + " AND PeriodStart < @GetFromDate AND WorkPeriod.Employee_ID = @EmployeeID ORDER BY PeriodStart DESC ) AS PrePeriodStart FROM WorkPeriod ";


            DataSetToUse = new DataSet();
            this.SelectString = selectString + whereString + " ORDER BY PeriodStart ";

            SetTableMapArray();
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            // CmdType is Text because SelectString now holds a full statement instead of a
            // procedure name.
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        public virtual DataSet GetSchemaBatchList(int employeeID)
        {
            DataSetToUse = new DataSet();

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@EmployeeId", employeeID));

            // Lists only the batches that deleted at least one of the employee's work periods,
            // since the inner join drops the rest. FromOpusWeek is the earliest start and
            // ToOpusWeek the latest end among those deleted periods. Newest batches come first,
            // with ties broken by the higher ID.
            this.SelectString = "SELECT SB.*, WP.FromOpusWeek, WP.ToOpusWeek \r\n" +
                                                        "FROM SchemaBatch SB\r\n" +
                                                            "JOIN (SELECT Deleted_ID, MIN(PeriodStart) FromOpusWeek, MAX(PeriodEnd) ToOpusWeek \r\n" +
                                                                        "      FROM WorkPeriod \r\n" +
                                                                        "      WHERE  Deleted_ID IS NOT NULL AND Employee_ID = @EmployeeId \r\n" +
                                                                        "      GROUP BY Deleted_ID ) WP ON SB.SchemaBatchID = WP.Deleted_ID\r\n" +
                                                            "ORDER BY Created DESC, SchemaBatchID DESC";
            // Maps the single result set to SchemaBatch directly, because SetTableMapArray would
            // name it WorkPeriod.
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "SchemaBatch"));
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual DataSet GetDeletedWorkPeriodBySchemaBatchID(int schemaBatchID)
        {
            DataSetToUse = new DataSet();
            // The ID is written into the text itself, and the parameter list is reset to empty so
            // parameters from an earlier call do not reach this command.
            this.SelectString = "SELECT * FROM WorkPeriod WHERE Deleted_ID = " + schemaBatchID.ToString();
            selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WorkPeriod"));
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        public virtual void RecreateSchemaBatch(int schemaBatchID)
        {
            // The name passed here is replaced by the CommandText assigned next; the command runs
            // as text on the inherited Conn.
            SqlCommand cmd = new SqlCommand("RecreateSchemaBatch", this.Conn);
            cmd.CommandType = CommandType.Text;
            // The three updates run in one transaction, so the batch's rows in PreBlock,
            // BookingObject and WorkPeriod are restored together. Only rows starting after the
            // server's current time are restored; BookingObject and WorkPeriod rows also get
            // Status 1, and earlier rows stay marked as deleted.
            cmd.CommandText = "BEGIN TRAN \n";
            cmd.CommandText = cmd.CommandText + "UPDATE PreBlock SET Deleted_ID = NULL WHERE Deleted_ID = " + schemaBatchID.ToString() + " AND  Start > GETDATE()\n";
            cmd.CommandText = cmd.CommandText + "UPDATE BookingObject SET Status = 1, Deleted_ID = NULL WHERE Deleted_ID = " + schemaBatchID.ToString() + " AND Start > GETDATE() \n";
            cmd.CommandText = cmd.CommandText + "UPDATE WorkPeriod SET Status = 1, Deleted_ID = NULL WHERE Deleted_ID = " + schemaBatchID.ToString() + " AND PeriodStart > GETDATE() \n";
            cmd.CommandText = cmd.CommandText + " COMMIT TRAN\n";
            // The connection is opened and closed here around a single command, and is closed
            // even when a statement fails.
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


        public virtual DataSet GetEmployeeWorkPeriodEnd(int employeeID)
        {
            DataSetToUse = new DataSet();
            // Returns at most one row, holding the latest PeriodEnd among the employee's active,
            // undeleted periods; with no such period there are no rows.
            this.SelectString = "select TOP 1 PeriodEnd from workperiod WHERE Employee_ID = " + employeeID.ToString() + " AND Status = 1 AND Deleted_ID IS NULL order by PeriodEnd DESC";
            selectParamsArrList = new ArrayList();
            this.tableMapArray = new ArrayList();
            this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "WorkPeriod"));
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }


        #endregion

    }
}
