/*
 * Loads, creates, saves and deletes scheduled tasks and their triggers. It turns rows of the
 * dbo.ScheduledTask and dbo.ScheduledTaskTrigger tables into ScheduledTask and
 * ScheduledTaskTrigger objects that point at each other. Apart from FindScheduledTask, which
 * filters GetScheduledTasks, each method checks its arguments and that its table exists, then asks
 * a fetcher for a DataSet or hands the object's own DataSet to a modifier. Readers pair a task
 * with one trigger through two private lookups and then set the trigger's Task back to the task.
 * Writing is two-step: a Create method builds unsaved rows and the matching Set method sends them.
 * Most failures are logged to Trace and come back as null, an empty list or false.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Diagnostics;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.DataAccess.DBTool;

namespace OPUS.Data.DBTool
{
    /// <summary>
    /// Holds no state of its own. Each call builds a fresh DBManager and fetcher or modifier from
    /// the LoginInfo it is given, so calls are independent and every read goes back to the
    /// database. Task methods check dbo.ScheduledTask and trigger methods check
    /// dbo.ScheduledTaskTrigger, and that existence check is its own query, run before each main
    /// query.
    /// </summary>
    public static class TaskFunctions
    {
        # region ScheduledTask functions
        /// <summary>
        /// Finds a task by name by loading every task, each with its trigger, and returning the
        /// first whose Name equals scheduledTaskName. Returns null when nothing matches, including
        /// when GetScheduledTasks gives an empty list because loginInfo is null or the table is
        /// missing. For n tasks this costs one task query plus n trigger lookups, whereas
        /// GetScheduledTask(loginInfo, taskName) asks the database for the one row.
        /// </summary>
        public static ScheduledTask FindScheduledTask(LoginInfo loginInfo, string scheduledTaskName)
        {
            ScheduledTask retScheduledTask = null;
            try
            {
                List<ScheduledTask> scheduledTaskList = GetScheduledTasks(loginInfo);
                foreach (ScheduledTask scheduledTask in scheduledTaskList)
                {
                    // String == compares ordinally and case-sensitively, so "Backup" and "backup"
                    // are different names; break keeps the first match when several tasks share a
                    // name.
                    if (scheduledTask.Name == scheduledTaskName)
                    {
                        retScheduledTask = scheduledTask;
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                // Logs the message and rethrows with a bare throw, so the caller gets the original
                // exception and stack trace; every outer handler in this class follows the same
                // pattern.
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTask;
        }
        
        /// <summary>
        /// Returns every task row as a ScheduledTask linked both ways with its trigger. The result
        /// is never null: a null loginInfo, a missing table, a null DataSet or an empty table all
        /// give an empty list. Errors inside the inner try are logged and swallowed, and the list
        /// built up to that point is returned. For example, a failure on the third row returns the
        /// first two tasks.
        /// </summary>
        public static List<ScheduledTask> GetScheduledTasks(LoginInfo loginInfo)
        {
            List<ScheduledTask> retScheduledTaskList = new List<ScheduledTask>();
            try
            {
                if ((loginInfo != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);
                        
                        // When the database has no task table the fetcher is not called at all, so
                        // the caller gets an empty list instead of an SQL error.
                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskFetcher dataAccessor = new ScheduledTaskFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTasks();
                            if (dataSet != null)
                            {
                                // DataSet.Tables with a name that is not present returns null,
                                // which is treated the same as a table with no rows.
                                DataTable dataTable = dataSet.Tables["ScheduledTask"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    foreach (DataRow dataRow in dataTable.Rows)
                                    {
                                        // The cast needs the column to hold a Guid. A DBNull or
                                        // other type throws InvalidCastException, which the inner
                                        // handler logs, ending the loop with the tasks added so
                                        // far.
                                        Guid scheduledTaskGUID = (Guid)dataRow["scheduledTaskGUID"];
                                        // Each task costs its own trigger lookup. If no trigger
                                        // row exists the lookup returns null, so the Task
                                        // assignment two lines down throws NullReferenceException.
                                        // That is logged by the inner handler, and the task is not
                                        // added.
                                        ScheduledTaskTrigger scheduledTaskTrigger = GetScheduledTaskTriggerFromScheduledTask(loginInfo, scheduledTaskGUID);
                                        ScheduledTask scheduledTask = new ScheduledTask(dataRow, scheduledTaskTrigger);
                                        // The task receives its trigger through the constructor
                                        // and the trigger receives the task here, which completes
                                        // the two-way link; both objects have to exist before
                                        // either side can be set.
                                        scheduledTaskTrigger.Task = scheduledTask;
                                        retScheduledTaskList.Add(scheduledTask);
                                    }
                                }
                            }
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        // SqlException is caught before Exception so that the SQL Server error
                        // number can be logged with the message; both inner handlers only log,
                        // leaving the partial list to be returned.
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                    }
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTaskList;
        }

        /// <summary>
        /// Loads one task by GUID together with its trigger. Guid.Empty is rejected up front and
        /// gives null without a query; CreateScheduledTask uses that same value to get an empty
        /// DataSet, so the two uses stay apart. Also returns null when the table is missing, no row
        /// matches, or an inner handler logs an error.
        /// </summary>
        public static ScheduledTask GetScheduledTask(LoginInfo loginInfo, Guid scheduledTaskGUID)
        {
            ScheduledTask retScheduledTask = null;
            try
            {
                if ((loginInfo != null) && (scheduledTaskGUID != System.Guid.Empty))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskFetcher dataAccessor = new ScheduledTaskFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTask(scheduledTaskGUID);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTask"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    // Only the first row is used; any further rows returned for
                                    // the same GUID are ignored.
                                    DataRow dataRow = dataTable.Rows[0];
                                    // The trigger is looked up with the GUID passed in, not one
                                    // read from the row. If the lookup returns null, the Task
                                    // assignment throws, and the handler below sets the result
                                    // back to null after it was assigned.
                                    ScheduledTaskTrigger scheduledTaskTrigger = GetScheduledTaskTriggerFromScheduledTask(loginInfo, scheduledTaskGUID);
                                    retScheduledTask = new ScheduledTask(dataRow, scheduledTaskTrigger);
                                    scheduledTaskTrigger.Task = retScheduledTask;
                                }
                            }
                        }
                        else
                        {
                            retScheduledTask = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTask = null;
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTask = null;
                    }
                }
                else
                {
                    retScheduledTask = null;
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTask;
        }

        /// <summary>
        /// Loads one task by name through a database-side lookup, then its trigger. A null or empty
        /// taskName gives null without a query, though a name made only of spaces is still sent. If
        /// several rows share the name, the first returned row wins.
        /// </summary>
        public static ScheduledTask GetScheduledTask(LoginInfo loginInfo, string taskName)
        {
            ScheduledTask retScheduledTask = null;
            try
            {
                if ((loginInfo != null) && (taskName != null) && (taskName != ""))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskFetcher dataAccessor = new ScheduledTaskFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTask(taskName);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTask"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    DataRow dataRow = dataTable.Rows[0];
                                    // Only a name was supplied, so the key for the trigger lookup
                                    // comes from this row's scheduledTaskGUID column. A value that
                                    // is not a Guid throws here, and the handler below returns
                                    // null.
                                    System.Guid scheduledTaskGUID = (Guid)dataRow["scheduledTaskGUID"];
                                    ScheduledTaskTrigger scheduledTaskTrigger = GetScheduledTaskTriggerFromScheduledTask(loginInfo, scheduledTaskGUID);
                                    retScheduledTask = new ScheduledTask(dataRow, scheduledTaskTrigger);
                                    scheduledTaskTrigger.Task = retScheduledTask;
                                }
                            }
                        }
                        else
                        {
                            retScheduledTask = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTask = null;
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTask = null;
                    }
                }
                else
                {
                    retScheduledTask = null;
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTask;
        }

        /// <summary>
        /// Saves a task's pending inserts and edits. This covers both a new task from
        /// CreateScheduledTask and a changed one from a Get method. Returns true when the save
        /// succeeds or when nothing is pending. Returns false for null arguments, a missing table,
        /// a null DataSet, a null result from the modifier, or a logged error.
        /// </summary>
        public static bool SetScheduledTask(LoginInfo loginInfo, ScheduledTask scheduledTask)
        {
            bool retIsSuccessful = false;
            try
            {
                if ((loginInfo != null) && (scheduledTask != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            // The DataSet comes from the task object itself, so only rows held by
                            // that object are considered for saving.
                            DataSet dataSet = scheduledTask.DataSet;
                            if (dataSet != null)
                            {
                                // Deleted rows are left out of both this check and the copy below,
                                // so a row marked for deletion is not removed here;
                                // DeleteScheduledTask sends those.
                                if (dataSet.HasChanges(DataRowState.Added | DataRowState.Modified))
                                {
                                    ScheduledTaskModifier dataAccessor = new ScheduledTaskModifier();
                                    dataAccessor.LoginInfo = loginInfo;

                                    // GetChanges copies only the added and modified rows into a
                                    // new DataSet. For a DataSet with one edited row and two
                                    // unchanged rows, the modifier receives one row.
                                    DataSet dataSetChanges = dataSet.GetChanges(DataRowState.Added | DataRowState.Modified);
                                    DataSet dataSetFromDatabase = dataAccessor.UpdateScheduledTask(dataSetChanges);
                                    if (dataSetFromDatabase != null)
                                    {
                                        // Merging copies the values in the modifier's returned
                                        // DataSet back into the caller's rows. AcceptChanges then
                                        // marks every row Unchanged, so a second call with no new
                                        // edits takes the no-change branch and returns true
                                        // without a query.
                                        dataSet.Merge(dataSetFromDatabase);
                                        dataSet.AcceptChanges();
                                        retIsSuccessful = true;
                                    }
                                    else
                                    {
                                        retIsSuccessful = false;
                                    }
                                }
                                else
                                {
                                    // Having nothing pending counts as success, so callers can
                                    // call this after any edit without checking first.
                                    retIsSuccessful = true;
                                }
                            }
                            else
                            {
                                retIsSuccessful = false;
                            }
                        }
                        else
                        {
                            retIsSuccessful = false;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retIsSuccessful = false;
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retIsSuccessful = false;
                    }
                }
                else
                {
                    retIsSuccessful = false;
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retIsSuccessful;
        }

        /// <summary>
        /// Builds a new, unsaved task named taskName together with a new, unsaved trigger, and
        /// links them both ways. Nothing is written to the database here; saving goes through
        /// SetScheduledTask and, for the trigger, SetScheduledTaskTrigger. No check against
        /// existing task names is made. Returns null for a null or empty name, a missing table, a
        /// fetch that returns rows, or any logged error.
        /// </summary>
        public static ScheduledTask CreateScheduledTask(LoginInfo loginInfo, string taskName)
        {
            ScheduledTask retScheduledTask = null;
            try
            {
                if ((loginInfo != null) && (taskName != null) && (taskName != ""))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);
                        
                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskFetcher dataAccessor = new ScheduledTaskFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            // Note: passing empty GUID, to get an empty data set.
                            DataSet dataSet = dataAccessor.GetScheduledTask(Guid.Empty);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTask"];
                                // Rows.Count == 0 confirms that the fetch gave a table with
                                // columns but no rows; if rows did come back, no new row is built
                                // and the method returns null.
                                if ((dataTable != null) && (dataTable.Rows.Count == 0))
                                {
                                    // The new row is made from the fetched table, so it has the
                                    // same columns the fetcher and modifier work with;
                                    // ScheduledTask.CreateNewDataRow fills in its contents from
                                    // taskName.
                                    DataRow dataRow = ScheduledTask.CreateNewDataRow(dataTable, taskName);

                                    if (dataRow != null)
                                    {
                                        // If the trigger table is missing or the trigger cannot be
                                        // built, this returns null and the Task assignment below
                                        // throws. The handler logs that and returns null, so this
                                        // method only returns a task that has a trigger.
                                        ScheduledTaskTrigger scheduledTaskTrigger = CreateScheduledTaskTrigger(loginInfo);
                                        retScheduledTask = new ScheduledTask(dataRow, scheduledTaskTrigger);
                                        scheduledTaskTrigger.Task = retScheduledTask;
                                    }
                                }
                            }
                        }
                        else
                        {
                            retScheduledTask = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTask = null;
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTask = null;
                    }
                }
                else
                {
                    retScheduledTask = null;
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTask;
        }

        /// <summary>
        /// Marks the task's rows deleted in its DataSet and sends only those deletions to the
        /// modifier, then merges and accepts the result. Returns true on success, or when marking
        /// produced no deleted rows. Returns false for null arguments, a missing table, a null
        /// DataSet, a null modifier result, or a logged error.
        /// </summary>
        public static bool DeleteScheduledTask(LoginInfo loginInfo, ScheduledTask scheduledTask)
        {
            bool retIsSuccessful = false;
            try
            {
                if ((loginInfo != null) && (scheduledTask != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            DataSet dataSet = scheduledTask.DataSet;
                            if (dataSet != null)
                            {
                                // Delete runs before the change check and alters the caller's
                                // DataSet at once. If the database call then fails or returns
                                // null, the rows stay marked Deleted locally while the database
                                // still holds them.
                                scheduledTask.Delete();
                                if (dataSet.HasChanges(DataRowState.Deleted))
                                {
                                    ScheduledTaskModifier dataAccessor = new ScheduledTaskModifier();
                                    dataAccessor.LoginInfo = loginInfo;

                                    // Only deleted rows are copied into the DataSet sent to the
                                    // modifier, so other unsaved edits in the same DataSet are not
                                    // written by a delete.
                                    DataSet dataSetChanges = dataSet.GetChanges(DataRowState.Deleted);
                                    DataSet dataSetFromDatabase = dataAccessor.DeleteScheduledTask(dataSetChanges);
                                    if (dataSetFromDatabase != null)
                                    {
                                        // AcceptChanges removes rows in the Deleted state from
                                        // their tables, so once this succeeds the task object no
                                        // longer has those rows behind it.
                                        dataSet.Merge(dataSetFromDatabase);
                                        dataSet.AcceptChanges();
                                        retIsSuccessful = true;
                                    }
                                    else
                                    {
                                        retIsSuccessful = false;
                                    }
                                }
                                else
                                {
                                    retIsSuccessful = true;
                                }
                            }
                            else
                            {
                                retIsSuccessful = false;
                            }
                        }
                        else
                        {
                            retIsSuccessful = false;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retIsSuccessful = false;
                    }
                    catch (System.Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retIsSuccessful = false;
                    }
                }
                else
                {
                    retIsSuccessful = false;
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retIsSuccessful;
        }
        # endregion

        # region ScheduledTaskTrigger functions
        /// <summary>
        /// Finds the task that owns a trigger, using the trigger's ScheduledTaskTriggerGUID. It
        /// builds the task around the trigger passed in, so the task and the caller share that one
        /// trigger object. It leaves the trigger's Task unset; both callers in this class set it.
        /// It checks dbo.ScheduledTask, not the trigger table, because it reads task rows.
        /// </summary>
        private static ScheduledTask GetScheduledTaskFromScheduledTaskTrigger(LoginInfo loginInfo, ScheduledTaskTrigger scheduledTaskTrigger)
        {
            ScheduledTask retScheduledTask = null;
            try
            {
                if ((loginInfo != null) && (scheduledTaskTrigger != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTask";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskFetcher dataAccessor = new ScheduledTaskFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTaskFromScheduledTaskTrigger(scheduledTaskTrigger.ScheduledTaskTriggerGUID);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTask"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    // The first row wins. A trigger that no task references yields
                                    // no rows, and the method returns null.
                                    DataRow dataRow = dataTable.Rows[0];
                                    retScheduledTask = new ScheduledTask(dataRow, scheduledTaskTrigger);
                                }
                            }
                        }
                        else
                        {
                            retScheduledTask = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTask = null;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTask = null;
                    }
                }
                else
                {
                    retScheduledTask = null;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }
            
            return retScheduledTask;
        }

        /// <summary>
        /// Returns every trigger row as a ScheduledTaskTrigger with its owning task attached. A
        /// trigger with no owning task keeps a null Task and is still added to the list. As in
        /// GetScheduledTasks, the list is never null, errors are logged, and the triggers gathered
        /// so far are returned. Each row adds a separate task lookup.
        /// </summary>
        public static List<ScheduledTaskTrigger> GetScheduledTaskTriggers(LoginInfo loginInfo)
        {
            List<ScheduledTaskTrigger> retScheduledTaskTriggerList = new List<ScheduledTaskTrigger>();
            try
            {
                if ((loginInfo != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskTriggerFetcher dataAccessor = new ScheduledTaskTriggerFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTaskTriggers();
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTaskTrigger"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    foreach (DataRow dataRow in dataTable.Rows)
                                    {
                                        ScheduledTaskTrigger scheduledTaskTrigger = new ScheduledTaskTrigger(dataRow);
                                        // The trigger is built first and handed to the lookup, so
                                        // the returned task wraps this same trigger object. The
                                        // next line completes the two-way link and stores a null
                                        // result as it is.
                                        ScheduledTask scheduledTask = GetScheduledTaskFromScheduledTaskTrigger(loginInfo, scheduledTaskTrigger);
                                        scheduledTaskTrigger.Task = scheduledTask;
                                        retScheduledTaskTriggerList.Add(scheduledTaskTrigger);
                                    }
                                }
                            }
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                    }
                }
            }
            catch (System.Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retScheduledTaskTriggerList;
        }

        /// <summary>
        /// Loads one trigger by GUID and attaches its owning task, which is null when no task
        /// references it. Guid.Empty gives null without a query, keeping it apart from the empty
        /// fetch in CreateScheduledTaskTrigger. Also returns null when the table is missing, no row
        /// matches, or an error is logged.
        /// </summary>
        public static ScheduledTaskTrigger GetScheduledTaskTrigger(LoginInfo loginInfo, Guid scheduledTaskTriggerGUID)
        {
            ScheduledTaskTrigger retScheduledTaskTrigger = null;
            try
            {
                if ((loginInfo != null) && (scheduledTaskTriggerGUID != System.Guid.Empty))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskTriggerFetcher dataAccessor = new ScheduledTaskTriggerFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTaskTrigger(scheduledTaskTriggerGUID);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTaskTrigger"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    // Only the first returned row is used.
                                    retScheduledTaskTrigger = new ScheduledTaskTrigger(dataTable.Rows[0]);
                                    ScheduledTask scheduledTask = GetScheduledTaskFromScheduledTaskTrigger(loginInfo, retScheduledTaskTrigger);
                                    retScheduledTaskTrigger.Task = scheduledTask;
                                }
                            }
                        }
                        else
                        {
                            retScheduledTaskTrigger = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTaskTrigger = null;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTaskTrigger = null;
                    }
                }
                else
                {
                    retScheduledTaskTrigger = null;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }
            
            return retScheduledTaskTrigger;
        }
        
        /// <summary>
        /// Saves the trigger's pending inserts and edits the same way SetScheduledTask does for
        /// tasks: copy the added and modified rows, send them to the modifier, then merge the
        /// result back and accept the changes. Returns true when the save succeeds or nothing is
        /// pending. A null trigger DataSet has no else branch, so the initial false is returned.
        /// </summary>
        public static bool SetScheduledTaskTrigger(LoginInfo loginInfo, ScheduledTaskTrigger scheduledTaskTrigger)
        {
            bool retIsSuccessful = false;
            try
            {
                if ((loginInfo != null) && (scheduledTaskTrigger != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            DataSet dataSet = scheduledTaskTrigger.DataSet;
                            if (dataSet != null)
                            {
                                if (dataSet.HasChanges(DataRowState.Added | DataRowState.Modified))
                                {
                                    ScheduledTaskTriggerModifier dataAccessor = new ScheduledTaskTriggerModifier();
                                    dataAccessor.LoginInfo = loginInfo;

                                    DataSet dataSetChanges = dataSet.GetChanges(DataRowState.Added | DataRowState.Modified);
                                    DataSet dataSetFromDatabase = dataAccessor.UpdateScheduledTaskTrigger(dataSetChanges);
                                    if (dataSetFromDatabase != null)
                                    {
                                        // After the merge, AcceptChanges leaves the trigger's rows
                                        // Unchanged, so repeated calls without edits return true
                                        // without a query.
                                        dataSet.Merge(dataSetFromDatabase);
                                        dataSet.AcceptChanges();
                                        retIsSuccessful = true;
                                    }
                                    else
                                    {
                                        retIsSuccessful = false;
                                    }
                                }
                                else
                                {
                                    retIsSuccessful = true;
                                }
                            }
                        }
                        else
                        {
                            retIsSuccessful = false;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retIsSuccessful = false;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retIsSuccessful = false;
                    }
                }
                else
                {
                    retIsSuccessful = false;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retIsSuccessful;
        }

        /// <summary>
        /// Builds a new, unsaved trigger row that has the columns of the trigger table, and nothing
        /// is written here. The trigger's Task is left unset; CreateScheduledTask fills it in when
        /// it calls this. Returns null for a null loginInfo, a missing table, a fetch that returns
        /// rows, or a logged error.
        /// </summary>
        public static ScheduledTaskTrigger CreateScheduledTaskTrigger(LoginInfo loginInfo)
        {
            ScheduledTaskTrigger retScheduledTaskTrigger = null;
            try
            {
                if ((loginInfo != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskTriggerFetcher dataAccessor = new ScheduledTaskTriggerFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            // Guid.Empty is used as a key that should match no row, so the fetch
                            // returns only the table's columns. The Rows.Count == 0 check below
                            // returns null if rows come back anyway.
                            DataSet dataSet = dataAccessor.GetScheduledTaskTrigger(System.Guid.Empty);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTaskTrigger"];
                                if ((dataTable != null) && (dataTable.Rows.Count == 0))
                                {
                                    retScheduledTaskTrigger = new ScheduledTaskTrigger(ScheduledTaskTrigger.CreateNewDataRow(dataTable));
                                }
                            }
                        }
                        else
                        {
                            retScheduledTaskTrigger = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTaskTrigger = null;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTaskTrigger = null;
                    }
                }
                else
                {
                    retScheduledTaskTrigger = null;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }
            
            return retScheduledTaskTrigger;
        }

        /// <summary>
        /// Marks the trigger's rows deleted, sends them to the modifier, then merges and accepts
        /// the result. Returns true on success or when nothing was marked, and false for null
        /// arguments, a missing table, a null DataSet, a null modifier result, or a logged error.
        /// The owning task's rows are not touched here.
        /// </summary>
        public static bool DeleteScheduledTaskTrigger(LoginInfo loginInfo, ScheduledTaskTrigger scheduledTaskTrigger)
        {
            bool retIsSuccessful = false;
            try
            {
                if ((loginInfo != null) && (scheduledTaskTrigger != null))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            DataSet dataSet = scheduledTaskTrigger.DataSet;
                            if (dataSet != null)
                            {
                                // Delete marks rows in the caller's DataSet before any database
                                // work, so a later failure leaves them marked Deleted locally.
                                scheduledTaskTrigger.Delete();
                                if (dataSet.HasChanges(DataRowState.Deleted))
                                {
                                    ScheduledTaskTriggerModifier dataAccessor = new ScheduledTaskTriggerModifier();
                                    dataAccessor.LoginInfo = loginInfo;

                                    dataSet.GetChanges();
                                    DataSet dataSetFromDatabase = dataAccessor.DeleteScheduledTaskTrigger(dataSet);
                                    if (dataSetFromDatabase != null)
                                    {
                                        dataSet.Merge(dataSetFromDatabase);
                                        // Once the modifier returns a DataSet, AcceptChanges
                                        // removes the deleted rows from the trigger's tables.
                                        dataSet.AcceptChanges();
                                        retIsSuccessful = true;
                                    }
                                    else
                                    {
                                        retIsSuccessful = false;
                                    }
                                }
                                else
                                {
                                    retIsSuccessful = true;
                                }
                            }
                            else
                            {
                                retIsSuccessful = false;
                            }
                        }
                        else
                        {
                            retIsSuccessful = false;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retIsSuccessful = false;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retIsSuccessful = false;
                    }
                }
                else
                {
                    retIsSuccessful = false;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }

            return retIsSuccessful;
        }

        /// <summary>
        /// Finds the trigger that belongs to a task, by the task's GUID, and returns it without a
        /// Task. The three task readers in this class set that link after they build the task.
        /// Guid.Empty gives null without a query. It also returns null when the trigger table is
        /// missing or has no matching row, which makes those readers fail at their Task assignment.
        /// </summary>
        private static ScheduledTaskTrigger GetScheduledTaskTriggerFromScheduledTask(LoginInfo loginInfo, Guid scheduledTaskGUID)
        {
            ScheduledTaskTrigger retScheduledTaskTrigger = null;
            try
            {
                if ((loginInfo != null) && (scheduledTaskGUID != System.Guid.Empty))
                {
                    try
                    {
                        DBManager dbm = new DBManager(loginInfo);
                        string schemaName = "dbo";
                        string tableName = "ScheduledTaskTrigger";
                        string fullTableName = string.Format("{0}.{1}", schemaName, tableName);

                        if (dbm.DoesTableExist(loginInfo.DatabaseName, fullTableName))
                        {
                            ScheduledTaskTriggerFetcher dataAccessor = new ScheduledTaskTriggerFetcher();
                            dataAccessor.LoginInfo = loginInfo;

                            DataSet dataSet = dataAccessor.GetScheduledTaskTriggerFromScheduledTask(scheduledTaskGUID);
                            if (dataSet != null)
                            {
                                DataTable dataTable = dataSet.Tables["ScheduledTaskTrigger"];
                                if ((dataTable != null) && (dataTable.Rows.Count > 0))
                                {
                                    // Only the first matching row is used, so a task with several
                                    // trigger rows is paired with whichever row the fetcher
                                    // returns first.
                                    retScheduledTaskTrigger = new ScheduledTaskTrigger(dataTable.Rows[0]);
                                }
                            }
                        }
                        else
                        {
                            retScheduledTaskTrigger = null;
                        }
                    }
                    catch (SqlException sqlEx)
                    {
                        Trace.WriteLine(string.Format("Exception: {0} ({1})", sqlEx.Message, sqlEx.Number));
                        retScheduledTaskTrigger = null;
                    }
                    catch (Exception ex)
                    {
                        Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                        retScheduledTaskTrigger = null;
                    }
                }
                else
                {
                    retScheduledTaskTrigger = null;
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(string.Format("Exception: {0}", ex.Message));
                throw;
            }
            
            return retScheduledTaskTrigger;
        }
    }
}
        # endregion
