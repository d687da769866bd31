/*
 * Saves recalls, recall settings, time-desire rows and patient link rows to the database. Each
 * method loads command text or procedure names, parameter arrays, the command type and a source
 * table into fields inherited from OPUSModifier, then calls SaveData, which runs them. The DataSet
 * methods map each parameter to a column through its SourceColumn, so every changed row of the
 * named table feeds the matching command, and they return the same DataSet. The remaining methods
 * build text SQL with their values bound directly and return or test SaveData's integer result.
 * These settings stay on the instance between calls, so several methods blank the command strings
 * they do not use.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;
namespace OPUS.DataAccess.Scheduler {
	public class RecallModifier : OPUSModifier {

		public RecallModifier():base() {}

		/// <summary>
		/// Deletes through the DeleteRecall procedure. Each deleted row of the DataSet's Recall
		/// table supplies its RecallGUID and TS_Recall values through the SourceColumn mappings.
		/// </summary>
		public virtual DataSet DeleteRecallToSource(DataSet dsToDelete){
		
			this.deleteParams = new SqlParameter[2];
			this.deleteParams[0] = new SqlParameter("@RecallGUID", SqlDbType.UniqueIdentifier, 4, "RecallGUID");
			this.deleteParams[1] = new SqlParameter("@TS_Recall", SqlDbType.Timestamp, 8, "TS_Recall");

			this.DeleteString = "DeleteRecall";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "Recall";
			this.SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP
			// deleteParams is cleared afterwards, so the next call on this instance does not start
			// with these delete parameters.
			this.deleteParams = null;

			return dsToDelete;
		}

		/// <summary>
		/// Follows the same steps as the Recall delete, keyed on RecallSettingGUID with
		/// TS_RecallSetting sent along, for rows of the RecallSetting table.
		/// </summary>
		public virtual DataSet DeleteRecallSettingToSource(DataSet dsToDelete){
			
			this.deleteParams = new SqlParameter[2];
			this.deleteParams[0] = new SqlParameter("@RecallSettingGUID", SqlDbType.UniqueIdentifier, 4, "RecallSettingGUID");
			this.deleteParams[1] = new SqlParameter("@TS_RecallSetting", SqlDbType.Timestamp, 8, "TS_RecallSetting");

			this.DeleteString = "DeleteRecallSetting";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "RecallSetting";
			this.SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return dsToDelete;
		}

		/// <summary>
		/// Only the RecallTimeDesiresGUID key is bound; no timestamp column goes to
		/// DeleteRecallTimeDesires.
		/// </summary>
		public virtual DataSet DeleteRecallTimeDesiresToSource(DataSet dsToDelete){
			
			this.deleteParams = new SqlParameter[1];
			this.deleteParams[0] = new SqlParameter("@RecallTimeDesiresGUID", SqlDbType.UniqueIdentifier, 4, "RecallTimeDesiresGUID");

			this.DeleteString = "DeleteRecallTimeDesires";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "RecallTimeDesires";
			this.SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP
			this.deleteParams = null;

			return dsToDelete;
		}

		/// <summary>
		/// Link rows are identified by the pair Patient_ID1 and Patient_ID2 rather than by a GUID.
		/// </summary>
		public virtual DataSet DeletelnkRecallPatientToSource(DataSet dsToDelete){
		
			this.deleteParams = new SqlParameter[2];
			this.deleteParams[0] = new SqlParameter("@Patient_ID1", SqlDbType.Int, 4, "Patient_ID1");
			this.deleteParams[1] = new SqlParameter("@Patient_ID2", SqlDbType.Int, 4, "Patient_ID2");

			this.DeleteString = "DeletelnkRecallPatient";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "lnkRecallPatient";
			this.SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return dsToDelete;
		}


		/// <summary>
		/// Inserts and updates RecallSetting rows. The insert binds Patient_ID, so a new setting is
		/// attached to a patient. The update binds TS_RecallSetting in that position, so the update
		/// command receives no Patient_ID.
		/// </summary>
		public virtual DataSet UpdateRecallSettingToSource(DataSet dsToUpdate){

			this.insertParams = new SqlParameter[7];
			this.insertParams[0] = new SqlParameter("@RecallSettingGUID", SqlDbType.UniqueIdentifier, 4, "RecallSettingGUID");
			this.insertParams[1] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
			this.insertParams[2] = new SqlParameter("@NotifyType", SqlDbType.TinyInt, 1, "NotifyType");
			this.insertParams[3] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
			this.insertParams[4] = new SqlParameter("@TimeDesires", SqlDbType.Bit, 1, "TimeDesires");
			this.insertParams[5] = new SqlParameter("@SelfCaller", SqlDbType.Bit, 1, "SelfCaller");
			this.insertParams[6] = new SqlParameter("@Blank", SqlDbType.Bit, 1, "Blank");

			this.updateParams = new SqlParameter[7];
			this.updateParams[0] = new SqlParameter("@RecallSettingGUID", SqlDbType.UniqueIdentifier, 4, "RecallSettingGUID");
			this.updateParams[1] = new SqlParameter("@TS_RecallSetting", SqlDbType.Timestamp, 0, "TS_RecallSetting");
			this.updateParams[2] = new SqlParameter("@NotifyType", SqlDbType.TinyInt, 1, "NotifyType");
			this.updateParams[3] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
			this.updateParams[4] = new SqlParameter("@TimeDesires", SqlDbType.Bit, 1, "TimeDesires");
			this.updateParams[5] = new SqlParameter("@SelfCaller", SqlDbType.Bit, 1, "SelfCaller");
			this.updateParams[6] = new SqlParameter("@Blank", SqlDbType.Bit, 1, "Blank");

			this.InsertString = "InsertRecallSetting";
			this.UpdateString = "UpdateRecallSetting";
			// Overwrites any delete procedure name left by an earlier delete call on this
			// instance, so it is not carried into this save.
			this.DeleteString = "";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "RecallSetting";
			this.SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return dsToUpdate;
		}

        /// <summary>
        /// Refreshes every Recall row that uses the given booking model. BookingDuration takes the
        /// model's Duration, and SchedulerText takes its Description passed through
        /// dbo.Decryptstring. Example: model 7 with Duration 30 sets BookingDuration to 30 on each
        /// recall whose BookingModel_ID is 7, and recalls of other models are untouched.
        /// </summary>
        public virtual void UpdateRecallByBookingModelID(int bookingModelID)
        {
            InsertString = "";
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@BookingModelID", bookingModelID);
            // SqlClient does not send a parameter whose Value is null, so a null password is
            // replaced by an empty string.
            updateParams[1] = new SqlParameter("@DbPassword", (object)LoginInfo.DbPassword ?? string.Empty);
            UpdateString = "UPDATE Recall Set BookingDuration = (SELECT Duration FROM BookingModel WHERE BookingModelID = @BookingModelID), SchedulerText = (SELECT [dbo].[Decryptstring](Description, @DbPassword) FROM BookingModel WHERE BookingModelID = @BookingModelID) WHERE BookingModel_ID = @BookingModelID";
            DeleteString = "";
            SourceTable = "Recall";
            CmdType = CommandType.Text;
            // The parameterless SaveData runs the text UPDATE, and its result is discarded.
            SaveData();
        }

		/// <summary>
		/// Saves rows of the DataSet's RecallImport table. New rows go through InsertRecallImport.
		/// Changed rows go through the same UpdateRecall procedure that UpdateRecallToSource uses,
		/// so the update array carries all sixteen of that procedure's parameters.
		/// </summary>
		public virtual DataSet UpdateRecallImportToSource(DataSet ds){

			this.insertParams = new SqlParameter[10];
			this.insertParams[0] = new SqlParameter("@RecallGUID", SqlDbType.UniqueIdentifier, 4, "RecallGUID");
			this.insertParams[1] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
			this.insertParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
			this.insertParams[3] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
			this.insertParams[4] = new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID");
			this.insertParams[5] = new SqlParameter("@RecallInterval", SqlDbType.TinyInt, 1, "RecallInterval");
			this.insertParams[6] = new SqlParameter("@NextRecall", SqlDbType.SmallDateTime, 4, "NextRecall");
			this.insertParams[7] = new SqlParameter("@BookingDuration", SqlDbType.TinyInt, 1, "BookingDuration");
			this.insertParams[8] = new SqlParameter("@SchedulerText", SqlDbType.NVarChar, 150, "SchedulerText");
			this.insertParams[9] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");

			// Unlike the insert, the update also binds TS_Recall and LastRecall.
			this.updateParams = new SqlParameter[16];
			this.updateParams[0] = new SqlParameter("@RecallGUID", SqlDbType.UniqueIdentifier, 4, "RecallGUID");
			this.updateParams[1] = new SqlParameter("@TS_Recall", SqlDbType.Timestamp, 0, "TS_Recall");
			this.updateParams[2] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
			this.updateParams[3] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
			this.updateParams[4] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
			this.updateParams[5] = new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID");
			this.updateParams[6] = new SqlParameter("@RecallInterval", SqlDbType.TinyInt, 1, "RecallInterval");
			this.updateParams[7] = new SqlParameter("@LastRecall", SqlDbType.SmallDateTime, 4, "LastRecall");
			this.updateParams[8] = new SqlParameter("@NextRecall", SqlDbType.SmallDateTime, 4, "NextRecall");
			this.updateParams[9] = new SqlParameter("@BookingDuration", SqlDbType.TinyInt, 1, "BookingDuration");
			this.updateParams[10] = new SqlParameter("@SchedulerText", SqlDbType.NVarChar, 150, "SchedulerText");
			this.updateParams[11] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
			// An imported recall has no tag, level, queue category or event (RecallImport has no such columns).
			this.updateParams[12] = new SqlParameter("@RecallTag", DBNull.Value);
			this.updateParams[13] = new SqlParameter("@Level", DBNull.Value);
			this.updateParams[14] = new SqlParameter("@QueueCategory_GUID", DBNull.Value);
			this.updateParams[15] = new SqlParameter("@EventValue", DBNull.Value);

			this.InsertString = "InsertRecallImport";
			this.UpdateString = "UpdateRecall";
			this.DeleteString = "";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "RecallImport";
			// Passes OutputParameters as the first row-source setting, where the other
			// three-setting saves in this class pass FirstReturnedRecord.
			this.SaveData(ds, UpdateRowSource.OutputParameters, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return ds;
		}

		/// <summary>
		/// Inserts and updates rows of the Recall table. The insert takes fourteen parameters and
		/// has no TS_Recall or LastRecall. The update adds both, giving sixteen, and binds
		/// RecallTag, Level, QueueCategory_GUID and EventValue from the row instead of the DBNull
		/// values the import path sends.
		/// </summary>
		public virtual DataSet UpdateRecallToSource(DataSet dsToUpdate){

			this.insertParams = new SqlParameter[14];
			this.insertParams[0] = new SqlParameter("@RecallGUID", SqlDbType.UniqueIdentifier, 4, "RecallGUID");
			this.insertParams[1] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
			this.insertParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
			this.insertParams[3] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
			this.insertParams[4] = new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID");
			this.insertParams[5] = new SqlParameter("@RecallInterval", SqlDbType.TinyInt, 1, "RecallInterval");
			this.insertParams[6] = new SqlParameter("@NextRecall", SqlDbType.SmallDateTime, 4, "NextRecall");
			this.insertParams[7] = new SqlParameter("@BookingDuration", SqlDbType.TinyInt, 1, "BookingDuration");
			this.insertParams[8] = new SqlParameter("@SchedulerText", SqlDbType.NVarChar, 150, "SchedulerText");
			this.insertParams[9] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
			this.insertParams[10] = new SqlParameter("@RecallTag", SqlDbType.VarChar, 50, "RecallTag"); //9.96 #1365
			this.insertParams[11] = new SqlParameter("@Level", SqlDbType.Int, 4, "Level"); //9.96 #1365
			this.insertParams[12] = new SqlParameter("@QueueCategory_GUID", SqlDbType.UniqueIdentifier, 4, "QueueCategory_GUID");
			this.insertParams[13] = new SqlParameter("@EventValue", SqlDbType.Int, 4, "EventValue");

			this.updateParams = new SqlParameter[16];
			this.updateParams[0] = new SqlParameter("@RecallGUID", SqlDbType.UniqueIdentifier, 4, "RecallGUID");
			this.updateParams[1] = new SqlParameter("@TS_Recall", SqlDbType.Timestamp, 0, "TS_Recall");
			this.updateParams[2] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
			this.updateParams[3] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
			this.updateParams[4] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
			this.updateParams[5] = new SqlParameter("@BookingModel_ID", SqlDbType.Int, 4, "BookingModel_ID");
			this.updateParams[6] = new SqlParameter("@RecallInterval", SqlDbType.TinyInt, 1, "RecallInterval");
			this.updateParams[7] = new SqlParameter("@LastRecall", SqlDbType.SmallDateTime, 4, "LastRecall");
			this.updateParams[8] = new SqlParameter("@NextRecall", SqlDbType.SmallDateTime, 4, "NextRecall");
			this.updateParams[9] = new SqlParameter("@BookingDuration", SqlDbType.TinyInt, 1, "BookingDuration");
			this.updateParams[10] = new SqlParameter("@SchedulerText", SqlDbType.NVarChar, 150, "SchedulerText");
			this.updateParams[11] = new SqlParameter("@Notes", SqlDbType.VarChar, 500, "Notes");
			this.updateParams[12] = new SqlParameter("@RecallTag", SqlDbType.VarChar, 50, "RecallTag"); //9.96 #1365
			this.updateParams[13] = new SqlParameter("@Level", SqlDbType.Int, 4, "Level"); //9.96 #1365
			this.updateParams[14] = new SqlParameter("@QueueCategory_GUID", SqlDbType.UniqueIdentifier, 4, "QueueCategory_GUID");
			this.updateParams[15] = new SqlParameter("@EventValue", SqlDbType.Int, 4, "EventValue");

			this.InsertString = "InsertRecall";
			this.UpdateString = "UpdateRecall";
			this.DeleteString = "";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "Recall";
			this.SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return dsToUpdate;
		}


		/// <summary>
		/// RecallSetting_GUID ties each new row to its setting, so the parent setting has to be saved
		/// first; an update (UpdateRecallTimeDesires) keeps the row's setting.
		/// </summary>
		public virtual DataSet UpdateRecallTimeDesiresToSource(DataSet dsToUpdate){

			this.insertParams = new SqlParameter[5];
			this.insertParams[0] = new SqlParameter("@RecallTimeDesiresGUID", SqlDbType.UniqueIdentifier, 4, "RecallTimeDesiresGUID");
			this.insertParams[1] = new SqlParameter("@RecallSetting_GUID", SqlDbType.UniqueIdentifier, 4, "RecallSetting_GUID");
			this.insertParams[2] = new SqlParameter("@DayIndex", SqlDbType.TinyInt, 1, "DayIndex");
			this.insertParams[3] = new SqlParameter("@StartTime", SqlDbType.SmallDateTime, 4, "StartTime");
			this.insertParams[4] = new SqlParameter("@EndTime", SqlDbType.SmallDateTime, 4, "EndTime");

			// The update binds neither RecallSetting_GUID nor a timestamp column, only the key and
			// the day and time values.
			this.updateParams = new SqlParameter[4];
			this.updateParams[0] = new SqlParameter("@RecallTimeDesiresGUID", SqlDbType.UniqueIdentifier, 4, "RecallTimeDesiresGUID");
			this.updateParams[1] = new SqlParameter("@DayIndex", SqlDbType.TinyInt, 1, "DayIndex");
			this.updateParams[2] = new SqlParameter("@StartTime", SqlDbType.SmallDateTime, 4, "StartTime");
			this.updateParams[3] = new SqlParameter("@EndTime", SqlDbType.SmallDateTime, 4, "EndTime");

			this.InsertString = "InsertRecallTimeDesires";
			this.UpdateString = "UpdateRecallTimeDesires";
			this.DeleteString = "";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "RecallTimeDesires";
			this.SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);//no child tables; exec normal SP

			return dsToUpdate;
		}


		/// <summary>
		/// Only inserts are configured. UpdateString and DeleteString are blanked, and the
		/// one-argument SaveData is used instead of the three row-source settings.
		/// </summary>
		public virtual DataSet UpdatelnkRecallPatientToSource(DataSet dsToUpdate){

			this.insertParams = new SqlParameter[2];
			this.insertParams[0] = new SqlParameter("@Patient_ID1", SqlDbType.Int, 4, "Patient_ID1");
			this.insertParams[1] = new SqlParameter("@Patient_ID2", SqlDbType.Int, 4, "Patient_ID2");

			this.InsertString = "InsertlnkRecallPatient";
			this.UpdateString = "";
			this.DeleteString = "";
			this.CmdType = CommandType.StoredProcedure;
			this.SourceTable = "lnkRecallPatient";
			this.SaveData(dsToUpdate);

			return dsToUpdate;
		}

		#region "OPUS 10 Added"

		/// <summary>
		/// Moves the current NextRecall into LastRecall and stores the date part of newDate as the
		/// new NextRecall. SQL Server evaluates each right-hand side of SET against the row as it
		/// was before the update, so LastRecall receives the old NextRecall. Example: a newDate at
		/// 14:30 is stored at midnight of that day.
		/// </summary>
		public bool UpdateNextRecall(string recallGUID, DateTime newDate) {
			//Update Next Recall
			//Last Recall = Next Recall
			this.updateParams = new SqlParameter[2];
			this.updateParams[0] = new SqlParameter("@NextRecall", newDate.Date);
			this.updateParams[1] = new SqlParameter("@RecallGUID", recallGUID);

			this.InsertString = "";
			this.UpdateString = "UPDATE Recall Set LastRecall = NextRecall, NextRecall = @NextRecall WHERE RecallGUID = @RecallGUID";
			this.DeleteString = "";
			this.SourceTable = "Recall";
			this.CmdType = CommandType.Text;

			// Any nonzero SaveData result counts as success.
			return (this.SaveData() != 0);
		}

		/// <summary>
		/// Moves recalls to a new business and employee. The recalls are chosen either by an
		/// explicit GUID list or by their current business and employee. A non-empty recallID takes
		/// precedence, and the old IDs are then ignored. recallID must not be null, since its
		/// Length is read first.
		/// </summary>
		public int UpdateRecallProvider(string recallID,int oldBusID, int oldEmpID, int newBusID, int newEmpID) {
            InsertString = "";
            if(recallID.Length !=0)
            {
                // Each comma-separated entry is trimmed of spaces and single quotes and bound as
                // its own parameter. Example: "'a1', 'b2'" becomes @RecallID0 = a1 and @RecallID1
                // = b2, giving WHERE RecallGUID IN (@RecallID0, @RecallID1).
                string[] recallIDs = recallID.Split(',');
                string[] paramNames = new string[recallIDs.Length];
                updateParams = new SqlParameter[recallIDs.Length];
                for (int i = 0; i < recallIDs.Length; i++)
                {
                    paramNames[i] = "@RecallID" + i.ToString();
                    updateParams[i] = new SqlParameter(paramNames[i], recallIDs[i].Trim(' ', '\''));
                }
                UpdateString = "UPDATE Recall Set Employee_ID = " + newEmpID.ToString() + ", Business_ID = " + newBusID.ToString() + " WHERE RecallGUID IN (" + string.Join(", ", paramNames) + ")";
            }
            else
            {
                string busID =  "";
                string empID = "";

			    // Each old ID is turned into a condition. -2 matches a NULL column, -1 matches
			    // nothing, 0 matches any value, and any other number matches that ID. Example:
			    // oldBusID 0 with oldEmpID -2 moves every recall that has no employee, whatever
			    // its business. A -1 on either side makes the whole WHERE false, so no row
			    // changes.
			    switch (oldBusID) {
				    case -2:
					    busID = "Business_ID  IS NULL ";
					    break;
				    case -1:
					    busID = " 1 = 0";
					    break;
				    case 0:
					    busID = " 1 = 1";
					    break;
				    default:
					    busID = "Business_ID = " + oldBusID.ToString();
					    break;
			    }

			    switch (oldEmpID) {
				    case -2:
					    empID = "Employee_ID  IS NULL ";
					    break;
				    case -1:
					    empID = " 1 = 0";
					    break;
				    case 0:
					    empID = " 1 = 1";
					    break;
				    default:
					    empID = "Employee_ID = " + oldEmpID.ToString();
					    break;
			    }

                // The two conditions are joined with AND, so a recall must satisfy both the
                // business test and the employee test to be moved.
                UpdateString = "UPDATE Recall Set Employee_ID = " + newEmpID.ToString() + ", Business_ID = " + newBusID.ToString() + " WHERE " + busID + " AND " + empID;
            }

			
			DeleteString = "";
			SourceTable = "Recall";
			CmdType = CommandType.Text;

			return SaveData();
		}
		#endregion

		#region "OPUS 11 Added"
		/// <summary>
		/// Sets NotifyType on the existing RecallSetting row of every patient whose RespBusiness_ID
		/// is businessId. Patients without a RecallSetting row are not touched;
		/// UpdateRecallSettingForNewPatient creates rows for those.
		/// </summary>
		public int UpdateRecallSettingForPatients(short notifyType, int businessId) {
			this.updateParams = new SqlParameter[2];
			this.updateParams[0] = new SqlParameter("@NotifyType", notifyType);
			this.updateParams[1] = new SqlParameter("@BusinessId", businessId);

			this.UpdateString = "UPDATE RecallSetting Set NotifyType = @NotifyType FROM RecallSetting INNER JOIN Patient ON Patient.ActorID = RecallSetting.Patient_ID WHERE Patient.RespBusiness_ID = @BusinessId";
			this.SourceTable = "RecallSetting";
			this.CmdType = CommandType.Text;

			return this.SaveData();
		}

		/// <summary>
		/// Runs the same update, limited to patients whose RespEmployee_ID is also employeeId.
		/// </summary>
		public int UpdateRecallSettingForPatients(short notifyType, int businessId, int employeeId) {
			this.updateParams = new SqlParameter[3];
			this.updateParams[0] = new SqlParameter("@NotifyType", notifyType);
			this.updateParams[1] = new SqlParameter("@BusinessId", businessId);
			this.updateParams[2] = new SqlParameter("@EmployeeId", employeeId);

			this.UpdateString = "UPDATE RecallSetting Set NotifyType = @NotifyType FROM RecallSetting INNER JOIN Patient ON Patient.ActorID = RecallSetting.Patient_ID WHERE Patient.RespBusiness_ID = @BusinessId AND Patient.RespEmployee_ID = @EmployeeId";
			this.SourceTable = "RecallSetting";
			this.CmdType = CommandType.Text;

			return this.SaveData();
		}

		/// <summary>
		/// Creates a RecallSetting row for each patient of businessId that has none yet. Each row
		/// gets a new GUID, the given NotifyType, empty Notes and all three flags set to 0. The NOT
		/// IN subquery skips patients that already have a setting, so a second run adds nothing.
		/// Pairing this with UpdateRecallSettingForPatients gives every patient of the business the
		/// same NotifyType.
		/// </summary>
		public int UpdateRecallSettingForNewPatient(short notifyType, int businessId) {
			System.Text.StringBuilder sql = new System.Text.StringBuilder();
			sql.AppendLine("INSERT INTO ");
			sql.AppendLine("RecallSetting (");
			sql.AppendLine("RecallSettingGUID, Patient_ID, NotifyType, Notes, TimeDesires, SelfCaller, Blank ");
			sql.AppendLine(")\t");
			sql.AppendLine("SELECT (NEWID()), ActorID, @NotifyType,'', 0,  0,  0 FROM Patient p ");
			sql.AppendLine("WHERE ActorID NOT IN (SELECT ActorID FROM Patient p ");
			sql.AppendLine("INNER JOIN RecallSetting");
			// The AND applies to the outer Patient query, so the business filter limits which
			// patients get a row, not the subquery.
			sql.AppendLine("ON RecallSetting.Patient_ID = p.ActorID) AND RespBusiness_ID = @BusinessId");

			this.insertParams = new SqlParameter[2];
			this.insertParams[0] = new SqlParameter("@NotifyType", notifyType);
			this.insertParams[1] = new SqlParameter("@BusinessId", businessId);

			// The whole statement goes in as InsertString and runs through the parameterless
			// SaveData.
			this.InsertString = sql.ToString();
			this.SourceTable = "RecallSetting";
			this.CmdType = CommandType.Text;

			return this.SaveData();
		}

		/// <summary>
		/// Runs the same insert, limited to patients whose RespEmployee_ID is also employeeId.
		/// </summary>
		public int UpdateRecallSettingForNewPatient(short notifyType, int businessId, int employeeId) {
			System.Text.StringBuilder sql = new System.Text.StringBuilder();
			sql.AppendLine("INSERT INTO ");
			sql.AppendLine("RecallSetting (");
			sql.AppendLine("RecallSettingGUID, Patient_ID, NotifyType, Notes, TimeDesires, SelfCaller, Blank ");
			sql.AppendLine(")\t");
			sql.AppendLine("SELECT (NEWID()), ActorID, @NotifyType,'', 0,  0,  0 FROM Patient p ");
			sql.AppendLine("WHERE ActorID NOT IN (SELECT ActorID FROM Patient p ");
			sql.AppendLine("INNER JOIN RecallSetting");
			sql.AppendLine("ON RecallSetting.Patient_ID = p.ActorID) AND RespBusiness_ID = @BusinessId AND RespEmployee_ID = @EmployeeId");

			this.insertParams = new SqlParameter[3];
			this.insertParams[0] = new SqlParameter("@NotifyType", notifyType);
			this.insertParams[1] = new SqlParameter("@BusinessId", businessId);
			this.insertParams[2] = new SqlParameter("@EmployeeId", employeeId);

			this.InsertString = sql.ToString();
			this.SourceTable = "RecallSetting";
			this.CmdType = CommandType.Text;

			return this.SaveData();
		}
		#endregion
	}
}
