/*
 * Reads and writes scheduling data through two access styles: DataSets filled by raw SQL, stored
 * procedures or data-access helper classes, and an Entity Framework context for journal records
 * and execute orders. The raw-SQL methods build SqlParameter lists and pass them to
 * DatabaseFactory. The lookups used by the free-period search rename their result tables so
 * callers can find them by name. The Description column of booking models is run through the
 * shared Decrypt helper before it is returned, and an empty key there falls back to the logged-in
 * user's DbPassword.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.DA;
using System.Data.SqlClient;
using System.Data.Entity;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.DA.EF;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.DA.EF.ExecuteOrderModel;
using System.Text;

namespace OPUS.BusinessLogic.Controllers {
	public class ScheduleController {
		private DA.EF.ExecuteOrderModel.Entities db;
		#region Old Stuff

		/// <summary>
		/// Get records from journal by id
		/// </summary>
		/// <param name="idList">ids of journal records to load</param>
		/// <returns>Loaded journal records</returns>
		public DataSet GetRecordsFromJournal(List<int> idList) {
			// A null or empty id list returns null, not an empty DataSet, so callers must check
			// for null before reading tables.
			if(idList == null || idList.Count == 0) {
				return null;
			}

			// The fetcher is given the current connection's login info before use, so it runs
			// under the same login as the rest of the session.
			DataAccess.Dental.RecordFetcher rf = new DataAccess.Dental.RecordFetcher() {
				LoginInfo = Facade.Connection.LoginInfo
			};
			return rf.GetRecordsFromJournal(idList);
		}

		#endregion

		#region EF Implementation

		/// <summary>
		/// Get records from journal by id using EF
		/// </summary>
		/// <param name="idList">ids of journal records to load</param>
		/// <returns>Loaded journal records</returns>
		public List<BusinessLogic.Entities.JournalRecord> GetRecordsFromJournalEF(List<int> idList) {
			// Contains on the id list is turned into an IN filter by the query provider. ToList
			// runs the query before the rows are converted to business entities by ToBusiness.
			return db.Journals.Where(jr => idList.Contains(jr.ID)).ToList<BusinessLogic.DA.EF.ExecuteOrderModel.Journal>().ToBusiness();
		}

		/// <summary>
		/// Save execute order
		/// </summary>
		/// <param name="eo">Execute order business entity</param>
		public void InsertExecuteOrderEF(BusinessLogic.Entities.ExecuteOrder eo) {
			// Each object added here and in the loops below is only queued in the context; none of
			// them reach the database until the single SaveChanges call at the end.
			db.ExecuteOrders.AddObject(eo.ToData());

			BusinessLogic.Helpers.GhostBookingAdapter adapter = new BusinessLogic.Helpers.GhostBookingAdapter();
			// One GhostBookingObject is queued per ghost booking, and one Treatment is queued per
			// journal record inside that booking. For example, two bookings with three records
			// each queue two ghost objects and six treatments.
			foreach(var gb in eo.GhostBookings) {
				BusinessLogic.DA.EF.ExecuteOrderModel.GhostBookingObject gho = adapter.BuildGhostBookingObject(gb);
				db.GhostBookingObjects.AddObject(gho);

				foreach(var jr in gb.JournalRecords) {
					BusinessLogic.DA.EF.ExecuteOrderModel.Treatment t = adapter.BuildTreatment(jr);
					db.Treatment.AddObject(t);
				}
			}
			db.SaveChanges();
		}

		#endregion

		#region Insert Journal History Records and Wiatinglist Records
		/// <summary>
		/// Insert journal history records and waitinglist records 
		///  for execute order in a resource and period.
		/// </summary>
		/// <param name="dsToInsert">a dataset which contains
		///  execute order, journal records and resource and period</param>
		/// <returns>a dataset which contains waitinglist record ids</returns>
		public DataSet InsertExecuteOrder(DataSet dsToInsert) {
			// The modifier is built with the current login info, and the whole DataSet is handed
			// over unchanged; the returned DataSet carries the new waiting-list record ids.
			DataAccess.Scheduler.WaitingListModifier wlModifier
									= new DataAccess.Scheduler.WaitingListModifier() {
										LoginInfo = Facade.Connection.LoginInfo
									};
			return wlModifier.InsertExecuteOrder(dsToInsert);
		}
		#endregion

		#region Queue Category
		public DataSet GetQueueCategories() {
			// Returns every queue category, active or not, sorted by name, with a timeout argument
			// of 30.
			return DatabaseFactory.ExecuteDataSet("SELECT * FROM QueueCategory ORDER BY Name ASC", null, null, null, 30, CommandType.Text);
		}

		internal DataSet GetQueueCategory(Guid guid) {
			List<SqlParameter> parameters = new List<SqlParameter>();
			parameters.Add(new SqlParameter("@QueueCategoryGUID", guid));
			// The GUID is passed as a parameter, so at most the matching category row comes back.
			// The table is empty when no row has that GUID.
			return DatabaseFactory.ExecuteDataSet("SELECT * FROM QueueCategory WHERE QueueCategoryGUID = @QueueCategoryGUID", null, parameters, null, 30, CommandType.Text);
		}

		public DataSet SaveQueueCategories(DataSet dsToSave) {
			// Only added and modified rows are taken; deleted rows are ignored. GetChanges returns
			// null when there is nothing to save, which skips the loop.
			DataSet changes = dsToSave.GetChanges(DataRowState.Modified | DataRowState.Added);
			if(changes != null) {
				foreach(DataRow row in changes.Tables[0].Rows) {
					// The row's GUID is read back from the database to choose between UPDATE and
					// INSERT; Guid.Parse throws if the column does not hold a valid GUID.
					DataSet dsRead = this.GetQueueCategory(Guid.Parse(row["QueueCategoryGUID"].ToString()));
					if(dsRead != null && dsRead.Tables[0].Rows.Count > 0) {
						List<SqlParameter> parameters = new List<SqlParameter>();
						parameters.Add(new SqlParameter("@Name", row["Name"]));
						parameters.Add(new SqlParameter("@Active", row["Active"]));
						parameters.Add(new SqlParameter("@QueueCategoryGUID", row["QueueCategoryGUID"]));
						DatabaseFactory.ExecuteNonQuery("UPDATE QueueCategory SET Name = @Name, Active = @Active WHERE QueueCategoryGUID = @QueueCategoryGUID", null, parameters, 30);
						// After an update, the value to return becomes the freshly read row of
						// that category, so after several updates it holds only the last one.
						dsToSave = this.GetQueueCategory(Guid.Parse(row["QueueCategoryGUID"].ToString()));
					} else {
						List<SqlParameter> parameters = new List<SqlParameter>();
						parameters.Add(new SqlParameter("@Name", row["Name"]));
						parameters.Add(new SqlParameter("@Active", row["Active"]));
						// The insert gets a new GUID from NEWID() instead of the GUID on the
						// DataSet row, so the caller's row and the stored row have different keys.
						DatabaseFactory.ExecuteNonQuery("INSERT INTO QueueCategory (QueueCategoryGUID, Name, Active) VALUES( NEWID(), @Name, @Active)", null, parameters, 30);
					}
				}
			}
			// Returns the caller's DataSet when no update ran, otherwise the reread category of
			// the last update.
			return dsToSave;
		}
		#endregion

		#region Search Free Work Periods	
		/// <summary>
		/// search free work periods
		/// </summary>
		/// <param name="startDate">start date</param>
		/// <param name="endDate">end date</param>
		/// <param name="businessIDs">business model ids</param>
		/// <param name="employeeIDs">employee ids</param>
		/// <param name="weekdays">weekdays</param>
		/// <param name="before">time before free work period</param>
		/// <param name="after">time after free work period</param>
		/// <returns>Free times</returns>
		public static DataSet GetFreeWorkPeriods(DateTime? startDate, DateTime? endDate, List<int> businessIDs, List<int> employeeIDs, List<int> weekdays, TimeSpan before, TimeSpan after) {
			List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@StartDate", startDate));
			parameters.Add(new SqlParameter("@EndDate", endDate));
			
			// Each id list is sent as one comma-separated string, for example weekdays 1, 3 and 5
			// become "1,3,5".
			string weekdaysString = string.Join(",", weekdays.Select(n => n.ToString()).ToArray());
			parameters.Add(new SqlParameter("@Weekdays", weekdaysString));
	    	string bmIDs = string.Join(",", businessIDs.Select(n => n.ToString()).ToArray());
			string empIDs = string.Join(",", employeeIDs.Select(n => n.ToString()).ToArray());

			parameters.Add(new SqlParameter("@BusinessIDs", bmIDs));
			parameters.Add(new SqlParameter("@EmployeeIDs", empIDs));
			
			parameters.Add(new SqlParameter("@Before", before));
			parameters.Add(new SqlParameter("@After", after));

			// The procedure must return at least two result sets, because the next lines rename
			// table 0 to FreeTimes and table 1 to Preblocks by position.
			DataSet ds = DatabaseFactory.ExecuteDataSet("SearchFreeWorkPeriods", null, parameters, null, 0, CommandType.StoredProcedure);
			ds.Tables[0].TableName = "FreeTimes";
	    	ds.Tables[1].TableName = "Preblocks";

			return ds;
		}

		/// <summary>
		/// Retrieve data for SearchFreeWorkPeriods SP
		/// </summary>
		/// <returns>Data</returns>
		public static DataSet GetDataForSearchFreeWorkPeriods() {
			StringBuilder sb = new StringBuilder();
			sb.Append("SELECT ResourceID, \n");
			sb.Append("       ResourceName, \n");
			// STUFF with FOR XML PATH joins each resource's employee ids into one string.
			// Employees 4 and 7 first give ";4;7", and STUFF then removes the first character,
			// leaving "4;7".
			sb.Append("       Stuff((SELECT Cast(';' AS VARCHAR(MAX)) + Cast(Employee_ID AS VARCHAR(MAX)) \n");
			sb.Append("              FROM   lnkEmployeeResource \n");
			sb.Append("              WHERE  ResourceID = Resource_ID \n");
			sb.Append("              FOR XML PATH('')), 1, 1, '') AS Employees \n");
			sb.Append("FROM   Resource; ");
			sb.Append("SELECT * FROM BookingModel WHERE UseInSchedular = 1;" );
			sb.Append("SELECT * FROM BookingCategory WHERE Active = 1;" );
			sb.Append("SELECT * FROM Period WHERE Booking_ID IN (SELECT BookingModelID FROM BookingModel WHERE UseInSchedular = 1);" );
			// The four statements come back as four tables in batch order, which is why they are
			// renamed by index below.
			DataSet ds  = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, null, null, 0, CommandType.Text);
			ds.Tables[0].TableName = "Resource";			
			ds.Tables[1].TableName = "BookingModel";			
			ds.Tables[2].TableName = "BookingCategory";
			ds.Tables[3].TableName = "Period";			

			// Only BookingModel.Description is decrypted, with an empty key so the login's
			// DbPassword is used, and acceptchanges is false.
			ScheduleController.Decrypt(ds, "BookingModel", "Description", "", false);

			return ds;
		}

		/// <summary>
		/// Get period for booking id
		/// </summary>
		/// <param name="bookingID">booking id</param>
		/// <returns>Periods of the booking</returns>
		public static DataSet GetPeriodForBookingID(int bookingID) {
			List<SqlParameter> parameters = new List<SqlParameter>() 
			{
				new SqlParameter("@BookingID", bookingID)
			};
			return DatabaseFactory.ExecuteDataSet("SELECT * FROM Period WHERE Booking_ID = @BookingID ", null, parameters, null, 0, CommandType.Text);
		}

        /// <summary>
        /// Get recall booking models
        /// </summary>
        /// <returns>Recall booking models</returns>
		public static DataSet GetRecallBookingModels() {
			StringBuilder sb = new StringBuilder();
			sb.AppendLine("SELECT *, bc.Colour FROM BookingModel bm ");
			// LEFT JOIN keeps recall booking models that have no category; their Colour is null.
			sb.AppendLine("    LEFT JOIN bookingcategory bc ON bm.BookingCategory_GUID = bc.BookingCategoryGUID");
			sb.AppendLine("WHERE UseInRecall = 1;");
			DataSet ds = DatabaseFactory.ExecuteDataSet(sb.ToString(), null, null, null, 0, CommandType.Text);
			ds.Tables[0].TableName = "BookingModel";

			ScheduleController.Decrypt(ds, "BookingModel", "Description", "", false);
			return ds;
		}

		/// <summary>
		/// Encrypt
		/// </summary>
		/// <param name="ds">Dataset to encrypt</param>
		/// <param name="tablename">Table name</param>
		/// <param name="fieldname">Field name</param>
		/// <param name="key">key</param>
		/// <param name="acceptchanges">accept change flag</param>
		public static void Encrypt(DataSet ds, string tablename, string fieldname, string key, bool acceptchanges) {
			// An empty key is replaced by the current login's DbPassword.
			if(key == "") {
				key = Facade.Connection.LoginInfo.DbPassword;
			}

			// A missing table or column is skipped without error, leaving the DataSet as it was.
			if(ds.Tables.Contains(tablename)) {
				if(ds.Tables[tablename].Columns.Contains(fieldname)) {
					foreach(DataRow row in ds.Tables[tablename].Rows) {
						row[fieldname] = XORCrypt.Encrypt(row[fieldname].ToString(), key);
					}
				}
			}

			// Writing the field marks each row as Modified. Passing true accepts those edits, so a
			// later GetChanges will not report them as changes to save.
			if(acceptchanges) {
				ds.AcceptChanges();
			}
		}

		/// <summary>
		/// Decrypt
		/// </summary>
		/// <param name="ds">Dataset to decrypt</param>
		/// <param name="tablename">Table name</param>
		/// <param name="fieldname">Field name</param>
		/// <param name="key">key</param>
		/// <param name="acceptchanges">accept change flag</param>
		public static void Decrypt(DataSet ds, string tablename, string fieldname, string key, bool acceptchanges) {

			// Follows the same rules as Encrypt: an empty key means the login's DbPassword, and a
			// missing table or column is skipped.
			if(key == "") {
				key = Facade.Connection.LoginInfo.DbPassword;
			}
			
			if(ds.Tables.Contains(tablename)) {
				if(ds.Tables[tablename].Columns.Contains(fieldname)) {
					foreach(DataRow row in ds.Tables[tablename].Rows) {
						row[fieldname] = XORCrypt.Decrypt(row[fieldname].ToString(), key);
					}
				}
			}

			// Leaving acceptchanges false, as both lookup methods do, keeps the decrypted rows in
			// the Modified state.
			if(acceptchanges) {
				ds.AcceptChanges();
			}
		}

		#endregion	
	}
}
