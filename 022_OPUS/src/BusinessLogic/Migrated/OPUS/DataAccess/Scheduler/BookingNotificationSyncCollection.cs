/*
 * Turns changes in a booking table into notification rows through two calls that must come in
 * order. DetectChanges runs on the Booking table before it is saved, while row states are still
 * set. It keeps only rows with a patient (Actor_Id) and records the row positions of added,
 * modified and cancelled bookings, plus a query for deleted ones. GetNotificationData runs after
 * the save and looks those positions up in the saved DataSet's Booking table. It builds a
 * one-table Notification DataSet with one row per change, in the order created, modified, deleted,
 * cancelled.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler;
using OPUS.Main;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Scheduler{
	public class BookingNotificationSyncCollection 
	{
		/// <summary>
		/// A deferred LINQ query over the pre-save table, not a list; it is only run in
		/// GetNotificationData, so it sees whichever rows are still in the Deleted state at that
		/// time. Once AcceptChanges runs on that table, deleted rows are removed and it yields
		/// nothing.
		/// </summary>
		private EnumerableRowCollection<DataRow> Deleted { get; set; }
		private List<string> _columnsToSearch;
		private List<int> _createdRowIndices;
		private List<int> _modifiedRowIndices;
		private List<int> _cancelledRowIndices;


		public void DetectChanges(DataTable bookingDataBeforeSave)
		{
			// The current version of a deleted row cannot be read, so its Actor_Id is taken from
			// the Original version. For other rows, Field<int?> turns DBNull into null, which
			// excludes bookings without a patient.
			var allRows = bookingDataBeforeSave.AsEnumerable()
					.Where(b => (((b.RowState == DataRowState.Deleted) && (b["Actor_Id", DataRowVersion.Original] != DBNull.Value)) ||
					             ((b.RowState != DataRowState.Deleted) && (b.Field<int?>("Actor_Id") != null))));
			// Modified rows are split by their current Status: a modified booking whose status is
			// now a cancellation status goes to the cancelled list instead. Added and modified
			// rows count only when GetChangedColumnNames reports a column from _columnsToSearch.
			_modifiedRowIndices = allRows.Where(r =>r.RowState == DataRowState.Modified
			                             && !IsCancelled(r)
			                             && ChangeIsInListedColumn(r)).GetRowIndices();

			_createdRowIndices = allRows.Where(r => r.RowState == DataRowState.Added 
												&& ChangeIsInListedColumn(r)).GetRowIndices();
			
			_cancelledRowIndices = allRows.Where(r => r.RowState == DataRowState.Modified 
			                               	&& IsCancelled(r)
			                               	&& ChangeIsInListedColumn(r)).GetRowIndices();
			
			// Positions are taken from the pre-save table, and GetNotificationData reads the same
			// positions from the saved table, so the save must keep the row order. Deleted rows
			// take up positions as well.
			Deleted = allRows.Where(r => r.RowState == DataRowState.Deleted);
		}

		private List<int> GetRowIndices(EnumerableRowCollection<DataRow> rows)
		{
			return rows.Select(r => r.Table.Rows.IndexOf(r)).ToList();
		}

		private bool ChangeIsInListedColumn(DataRow r)
		{
			return r.GetChangedColumnNames().Any(s => _columnsToSearch.Contains(s));
		}


		private bool IsCancelled(DataRow row)
		{
			// Status is read as a short and cast to eBookingStatus. Field<short> throws
			// InvalidCastException when Status is DBNull. Four statuses count as cancellations.
			var bookingStatus = (eBookingStatus) row.Field<short>("Status");
			var cancellationStatuses = new []
			{
				eBookingStatus.CANCELLED,
				eBookingStatus.CANCELLED_LATE,
				eBookingStatus.CANCELLED_NO_SHOW,
				eBookingStatus.CANCELLED_NON_ARRIVAL,
			};
			
			return cancellationStatuses.Contains(bookingStatus);
		}

		public DataSet GetNotificationData(DataSet savedDataSet)
		{
			var data = CreateDataSet();
			var bookingTable = savedDataSet.Tables["Booking"];
			
			// For example, if the added booking sat at position 3 before the save, the saved
			// table's row 3 is taken as that booking, so its BookingId reflects the saved state.
			var created = _createdRowIndices.Select(i => bookingTable.Rows[i]).ToList();
			var cancelled = _cancelledRowIndices.Select(i => bookingTable.Rows[i]).ToList();
			var modified = _modifiedRowIndices.Select(i => bookingTable.Rows[i]).ToList();

			AddCreated(data, created);
			AddModified(data, modified);
			AddDeleted(data, Deleted);
			AddCancelled(data, cancelled);
			return data;
		}

		private string TruncateDescription(string description)
		{
			// Keeps the first 100 characters, so a 130-character description becomes 100
			// characters long. A DBNull description reaches this method as "" through ToString().
			return description.Length > 100 ? description.Substring(0, 100) : description;
		}

		private void AddCreated(DataSet data, IEnumerable<DataRow> created)
		{
			foreach (var item in created)
			{
				var newRow = CreatRowData(data, item, BookingNotificationType.Created);
				data.Tables["Notification"].Rows.Add(newRow);
			}
		}

		private DataRow CreatRowData(DataSet data, DataRow item, BookingNotificationType notificationType)
		{
			var newRow = data.Tables["Notification"].NewRow();
			// Created, modified and cancelled notifications take their time from the booking's
			// RevDate and read the current values of the saved row.
			newRow["ChangedDate"] = item["RevDate"];
			newRow["OriginalBooking_Id"] = item["BookingId"];
			newRow["Business_Id"] = item["Business_Id"];
			newRow["Employee_Id"] = item["RespEmployee_Id"];
			newRow["Description"] = TruncateDescription(item["Description"].ToString());
			newRow["Patient_Id"] = item["Actor_Id"];
			newRow["ChangeType"] = (short)notificationType;
			newRow["StartDate"] = item["Start"];
			newRow["EndDate"] = item["End"];
			newRow["BookingCategory_Id"] = item["BookingCategory_GUID"];
			return newRow;
		}
		
		
		private DataRow CreatRowDataForDeleted(DataSet data, DataRow item)
		{
			var newRow = data.Tables["Notification"].NewRow();

			// A deleted row keeps no new revision date, so the current UTC time is used. Every
			// other field is read from the Original version, because the current version of a
			// deleted row cannot be read.
			newRow["ChangedDate"] = DateTime.UtcNow;
			
			newRow["OriginalBooking_Id"] = item["BookingId", DataRowVersion.Original];
			newRow["Business_Id"] = item["Business_Id", DataRowVersion.Original];
			newRow["Employee_Id"] = item["RespEmployee_Id", DataRowVersion.Original];
			newRow["Description"] = TruncateDescription(item["Description", DataRowVersion.Original].ToString());
			newRow["Patient_Id"] = item["Actor_Id", DataRowVersion.Original];
			newRow["ChangeType"] = (short)BookingNotificationType.Deleted;
			newRow["StartDate"] = item["Start", DataRowVersion.Original];
			newRow["EndDate"] = item["End", DataRowVersion.Original];
			newRow["BookingCategory_Id"] = item["BookingCategory_GUID", DataRowVersion.Original];
			return newRow;
		}

		private void AddModified(DataSet data, IEnumerable<DataRow> modified)
		{
			foreach (var item in modified)
			{
				var newRow = CreatRowData(data, item, BookingNotificationType.Modified);
				data.Tables["Notification"].Rows.Add(newRow);
			}
		}

		private void AddDeleted(DataSet data, EnumerableRowCollection<DataRow> deleted)
		{
			foreach (var item in deleted)
			{
				var newRow = CreatRowDataForDeleted(data, item);
				data.Tables["Notification"].Rows.Add(newRow);
			}
		}

		private void AddCancelled(DataSet data, IEnumerable<DataRow> cancelled)
		{
			foreach (var item in cancelled)
			{
				var newRow = CreatRowData(data, item, BookingNotificationType.Cancelled);
				data.Tables["Notification"].Rows.Add(newRow);
			}
		}


		private DataSet CreateDataSet()
		{
			var result = new DataSet();
			var table = result.Tables.Add("Notification");

			table.Columns.AddRange(GetColumns());

			return result;
		}

		/// <summary>
		/// Id, ProcessedDate, LastError and CancellationReason are never filled in this class and
		/// stay DBNull in every notification row.
		/// </summary>
		private DataColumn[] GetColumns()
		{
			return new[]
			{
				new DataColumn("Id", typeof(int)),
				new DataColumn("ChangedDate", typeof(DateTime)),
				new DataColumn("OriginalBooking_Id", typeof(int)),
				new DataColumn("Description", typeof(string)), 
				new DataColumn("Business_Id", typeof(int)), 
				new DataColumn("Employee_Id", typeof(int)), 
				new DataColumn("Patient_Id", typeof(int)), 
				new DataColumn("ChangeType", typeof(short)), 
				new DataColumn("ProcessedDate", typeof(DateTime)), 
				new DataColumn("LastError", typeof(string)),
				new DataColumn("StartDate", typeof(DateTime)),
				new DataColumn("EndDate", typeof(DateTime)), 
				new DataColumn("BookingCategory_Id", typeof(Guid)),
				new DataColumn("CancellationReason", typeof(string)) 
			};
		}

		public BookingNotificationSyncCollection()
		{
			// Only changes to these two columns produce created, modified or cancelled
			// notifications; deletions are not filtered by this list.
			_columnsToSearch = new List<string>{ "Status", "BookingCategory_GUID"};
		}
	}
}
