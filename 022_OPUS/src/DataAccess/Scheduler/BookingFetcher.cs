#region Notes
/// <summary>
/// Notes:	OPUS - part of the new Fetcher - i.e. can use the new OPUS.DataAccess library -
///			based on a SELECT procedure/SQL statement and related SQL parameters
/// </summary>
#endregion
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using System.Collections.Generic;
using OPUS.DataAccess.General;
using OPUS.Data.Scheduler;
using OPUS.Main;

namespace OPUS.DataAccess.Scheduler
{
	#region Class Grid -> Used by WorkSchedule

	/// <summary>
	/// Reads bookings and the rows tied to them into ADO.NET DataSets by composing SQL text and
	/// SqlParameters. The related rows include periods, resources, employees, patients, users,
	/// treatments, booking history, SMS, notification batches and planner notes. Every public Get
	/// method works on inherited state in the same sequence: it replaces DataSetToUse, sets
	/// SelectString, selectParamsArrList, tableMapArray and CmdType (and usually UpdRowSource),
	/// calls GetData, and then may add keys and relations and run Decrypt over Booking.Description.
	/// The BookingDataSelection flags are tested in one fixed order when the SQL is built, when
	/// result sets are mapped to table names and when relations are added, so those three steps
	/// must stay in step. Because the methods share these instance fields, one call's settings are
	/// in place only until the next call sets them.
	/// </summary>
	public class BookingFetcher : OPUSFetcher
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="BookingFetcher"/> class.
		/// </summary>
		public BookingFetcher() : base()
		{
		}

		protected virtual void SetSelectParams(BookingDataSelection DS)
		{
			// Replacing the list drops parameters left from an earlier call; the two-argument and
			// six-argument overloads rely on this and append after it.
			selectParamsArrList = new System.Collections.ArrayList();
			
			// The test masks DS with the flag and compares the result with the flag, so it holds
			// only when every bit of that flag is set in DS. The same test is repeated for each
			// flag here and throughout the class.
			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
				selectParamsArrList.Add(new SqlParameter("@Period", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@Period", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
				selectParamsArrList.Add(new SqlParameter("@Resource", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@Resource", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
				selectParamsArrList.Add(new SqlParameter("@Employee", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@Employee", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
				selectParamsArrList.Add(new SqlParameter("@Patient", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@Patient", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
				selectParamsArrList.Add(new SqlParameter("@User", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@User", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
				selectParamsArrList.Add(new SqlParameter("@Treatment", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@Treatment", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
				selectParamsArrList.Add(new SqlParameter("@BookingHistory", 1));
			else
				selectParamsArrList.Add(new SqlParameter("@BookingHistory", SqlDbType.BigInt));

			if ((((int)BookingDataSelection.SMS) & (int)DS) == ((int)BookingDataSelection.SMS))
                selectParamsArrList.Add(new SqlParameter("@SMS", 1));
			else
                selectParamsArrList.Add(new SqlParameter("@SMS", SqlDbType.BigInt));
		}

		protected virtual void SetSelectParams(int bookingID)
		{
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new SqlParameter("@BookingID", bookingID));
		}

		protected virtual void SetSelectParams(BookingDataSelection DS, int bookingID)
		{
			SetSelectParams(DS);
			selectParamsArrList.Add(new SqlParameter("@BookingID", bookingID));
		}

		/// <summary>
		/// Produces the eight flag parameters followed by the date range, employee, resource string
		/// and search criterion, in that order. The employee and resource strings are passed as
		/// single values, not split into separate parameters.
		/// </summary>
		protected virtual void SetSelectParams (BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, eBookingSearchCriteria searchCriteria)
		{
			SetSelectParams(DS);
			selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
			selectParamsArrList.Add(new SqlParameter("@GetToDate", getToDate));
			selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
			selectParamsArrList.Add(new SqlParameter("@Resources", resources));
			selectParamsArrList.Add(new SqlParameter("@SearchCriteria", searchCriteria));
		}

		/// <summary>
		/// Starts its own fresh list with no flag parameters, so it does not depend on a
		/// BookingDataSelection; bookingID is a long here while the other overloads take an int.
		/// </summary>
		protected virtual void SetSelectParams(DateTime getFromDate, DateTime getToDate, int employeeID, int resourceID, long bookingID)
		{
			selectParamsArrList = new System.Collections.ArrayList();
			selectParamsArrList.Add(new SqlParameter("@GetFromDate", getFromDate));
			selectParamsArrList.Add(new SqlParameter("@GetToDate", getToDate));
			selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
			selectParamsArrList.Add(new SqlParameter("@ResourceID", resourceID));
			selectParamsArrList.Add(new SqlParameter("@BookingID", bookingID));
		}

		/// <summary>
		/// Maps the first result set, which DataAdapter names Table, to a DataTable called Booking;
		/// used by queries that return booking rows only.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
		}

		/// <summary>
		/// Same single-result mapping, but the first result set becomes a Period table.
		/// </summary>
		protected virtual void SetTableMapArrayPeriod()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Period"));
		}

		/// <summary>
		/// Maps each result set of a flag-driven query to a table name. DataAdapter names
		/// successive result sets Table, Table1, Table2 and so on, and each new mapping takes its
		/// suffix from the current list count, so the mappings must be added in exactly the order
		/// the SELECTs are emitted. Example: DS = Period | Patient | SMS with sqlServerInfo true
		/// gives Table→Booking, Table1→Period, Table2→Patient, Table3→SMS, Table4→SQLServerInfo.
		/// </summary>
		protected virtual void SetTableMapArray(BookingDataSelection DS, bool sqlServerInfo = false)
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Period"));

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Resource"));

			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Employee"));

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Patient"));

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "User"));

			// Treatment produces two result sets, first the treatment links and then their journal
			// records, so it takes two consecutive names.
			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "Record"));
			}

			// BookingHistory also produces two result sets. Rows matched on the old booking become
			// HelpBookingHistory, and rows matched on the new booking become BookingHistory.
			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "HelpBookingHistory"));
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "BookingHistory"));
			}

			if ((((int)BookingDataSelection.SMS) & (int)DS) == ((int)BookingDataSelection.SMS))
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "SMS"));
			
			// This mapping receives the single-row Duration result that AddSQLMeasurement appends.
			// It must come last because that SELECT is the last statement in the batch.
			if (sqlServerInfo)
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "SQLServerInfo"));
		}

		/// <summary>
		/// Mapping for GetAppointments: its three result sets become Booking, BookingHistory and
		/// lnkBookingTreatment, matching the order of its SELECTs.
		/// </summary>
		protected virtual void SetTableMapArray2()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "BookingHistory"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingTreatment"));
		}

		/// <summary>
		/// Mapping for the recall-card queries: booking rows, then AppointmentNotificationBatch
		/// rows, then lnkBookingNotification rows.
		/// </summary>
		protected virtual void SetTableMapArray3()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "AppointmentNotificationBatch"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkBookingNotification"));
		}

		/// <summary>
		/// Adds primary keys, foreign keys and named DataRelations to the tables a flag-driven
		/// fetch produced. It must run after GetData, with the same DS that built the SQL and the
		/// mappings, because it looks tables up by name and the Tables indexer returns null for a
		/// table that was never filled. Each relation is named after its child table and hangs off
		/// Booking, except Record, which hangs off lnkBookingTreatment.
		/// </summary>
		protected virtual void SetDataSetRelations(BookingDataSelection DS)
		{
			SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", true);

			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
			{
				SetPrimaryKeyConstraint(DataSetToUse, "Period", "PeriodID", true);
				SetForeignKeyConstraint(DataSetToUse, "Booking", "Period", "BookingID", "Booking_ID");
				// The relation lets callers reach a Booking row's periods with
				// GetChildRows("Period"); the same pattern repeats for each selected child table.
				DataSetToUse.Tables["Booking"].ChildRelations.Add("Period", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["Period"].Columns["Booking_ID"]);
			}

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
			{
				// Resource rows are keyed on the pair BookingID and ResourceID because each row
				// pairs a booking with its resource, and one resource can appear under many
				// bookings.
				SetPrimaryKeyConstraint(DataSetToUse, "Resource", "BookingID", "ResourceID");
				SetForeignKeyConstraint(DataSetToUse, "Booking", "Resource", "BookingID", "BookingID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("Resource", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["Resource"].Columns["BookingID"]);
			}

			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
			{
				// Employee gets a foreign key and a relation but no primary key of its own. The
				// employee SELECTs use a LEFT JOIN, so ActorID can be null for a booking that has
				// no matching employee.
				SetForeignKeyConstraint(DataSetToUse, "Booking", "Employee", "BookingID", "BookingID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("Employee", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["Employee"].Columns["BookingID"]);
			}

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
			{
				// Patient rows are keyed on the pair BookingID and ActorID, giving one row per
				// booking and patient.
				SetPrimaryKeyConstraint(DataSetToUse, "Patient", "BookingID", "ActorID");
				SetForeignKeyConstraint(DataSetToUse, "Booking", "Patient", "BookingID", "BookingID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("Patient", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["Patient"].Columns["BookingID"]);
			}

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
			{
				SetPrimaryKeyConstraint(DataSetToUse, "User", "BookingID", "UserID");
				SetForeignKeyConstraint(DataSetToUse, "Booking", "User", "BookingID", "BookingID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("User", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["User"].Columns["BookingID"]);
			}

			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
			{ 
                // Treatment is two levels deep. lnkBookingTreatment rows hang off Booking via
                // Booking_ID, and Record rows hang off lnkBookingTreatment via
                // lnkBookingTreatmentID.
                SetPrimaryKeyConstraint(DataSetToUse, "lnkBookingTreatment", "lnkBookingTreatmentID", true);
				SetForeignKeyConstraint(DataSetToUse, "Booking", "lnkBookingTreatment", "BookingID", "Booking_ID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("lnkBookingTreatment", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);
                
                // Record is keyed on lnkBookingTreatmentID itself, so the schema allows one record
                // row per treatment link.
                SetPrimaryKeyConstraint(DataSetToUse, "Record", "lnkBookingTreatmentID", true);
                SetForeignKeyConstraint(DataSetToUse, "lnkBookingTreatment", "Record", "lnkBookingTreatmentID", "lnkBookingTreatmentID");
                DataSetToUse.Tables["lnkBookingTreatment"].ChildRelations.Add("Record", DataSetToUse.Tables["lnkBookingTreatment"].Columns["lnkBookingTreatmentID"], DataSetToUse.Tables["Record"].Columns["lnkBookingTreatmentID"]);
			}

			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
			{
				SetPrimaryKeyConstraint(DataSetToUse, "HelpBookingHistory", "BookingHistoryID", true);
				// Both history tables have the same columns but attach to Booking through
				// different columns. HelpBookingHistory uses OldBooking_ID (rows where this
				// booking is the old booking), and BookingHistory uses NewBooking_ID (rows where
				// it is the new booking).
				SetForeignKeyConstraint(DataSetToUse, "Booking", "HelpBookingHistory", "BookingID", "OldBooking_ID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("HelpBookingHistory", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["HelpBookingHistory"].Columns["OldBooking_ID"]);

				SetPrimaryKeyConstraint(DataSetToUse, "BookingHistory" , "BookingHistoryID", true);
				SetForeignKeyConstraint(DataSetToUse, "Booking", "BookingHistory", "BookingID", "NewBooking_ID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("BookingHistory" , DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["BookingHistory"].Columns["NewBooking_ID"]);
			}

			if ((((int)BookingDataSelection.SMS) & (int)DS) == ((int)BookingDataSelection.SMS))
			{
				// SMS rows are keyed on Booking_ID plus SMS_ID, the link pair read from
				// lnkBookingSMS.
				SetPrimaryKeyConstraint(DataSetToUse, "SMS", "Booking_ID", "SMS_ID");
				SetForeignKeyConstraint(DataSetToUse, "Booking", "SMS", "BookingID", "Booking_ID");
				DataSetToUse.Tables["Booking"].ChildRelations.Add("SMS", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["SMS"].Columns["Booking_ID"]);
			}
			
			// Turning enforcement off keeps the keys and relations in the schema but stops the
			// DataSet from checking them, so rows that break a key or lack a parent row do not
			// throw.
			DataSetToUse.EnforceConstraints = false;
		}
	
		/// <summary>
		/// Relations for GetAppointments. The history relation joins on OriginalBookingID and
		/// passes false, so DataRelation adds no unique constraint on Booking.OriginalBookingID and
		/// several booking rows may carry the same original id. The treatment relation uses the
		/// default and therefore creates constraints on BookingID.
		/// </summary>
		protected virtual void SetDataSetRelations2()
		{
			SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", true);
			DataSetToUse.Tables["Booking"].ChildRelations.Add("BookingHistory", DataSetToUse.Tables["Booking"].Columns["OriginalBookingID"], DataSetToUse.Tables["BookingHistory"].Columns["OriginalBooking_ID"], false);
			DataSetToUse.Tables["Booking"].ChildRelations.Add("lnkBookingTreatment", DataSetToUse.Tables["Booking"].Columns["BookingID"], DataSetToUse.Tables["lnkBookingTreatment"].Columns["Booking_ID"]);
			DataSetToUse.EnforceConstraints = false;
		}

		/// <summary>
		/// Keys for the recall-card DataSets. The link table is keyed on the booking and batch
		/// pair, and a foreign key ties links to their batch. No relation between Booking and the
		/// link table is added.
		/// </summary>
		protected virtual void SetDataSetRelations3()
		{
			SetPrimaryKeyConstraint(DataSetToUse, "AppointmentNotificationBatch", "AppointmentNotificationBatchID", true);
			SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", true);
			SetPrimaryKeyConstraint(DataSetToUse, "lnkBookingNotification", "Booking_ID", "AppointmentNotificationBatch_ID");
			SetForeignKeyConstraint(DataSetToUse, "AppointmentNotificationBatch", "lnkBookingNotification", "AppointmentNotificationBatchID", "AppointmentNotificationBatch_ID");
			DataSetToUse.EnforceConstraints = false;
		}

		#region Get Methods

		/// <summary>
		/// Loads one booking and the child rows named in DS. The booking id is written into the SQL
		/// text rather than bound as a parameter, which is why the parameter list is emptied before
		/// GetData.
		/// </summary>
		public virtual DataSet GetBookingDynamicByID(BookingDataSelection DS, long bookingID)
		{
			DataSetToUse = new DataSet();

			// The batch begins with the SelectBookingByID procedure call, so its output is the
			// first result set and is mapped to Booking. Every later SELECT here is emitted in the
			// flag order that SetTableMapArray uses.
			SelectString = "";

			// Select Booking parent and child rows requested. 
			SelectString = SelectString + "Exec SelectBookingByID " + bookingID.ToString() + "\n"; 

			SelectString = SelectString + "\n"; 

			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
			{
				// Each Period row also carries TS_Booking from its parent booking.
				SelectString = SelectString + "\tSELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Booking.TS_Booking\n"; 
				SelectString = SelectString + "\tFROM (Period INNER JOIN Booking ON BookingID = Booking_ID) \n";
				SelectString = SelectString + "\tWHERE Booking_ID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
			{
				SelectString = SelectString + "\tSELECT BookingID,  ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description]\n"; 
				SelectString = SelectString + "\tFROM Resource INNER JOIN Booking ON ResourceID = Resource_ID\n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
			{
                // Pads the employee number with leading zeros and keeps the last four characters:
                // 7 becomes 0007, 12345 becomes 2345. The LEFT JOIN keeps the booking row even
                // when no employee matches.
                SelectString = SelectString + "\tSELECT BookingID,  ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo\n";
				SelectString = SelectString + "\tFROM Booking  LEFT JOIN Employee ON ActorID = RespEmployee_ID\n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
			{
				SelectString = SelectString + "\tSELECT BookingID,  MA.ActorID, MA.ActorType, CA.CustomerNo, MA.FirstName, MA.LastName, MA.BirthDate, MA.DisplayedPersonalNo, MA.PersonalNo, MA.DisplayedName, CA.Mobile, P.SMS \n"; 
				// All four tables are joined with INNER JOIN, so a booking whose actor has no row
				// in MainActor, Customer or Patient returns no patient row.
				SelectString = SelectString + "\tFROM MainActor MA INNER JOIN Customer CA ON MA.ActorID = CA.ActorID INNER JOIN Booking ON MA.ActorID = Actor_ID INNER JOIN Patient AS P ON MA.ActorID = P.ActorID\n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
			{
                SelectString = SelectString + "\tSELECT BookingID,  UserID, ShortName\n"; 
				SelectString = SelectString + "\tFROM [User] INNER JOIN Booking ON UserID = RegByUser_ID\n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
			{
                // When Treatment.Name is empty, the first 20 characters of Text are used as Name,
                // or twenty blanks if Text is null. A treatment row appears only when the whole
                // TreatmentCode, ItemCode and ItemCodeGroup chain matches.
                SelectString = SelectString + "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain, "+
                                              "CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], "+
                                              "PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler, " +
                                              " Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID\n"; 
				SelectString = SelectString + "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n"; 
				SelectString = SelectString + "\tINNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n"; 
                SelectString = SelectString + "\tINNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
                SelectString = SelectString + "\tINNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
                SelectString = SelectString + "\tINNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID \n";
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
				SelectString = SelectString + "\t\n"; 

                // The second treatment result set, mapped to Record, holds the journal entry each
                // link points to through DentalRecord_ID. The journal columns are renamed to
                // RecordID, CustomerID, EmployeeLicenseID, BusinessLicenseID and PriceRate. Links
                // with no journal match are left out by the INNER JOIN.
                SelectString = SelectString + "\tSELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate \n"; 
				SelectString = SelectString + "\tFROM lnkBookingTreatment  INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID \n"; 
				SelectString = SelectString + "\tINNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
				SelectString = SelectString + "\n"; 
			}

			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
			{
				// The first history result set is matched on OldBooking_ID and mapped to
				// HelpBookingHistory; the next is matched on NewBooking_ID and mapped to
				// BookingHistory.
				SelectString = SelectString + "\tSELECT BookingHistory.*\n"; 
				SelectString = SelectString + "\tFROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.OldBooking_ID \n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 

				SelectString = SelectString + "\tSELECT BookingHistory.*\n"; 
				SelectString = SelectString + "\tFROM BookingHistory  INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID \n"; 
				SelectString = SelectString + "\tWHERE BookingID = " + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
				SelectString = SelectString + "\t\n"; 
			}

			if ((((int)BookingDataSelection.SMS) & (int)DS) == ((int)BookingDataSelection.SMS))
			{
                // Reads the SMS rows linked to the booking through lnkBookingSMS;
                // SetDataSetRelations keys them on Booking_ID and SMS_ID.
                SelectString = SelectString + "   SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status, SMS.SMSID, SMS.OpusChrypto \n";
				SelectString = SelectString + "\tFROM lnkBookingSMS INNER JOIN Booking ON Booking.BookingID = lnkBookingSMS.Booking_ID  \n";
                SelectString = SelectString + "\tINNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n"; 
				SelectString = SelectString + "\tWHERE BookingID =" + bookingID.ToString() + "\n"; 
				SelectString = SelectString + "\n"; 
			}
			
			// The list is emptied so that parameters set by an earlier call on this instance are
			// not sent with text that has no placeholders.
			selectParamsArrList = new System.Collections.ArrayList();
			// Passes false because this batch has no timing SELECT appended.
			SetTableMapArray(DS, false);
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			// Description is decrypted before the keys and relations are added; GetBookingDynamic
			// performs the same two steps in the opposite order.
			Decrypt(DataSetToUse, "Booking", "Description", "", true);

			// Dataset - Set Primary key
			SetDataSetRelations(DS);
			
			return DataSetToUse;
		}
		/// <summary>
		/// Returns null, not an empty DataSet, when the list is empty. Otherwise the ids are
		/// written into an IN list: [5, 9, 12] gives WHERE BookingID in(5, 9, 12) ORDER BY
		/// Booking.Start. Both joins are INNER, so a booking with no matching employee or patient
		/// is omitted.
		/// </summary>
		public virtual DataSet GetBookingsByID(List<int> bookingIDs)
		{
			if(bookingIDs.Count < 1)
				return null;

			String BaseSQlStr = "";
			String WhereStr = "";
			BaseSQlStr = BaseSQlStr + "SELECT Booking.Start, Patient.DisplayedName, Patient.Address1, Patient.Address2, Patient.City, Patient.PostalCode, Employee.DisplayedName As Employee, Employee.Work, Employee.AppDisplProvider ";
			BaseSQlStr = BaseSQlStr + " FROM Booking INNER JOIN";
            BaseSQlStr = BaseSQlStr + " Employee ON Booking.RespEmployee_ID = Employee.ActorID INNER JOIN";
			BaseSQlStr = BaseSQlStr + " Patient ON Booking.Actor_ID = Patient.ActorID ";
			
			WhereStr = " WHERE BookingID in(";
			string separantorStr = "";
			// The separator is empty for the first id and ", " afterwards, so no trailing comma is
			// produced.
			for (int i = 0; i < bookingIDs.Count; i++)
			{
				WhereStr += separantorStr + bookingIDs[i].ToString();
				separantorStr = ", ";
			}
			WhereStr += ") ORDER BY Booking.Start";

			SelectString = BaseSQlStr + WhereStr;
			DataSetToUse = new System.Data.DataSet();
			
			SetTableMapArray();
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

        public virtual DataSet GetLnkBookingNotificationRecallCard(long bookingID)
        {
			DataSetToUse = new DataSet();

			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@BookingID", bookingID));
			SelectString = "SELECT Booking_ID, AppointmentNotificationBatch_ID, CallingCardError, EmailError, SMSError, ActualNotification FROM lnkBookingNotification WHERE Booking_ID = @BookingID";
			tableMapArray = new ArrayList();
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "lnkBookingNotification"));

			GetData();
            return DataSetToUse;
        }

		/// <summary>
		/// Retrieves Bookings from current provider for a patient.
		/// If type = -1 then all
		/// Type = 1 -> Active
		/// Type = 2 -> Deleted
		/// Type = 4 -> Annulled
		/// Type = 5 -> CancelledAdvance
		/// Type = 6 -> CancelledLastMinute
		/// </summary>
		/// <param name="actorID"></param>
		/// <param name="type"></param>
		/// <returns></returns>
		public virtual DataSet GetBookingsByPatient(int actorID, int type)
		{
			DataSetToUse = new DataSet();
		
			selectParamsArrList = new ArrayList();
			tableMapArray = new ArrayList();

			selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));
			selectParamsArrList.Add(new SqlParameter("@type", type));

			// With type = -1 the text ends after the actor condition; with type = 4 it becomes ...
			// AND Type = @type. @type is always added to the list but is referenced only when type
			// is 0 or more, so any negative type returns every booking of the actor.
			SelectString = "SELECT * FROM Booking WHERE Actor_ID = @ActorID";
			if (type > -1)
				SelectString += " AND Type = @type";
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", false);
			// Description is decrypted after the key is set, so the key is in place while the
			// column is rewritten.
			Decrypt(DataSetToUse, "Booking", "Description", "", true);

			return DataSetToUse;
		}

		public virtual DataSet GetBookingsByPatient(int actorID, int type, int status)
		{
			DataSetToUse = new DataSet();

			selectParamsArrList = new ArrayList();
			tableMapArray = new ArrayList();

			selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));
			selectParamsArrList.Add(new SqlParameter("@Status", status));

			// Filters on Status through @Status; unlike the two-argument overload, this one does
			// not decrypt Description.
			SelectString = "SELECT * FROM Booking WHERE Actor_ID = @ActorID AND Status = @Status";

			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			SetPrimaryKeyConstraint(DataSetToUse, "Booking", "BookingID", false);

			return DataSetToUse;
		}


		/// <summary>
		/// Returns null for an empty list. The ids are joined into the text (for example [3, 8]
		/// gives IN (3,8)), while the dates are bound as DateTime parameters. The range is
		/// half-open, Start &gt;= fromDate and Start &lt; toDate, so a booking starting exactly at
		/// toDate is excluded. Only bookings with Status 1 and a resource are returned, read WITH
		/// (NOLOCK), which reads without taking shared locks and can see uncommitted rows.
		/// </summary>
		public virtual DataSet GetActiveBookingsByPatients(List<int> patientIDs, DateTime fromDate, DateTime toDate)
		{
			if (patientIDs.Count < 1)
				return null;

			DataSetToUse = new DataSet();

			selectParamsArrList = new ArrayList();
			tableMapArray = new ArrayList();

			selectParamsArrList.Add(new SqlParameter("@DateFrom", SqlDbType.DateTime) { Value = fromDate });
			selectParamsArrList.Add(new SqlParameter("@DateTo", SqlDbType.DateTime) { Value = toDate });

			SelectString = @"
SELECT B.BookingID, B.Actor_ID, B.Start
FROM BookingObject B WITH (NOLOCK)
WHERE B.Actor_ID IN (" + String.Join(",", patientIDs) + @")
  AND B.Start >= @DateFrom AND B.Start < @DateTo
  AND B.Status = 1 AND B.Resource_ID IS NOT NULL";

			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

        public virtual DataSet GetBookingDynamic(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employeeID, string resources, eBookingSearchCriteria searchCriteria, bool bHealthGroup)
        {
            DataSetToUse = new DataSet();

            // An empty employee string becomes "0", so the employee IN list has at least one
            // placeholder (@EmployeeID1 with value 0).
            if (employeeID == "")
                employeeID = "0";

            string resourceParams = "Res";
            string resourceParamString = "";
            List<int> resourceParamList = new List<int>();
            // resources is a comma-separated id list. When it is empty no Res parameters exist,
            // and the Normal branch falls back to any non-null resource.
            if (resources != "")
                BuildParameterList(resources, resourceParams, out resourceParamString, out resourceParamList);

            string employeeParams = "EmployeeID";
            string employeeParamString = "";
            List<int> employeeParamList = new List<int>();
            if (employeeID != "")
                BuildParameterList(employeeID, employeeParams, out employeeParamString, out employeeParamList);

            // includePeriods controls both the extra Period UNION in the id query and the Period
            // result set further down.
            bool includePeriods = ((int) BookingDataSelection.Period & (int) DS) == ((int) BookingDataSelection.Period);
            string selectBookingIDs = "";

            switch (searchCriteria)
            {
                case eBookingSearchCriteria.Normal:
                    // Normal returns bookings on the given resources (or on any resource when none
                    // are given) within the range, plus bookings whose responsible employee is in
                    // the list, also within the range.
                    string respParams = resources != ""
                                            ? "B.Resource_ID IN (" + resourceParamString + ")"
                                            : "B.Resource_ID IS NOT NULL";
                    selectBookingIDs = $@"
SELECT B.BookingID
FROM BookingObject B WITH (NOLOCK)
WHERE {respParams} AND B.Start BETWEEN @DateFrom AND @DateTo
UNION
SELECT B.BookingID
FROM BookingObject B WITH (NOLOCK)
WHERE B.RespEmployee_ID IN ({employeeParamString}) AND B.Start BETWEEN @DateFrom AND @DateTo";
                    break;

                case eBookingSearchCriteria.EmployeeResource:
                    // EmployeeResource keeps only bookings that match both a listed resource and a
                    // listed employee.
                    selectBookingIDs = $@"
SELECT B.BookingID
FROM BookingObject B WITH (NOLOCK)
WHERE B.Resource_ID IN ({resourceParamString}) AND B.RespEmployee_ID IN ({employeeParamString}) AND B.Start BETWEEN @DateFrom AND @DateTo";
                    break;
            }

            if (includePeriods)
            {
                // For EmployeeResource only the first employee placeholder is used in the Period
                // match, so employees "4,9" give @EmployeeID1. For Normal the whole list
                // "@EmployeeID1, @EmployeeID2" is used.
                string employeeParamKey = searchCriteria == eBookingSearchCriteria.EmployeeResource ? ("@" + employeeParams + "1") : employeeParamString;

                // Adds bookings that have a Period assigned to one of the employees, where both
                // the period start and the booking start fall in the range.
                selectBookingIDs = $@"{selectBookingIDs}
UNION
SELECT B.BookingID
FROM Period P WITH (NOLOCK)
     INNER JOIN BookingObject B WITH (NOLOCK) ON B.BookingID = P.Booking_ID
WHERE P.Employee_ID IN ({employeeParamKey}) AND P.PeriodStart BETWEEN @DateFrom AND @DateTo AND B.Start BETWEEN @DateFrom AND @DateTo";
            }

            // BookingID is the primary key of #BookingIDs. UNION, unlike UNION ALL, removes
            // duplicates, so a booking matched by several branches is inserted once and the insert
            // does not violate the key.
            SelectString = $@"
CREATE TABLE #BookingIDs (BookingID INT PRIMARY KEY);

INSERT INTO #BookingIDs (BookingID){selectBookingIDs};
";

            // Select Booking parent and child rows requested. 
            SelectString += "SELECT \n";
            SelectString += "[TS_Booking], [BookingID], [Business_ID], [BookingDuration_ID], [Meeting_ID], [BookingCategory_GUID], \n";
            SelectString += "[RegByUser_ID], [RegDate], [RevDate], [Duration], [AllDayEvent], [IsRecurring], [Description], \n";
            SelectString += "[BookingCode], [Busy], [Private], [OriginalBookingID], [Actor_ID], [RespEmployee_ID], [Recall_GUID], \n";
            SelectString += "[RecallBatch_GUID], [Resource_ID], [Start], [End], [Status], [SetToBeCalled], [Called], [DeliveryMessageType], \n";
            // BookingHistoryNewBookingID is always the constant 0 in this result.
            SelectString += "[AnnouncedDidNotTurnedUp], [QuickCallSystem], [PatientHasArrived], 0 AS BookingHistoryNewBookingID, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder, BookingModel_ID, ChangeInWeb, CancelInWeb, DeletedByUser_ID, DeletedDate, \n";
            // The Journal count is computed only when today lies between the two arguments,
            // compared including their time parts: Compare(today 00:00, getFromDate) >= 0 and
            // Compare(today 00:00, getToDate) <= 0. A getFromDate of today 08:00 therefore fails
            // the first test and yields 0 AS Journal.
            if (DateTime.Compare(DateTime.Today, getFromDate) >= 0 && DateTime.Compare(DateTime.Today, getToDate) <= 0)
            {
                // Counts this patient's journal entries that have Status U or D and a Kode outside
                // the listed values, dated inside the window built below.
                SelectString += "(SELECT COUNT(*) FROM dbo.Journal J WHERE (J.Status = 'U' OR J.Status = 'D') AND J.Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND J.PID = B.Actor_ID AND J.Dato BETWEEN \n";
                // The DATEADD expressions widen the booking to whole days, keeping seconds. Start
                // 09:15 minus (15 + 9*60) = 555 minutes gives 00:00 that day. End 14:30 plus (60 -
                // 30) + (23 - 14)*60 = 570 minutes gives midnight after the end day.
                SelectString += " DATEADD (mi, DATEPART (mi, B.[Start]) * -1 - (DATEPART (hh, B.[Start]) * 60), B.[Start]) \n";
                SelectString += " AND DATEADD (mi, 60 -( DATEPART (mi, B.[End])) + ((23 - DATEPART (hh, B.[End])) * 60), B.[End])) AS Journal \n";
            }
            else
            {
                SelectString += "0 AS Journal \n";
            }
            // SELECT INTO produces no result set, so the first result set the adapter sees is the
            // SELECT from #TMPBOOKING below, and that is the one mapped to Booking.
            SelectString += " INTO #TMPBOOKING FROM Booking B WITH (NOLOCK) \n";
            // Only ids collected in #BookingIDs are copied, so every later SELECT works on exactly
            // that set of bookings.
            SelectString += " WHERE B.BookingID IN (SELECT BookingID FROM #BookingIDs) ";
            SelectString += "SELECT #TMPBOOKING.* FROM #TMPBOOKING \n";
            // The Booking result set is sorted by start time and then by responsible employee.
            SelectString += "ORDER BY Start, RespEmployee_ID \n";

            if (includePeriods)
            {
                // Period rows carry TS_Booking taken from #TMPBOOKING.
                SelectString += "SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, #TMPBOOKING.TS_Booking FROM Period INNER JOIN #TMPBOOKING ON Booking_ID = BookingID \n";
            }

            if ((((int) BookingDataSelection.Resource) & (int) DS) == ((int) BookingDataSelection.Resource))
            {
                SelectString += "SELECT BookingID, ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN #TMPBOOKING ON Resource_ID = ResourceID \n";
            }

            if ((((int) BookingDataSelection.Employee) & (int) DS) == ((int) BookingDataSelection.Employee))
            {
                // Applies the same four-digit EmployeeNo padding, here read from EmployeeActor;
                // the LEFT JOIN gives one row per booking even when no employee matches.
                SelectString += "SELECT BookingID,  ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo FROM #TMPBOOKING  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID \n";
            }

            if ((((int) BookingDataSelection.Patient) & (int) DS) == ((int) BookingDataSelection.Patient))
            {
                if (bHealthGroup)
                {
                    // With bHealthGroup, OUTER APPLY takes the earliest CustomerHistory row for
                    // the patient registered at or after the booking's RegDate. If such a row
                    // exists its HealthGroup is used, otherwise the patient's current HealthGroup.
                    // g1 and g2 add the SMS flags of the type 1 and type 2 guardians, and are null
                    // when that guardian is absent.
                    SelectString += @"
SELECT BookingID,  P.ActorID, P.ActorType, CustomerNo, P.FirstName, P.LastName, P.BirthDate, P.DisplayedPersonalNo, P.PersonalNo, P.DisplayedName, P.Mobile, P.Work, P.SMS, P.Protected, P.AddressProtection, P.HasDNumber, P.HasHNumber , P.HasFHNumber, P.RegDeceased, g1.GuardianSMS AS Guardian1SMS, g2.GuardianSMS AS Guardian2SMS, P.AcceptsSMSSalesOffers,
CASE WHEN H.Found = 1 THEN H.HealthGroup ELSE P.HealthGroup END AS HealthGroup
FROM Patient AS P
LEFT JOIN lnkPatientGuardian g1 ON (g1.Patient_ID = P.ActorID AND g1.GuardianType =1)
LEFT JOIN lnkPatientGuardian g2 ON (g2.Patient_ID = P.ActorID AND g2.GuardianType =2)
INNER JOIN #TMPBOOKING ON Actor_ID = P.ActorID
OUTER APPLY (SELECT TOP 1 1 AS Found, CH.HealthGroup
             FROM CustomerHistory CH
             WHERE CH.Customer_ID = P.ActorID AND CH.RegDate >= #TMPBOOKING.RegDate
             ORDER BY CH.RegDate) H
";
                }
                else
                {
                    // Without bHealthGroup the HealthGroup column is an empty string, so the
                    // Patient table has that column name in both cases.
                    SelectString += "SELECT BookingID,  P.ActorID, P.ActorType, CustomerNo, P.FirstName, P.LastName, P.BirthDate, P.DisplayedPersonalNo, P.PersonalNo, P.DisplayedName, P.Mobile, P.Work, P.SMS, '' as HealthGroup, P.Protected, P.AddressProtection, P.HasDNumber, P.HasHNumber , P.HasFHNumber, P.RegDeceased, g1.GuardianSMS AS Guardian1SMS, g2.GuardianSMS AS Guardian2SMS, P.AcceptsSMSSalesOffers \nFROM Patient AS P \nLEFT JOIN lnkPatientGuardian g1 ON (g1.Patient_ID = P.ActorID AND g1.GuardianType =1) \nLEFT JOIN lnkPatientGuardian g2 ON (g2.Patient_ID = P.ActorID AND g2.GuardianType =2) \nINNER JOIN #TMPBOOKING ON Actor_ID = P.ActorID \n";
                }
            }

            if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
            {
                SelectString += "SELECT BookingID,  UserID, ShortName FROM [User] INNER JOIN #TMPBOOKING ON RegByUser_ID = UserID\n";
            }

            if ((((int) BookingDataSelection.Treatment) & (int) DS) == ((int) BookingDataSelection.Treatment))
            {
                // These treatment SELECTs follow GetBookingDynamicByID's but are joined to
                // #TMPBOOKING; the second also returns PriceRateType and is mapped to Record.
                SelectString += "SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                     '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID \n";
                SelectString += " FROM lnkBookingTreatment  INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = lnkBookingTreatment.Booking_ID  \n";
                SelectString += "  INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
                SelectString += "  INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
                SelectString += "  INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
                SelectString += "  INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID ;\n";
                        
                SelectString += "  SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  \n";
                SelectString += "   FROM lnkBookingTreatment  INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = lnkBookingTreatment.Booking_ID \n";
                SelectString += "   INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            }

            if ((((int) BookingDataSelection.BookingHistory) & (int) DS) == ((int) BookingDataSelection.BookingHistory))
            {
                // Two history result sets: old-booking matches (HelpBookingHistory), then
                // new-booking matches (BookingHistory), each with the booking's TS_Booking.
                SelectString += " SELECT BookingHistory.*, #TMPBOOKING.TS_Booking FROM BookingHistory INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = BookingHistory.OldBooking_ID  \n";
                SelectString += " SELECT BookingHistory.*, #TMPBOOKING.TS_Booking FROM BookingHistory INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = BookingHistory.NewBooking_ID  \n";
            }

            if ((((int) BookingDataSelection.SMS) & (int) DS) == ((int) BookingDataSelection.SMS))
            {
                // The SMS rows here also include DeliveryStatus, which GetBookingDynamicByID does
                // not select.
                SelectString += " SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status, SMS.SMSID, SMS.OpusChrypto, DeliveryStatus \n";
                SelectString += "  FROM lnkBookingSMS INNER JOIN  #TMPBOOKING  ON  #TMPBOOKING .BookingID = lnkBookingSMS.Booking_ID  \n";
                SelectString += "  INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
            }

            // Drops both temporary tables at the end of the batch, after the last SELECT that
            // reads them.
            SelectString += " DROP TABLE #TMPBOOKING; DROP TABLE #BookingIDs ";
            // Wraps the batch with timing statements. Its Duration row becomes the last result
            // set, which is why SetTableMapArray is called with true below.
            SelectString = AddSQLMeasurement(SelectString);

            // Widens the range to whole days. fromDate is midnight of getFromDate, and toDate is
            // 23:59:59 on getToDate's day, so a to-date at 10:00 becomes 23:59:59 that day.
            // BETWEEN includes both ends.
            DateTime fromDate = getFromDate.Date;
            DateTime toDate = getToDate.Date.AddHours(23).AddMinutes(59).AddSeconds(59);

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@DateFrom", fromDate));
            selectParamsArrList.Add(new SqlParameter("@DateTo", toDate));
            // Parameter names are regenerated from the same prefixes and counters that
            // BuildParameterList used, so @Res1..@ResN and @EmployeeID1..@EmployeeIDN match the
            // placeholders already in the text.
            AddSelectParameters(ref selectParamsArrList, resourceParams, resourceParamList);
            AddSelectParameters(ref selectParamsArrList, employeeParams, employeeParamList);

            SetTableMapArray(DS, true);
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = System.Data.CommandType.Text;
            GetData();
            // Relations are added before Description is decrypted, the reverse of
            // GetBookingDynamicByID.
            SetDataSetRelations(DS);
            Decrypt(DataSetToUse, "Booking", "Description", "", true);

            return DataSetToUse;

        }

        private string AddSQLMeasurement(string sql)
        {
	        sql = "DECLARE @StartDate DateTime = GETDATE(); \n" + sql + "; \n";
	        sql += "DECLARE @EndDate DateTime = GETDATE(); \n";
            sql += "SELECT DATEDIFF(ms, @StartDate, @EndDate) AS Duration;";
            
			return sql;
        }
        
        /// <summary>
        /// Filters only on resources and the date range, with no employee list. It fills
        /// #TMPBOOKING directly from Booking with SELECT DISTINCT and takes TS_Booking from
        /// BaseBookingObject.
        /// </summary>
        public virtual DataSet GetBookingDynamicCallcenter(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string resources, eBookingSearchCriteria searchCriteria, bool bHealthGroup)
        {
            DataSetToUse = new DataSet();

            string resourceParams = "Res";
            string resourceParamString = "";
            List<int> resourceParamList = new List<int>();
            if (resources != "")
                BuildParameterList(resources, resourceParams, out resourceParamString, out resourceParamList);

            string restrictionsRes = "";
            if (resources != "")
                restrictionsRes = " B.Resource_ID IN (" + resourceParamString + ")";

            // With resources "2,5" the clause becomes WHERE B.Resource_ID IN (@Res1, @Res2) AND
            // B.[Start] BETWEEN @DateFrom AND @DateTo. Without resources the AND is omitted and
            // only the date test remains. OPTION (MAXDOP 1) runs that statement without
            // parallelism.
            string whereParams = "WHERE" + restrictionsRes;
            if (restrictionsRes != "")
            {
                whereParams = whereParams + " AND";
            }
            whereParams = whereParams + " B.[Start] BETWEEN @DateFrom AND @DateTo OPTION (MAXDOP 1) \n";

            //Select Booking parent and child rows requested. 
            SelectString = "SELECT DISTINCT \n";
            // DISTINCT matters when Period is selected. The LEFT JOIN to Period below yields one
            // row per period, and no Period column is in this list, so DISTINCT folds those copies
            // back to one row per booking.
            SelectString = SelectString + "[BookingID], [Business_ID], [BookingDuration_ID], [Meeting_ID], [BookingCategory_GUID], \n";
            SelectString = SelectString + "[RegByUser_ID], [RegDate], [RevDate], [Duration], [AllDayEvent], [IsRecurring], [Description], \n";
            SelectString = SelectString + "[BookingCode], [Busy], [Private], [OriginalBookingID], [Actor_ID], [RespEmployee_ID], [Recall_GUID], \n";
            SelectString = SelectString + "[RecallBatch_GUID], [Resource_ID], [Start], [End], [Status], [SetToBeCalled], [Called], [DeliveryMessageType], \n";
            SelectString = SelectString + "[AnnouncedDidNotTurnedUp], [QuickCallSystem], [PatientHasArrived], 0 AS BookingHistoryNewBookingID, CreatedInWorkScheduleMode, Deleted_ID, SMSReminder, BookingModel_ID, ChangeInWeb, CancelInWeb, DeletedByUser_ID, DeletedDate, \n";
            if (DateTime.Compare(DateTime.Today, getFromDate) >= 0 && DateTime.Compare(DateTime.Today, getToDate) <= 0)
            {
                SelectString = SelectString + "(SELECT COUNT(*) FROM dbo.Journal J WHERE (J.Status = 'U' OR J.Status = 'D') AND J.Kode NOT IN (2000, 2100, 2200, 2300, 22000) AND J.PID = B.Actor_ID AND J.Dato BETWEEN \n";
                SelectString = SelectString + " DATEADD (mi, DATEPART (mi, B.[Start]) * -1 - (DATEPART (hh, B.[Start]) * 60), B.[Start]) \n";
                SelectString = SelectString + " AND DATEADD (mi, 60 -( DATEPART (mi, B.[End])) + ((23 - DATEPART (hh, B.[End])) * 60), B.[End])) AS Journal \n";
            }
            else
            {
                SelectString = SelectString + "0 AS Journal \n";
            }

            SelectString = SelectString + " INTO #TMPBOOKING FROM dbo.Booking B WITH (NOLOCK) \n";
            // This Period join adds no columns and no filter, only duplicate rows that DISTINCT
            // removes.
            if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
                SelectString = SelectString + " LEFT JOIN dbo.[Period] P WITH (NOLOCK) ON B.BookingID = P.Booking_ID \n";
            SelectString = SelectString + whereParams; 
            // TS_Booking is not in the copied column list, so it comes from the INNER JOIN to
            // BaseBookingObject, which also drops any temp row with no matching BaseBookingID.
            SelectString = SelectString + "SELECT TS_Booking, #TMPBOOKING.* FROM #TMPBOOKING INNER JOIN BaseBookingObject ON #TMPBOOKING.BookingID = BaseBookingObject.BaseBookingID \n";
            SelectString = SelectString + "ORDER BY #TMPBOOKING.Start, #TMPBOOKING.RespEmployee_ID \n";

            if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
            {
                SelectString = SelectString + "SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, BaseBookingObject.TS_Booking FROM (Period INNER JOIN #TMPBOOKING ON Booking_ID = BookingID)INNER JOIN BaseBookingObject ON #TMPBOOKING.BookingID = BaseBookingObject.BaseBookingID \n";
            }

            if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
            {
                SelectString = SelectString + "SELECT BookingID, ResourceID, TS_Resource, Room_ID, ResourceName, Resource.[Description] FROM Resource INNER JOIN #TMPBOOKING ON Resource_ID = ResourceID \n";
            }

            if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
            {
                SelectString = SelectString + "SELECT BookingID,  ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo FROM #TMPBOOKING  LEFT JOIN EmployeeActor AS EA ON EA.ActorID = RespEmployee_ID \n";
            }

            if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
            {
                if (bHealthGroup)
                {
                    // Here bHealthGroup reads the patient's current HealthGroup directly with no
                    // history lookup, and no guardian or RegDeceased columns are returned.
                    SelectString = SelectString + "SELECT BookingID,  P.ActorID, P.ActorType, CustomerNo, P.FirstName, P.LastName, P.BirthDate, P.DisplayedPersonalNo, P.PersonalNo, P.DisplayedName, P.Mobile, P.Work, P.SMS, P.HealthGroup, P.Protected, P.AddressProtection, P.HasDNumber, P.HasHNumber , P.HasFHNumber, P.AcceptsSMSSalesOffers ";
                    SelectString = SelectString + "FROM Patient AS P INNER JOIN #TMPBOOKING ON Actor_ID = P.ActorID \n";
                }
                else
                {
                    SelectString = SelectString + "SELECT BookingID,  P.ActorID, P.ActorType, CustomerNo, P.FirstName, P.LastName, P.BirthDate, P.DisplayedPersonalNo, P.PersonalNo, P.DisplayedName, P.Mobile, P.Work, P.SMS, '' as HealthGroup, P.Protected, P.AddressProtection, P.HasDNumber, P.HasHNumber , P.HasFHNumber, P.AcceptsSMSSalesOffers ";
                    SelectString = SelectString + "FROM Patient AS P INNER JOIN #TMPBOOKING ON Actor_ID = P.ActorID \n";
                }
            }

            if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
            {
                SelectString = SelectString + "SELECT BookingID, UserID, ShortName FROM [User] INNER JOIN #TMPBOOKING ON RegByUser_ID = UserID\n";
            }

            if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
            {
                SelectString = SelectString + "SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, lnkBookingTreatment.InsurancePriceList_GUID, IsMain,  CASE Treatment.Name WHEN '' THEN SUBSTRING(ISNULL(Treatment.Text, '                     '), 1, 20) ELSE Treatment.Name END AS [Name], [Text], PrintoutText, PriceRateType, lnkBookingTreatment.PriceList_GUID, DentalRecord_ID, OldRecord_ID, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler,  Treatment.TreatmentCode_ID,  ItemCode.ItemCodeGroup_ID \n";
                SelectString = SelectString + " FROM lnkBookingTreatment  INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = lnkBookingTreatment.Booking_ID  \n";
                SelectString = SelectString + "  INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";
                SelectString = SelectString + "  INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID \n";
                SelectString = SelectString + "  INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID \n";
                SelectString = SelectString + "  INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID ;\n";

                SelectString = SelectString + "  SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID,  lnkBookingTreatment.InsurancePriceList_GUID, PriceRateType, lnkBookingTreatment.PriceList_GUID, lnkBookingTreatment.Amount, Journal.ID As RecordID, Journal.PID AS CustomerID, Journal.BID AS EmployeeLicenseID, Journal.RID AS BusinessLicenseID, Journal.User_ID, Journal.Status, Journal.Takst AS PriceRate  \n";
                SelectString = SelectString + "   FROM lnkBookingTreatment  INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = lnkBookingTreatment.Booking_ID \n";
                SelectString = SelectString + "   INNER JOIN Journal ON lnkBookingTreatment.DentalRecord_ID = Journal.ID \n";
            }

            if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
            {
                SelectString = SelectString + " SELECT BookingHistory.*, TS_Booking FROM BookingHistory INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = BookingHistory.OldBooking_ID INNER JOIN BaseBookingObject ON #TMPBOOKING.BookingID = BaseBookingObject.BaseBookingID  \n";
                SelectString = SelectString + " SELECT BookingHistory.*, TS_Booking FROM BookingHistory INNER JOIN #TMPBOOKING ON #TMPBOOKING.BookingID = BookingHistory.NewBooking_ID  INNER JOIN BaseBookingObject ON #TMPBOOKING.BookingID = BaseBookingObject.BaseBookingID  \n";
            }

            if ((((int)BookingDataSelection.SMS) & (int)DS) == ((int)BookingDataSelection.SMS))
            {
                SelectString = SelectString + " SELECT Booking_ID, SMS_ID, Booking_ID, SMS_ID, SMS.Type, SMS.Status, SMS.SMSID, SMS.OpusChrypto, DeliveryStatus \n";
                SelectString = SelectString + "  FROM lnkBookingSMS INNER JOIN  #TMPBOOKING  ON  #TMPBOOKING .BookingID = lnkBookingSMS.Booking_ID  \n";
                SelectString = SelectString + "  INNER JOIN SMS ON SMS.SMSID = lnkBookingSMS.SMS_ID \n";
            }

            // Only #TMPBOOKING exists in this batch, so it is the only table dropped.
            SelectString = SelectString + " DROP TABLE #TMPBOOKING ";
            SelectString = AddSQLMeasurement(SelectString);

            DateTime fromDate = getFromDate.Date;
            DateTime toDate = getToDate.Date.AddHours(23).AddMinutes(59).AddSeconds(59);
            
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@DateFrom", fromDate));
            selectParamsArrList.Add(new SqlParameter("@DateTo", toDate));

            // Only resource parameters are added, because this batch has no employee placeholders.
            AddSelectParameters(ref selectParamsArrList, resourceParams, resourceParamList);

            SetTableMapArray(DS, true);
            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = System.Data.CommandType.Text;
            GetData();
            SetDataSetRelations(DS);
            Decrypt(DataSetToUse, "Booking", "Description", "", true);

            return DataSetToUse;
        }

	private string GetParameterString(string parameterName, int number)
        {
            return string.Format("@{0}{1}", parameterName, number);
        }

        private void BuildParameterList(string resources, string parameterName, out string parameterString, out List<int> parameterList)
        {
	        int paramNo = 1;

            List<string> parameters = new List<string>();
            parameterList = new List<int>();

            foreach (var resourceRaw in resources.Split(new[] { ',' }))
            {
		        parameters.Add(this.GetParameterString(parameterName, paramNo));
                parameterList.Add(int.Parse(resourceRaw.Trim()));
		        paramNo++;
	        }

            parameterString = String.Join(", ", parameters.ToArray());
        }

        /// <summary>
        /// Adds one SqlParameter per value, numbered from 1 in list order, so the i-th value is
        /// bound to the i-th placeholder that BuildParameterList produced. An empty list adds
        /// nothing.
        /// </summary>
        private void AddSelectParameters(ref ArrayList selectParameters, string parameterName, List<int> parameterList)
        {
            int paramNo = 1;

            foreach (var paramValue in parameterList)
            {
                selectParameters.Add(new SqlParameter(this.GetParameterString(parameterName, paramNo), paramValue));
                paramNo++;
            }
        }

        /// <summary>
		/// Checks if a booking exists for this Patient, start and end time
		/// </summary>
		/// <param name="row">DataRow containing Actor_ID, Start, End</param>
		public virtual DataSet checkIfBookingExists(DataRow row)
		{
			// Looks for bookings of the same actor with exactly the row's Start and End, passing
			// Actor_ID, Start and End as parameters. An empty Booking table means no match. The
			// row must contain all three columns, or the DataRow indexer throws.
			DataSetToUse = new DataSet();

			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@Actor_ID", row["Actor_ID"]));
			selectParamsArrList.Add(new SqlParameter("@Start", row["Start"]));
			selectParamsArrList.Add(new SqlParameter("@End", row["End"]));
            
			tableMapArray = new ArrayList();

			// Both ends are compared for equality, so a booking that only overlaps the interval is
			// not found.
			SelectString = "SELECT BookingID, Actor_ID, Start, [End] FROM BookingObject WHERE (Actor_ID = @Actor_ID and Start = @Start and [End] = @End) ";
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

		protected virtual void SetPreDefBookingTextTableMapArray()
		{
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "PreDefBookingText"));
		}

		/// <summary>
		/// Reads predefined booking texts that belong to the given enterprise, business or
		/// employee, plus the global texts whose three ids are all null, ordered by Priority and
		/// then Text.
		/// </summary>
		public virtual DataSet GetAppointmentBookText(int? enterpriseID, int? businessID, int? employeeID)
		{
			try
			{
				bool appendOrText = false;
				DataSetToUse = new DataSet("PreDefBookingTextDataSet");

				SelectString = "select * from PreDefBookingText\n";
				CmdType = System.Data.CommandType.Text;

				SetPreDefBookingTextTableMapArray();

				selectParamsArrList = null;
				// Each supplied id adds "column = id or", and the global condition closes the
				// chain, so every "or" has a right-hand side. Example: only businessID 4 gives
				// where [Business_ID] = 4 or ([Enterprise_ID] is null and [Business_ID] is null
				// and [Employee_ID] is null). With all three null, only the global condition
				// remains.
				SelectString = SelectString + "where ";
				if (enterpriseID != null)
				{
					SelectString = SelectString + string.Format("[Enterprise_ID] = {0} ", enterpriseID.ToString());
					SelectString = SelectString + "or ";
					appendOrText = true;
				}

				if (businessID != null)
				{
					SelectString = SelectString + string.Format("[Business_ID] = {0} ", businessID.ToString());
					SelectString = SelectString + "or ";
					appendOrText = true;
				}

				if (employeeID != null)
				{
					SelectString = SelectString + string.Format("[Employee_ID] = {0} ", employeeID.ToString());
					SelectString = SelectString + "or ";
					appendOrText = true;
				}

				// appendOrText only decides whether a line break comes before the global
				// condition; it does not change the filter.
				if (appendOrText)
					SelectString = SelectString + "\n";
				SelectString = SelectString + "([Enterprise_ID] is null and [Business_ID] is null and [Employee_ID] is null)";
				SelectString = SelectString + " ORDER BY Priority, Text";
				GetData();
				SetPrimaryKeyConstraint(DataSetToUse, "PreDefBookingText", "PreDefBookingTextGUID", false);
			}
			catch (System.Data.SqlClient.SqlException SQL_Exception)
			{
				throw SQL_Exception;
			}
			catch (System.Exception Exception)
			{
				throw Exception;
			}

			return DataSetToUse;
		}

        
		/// <summary>
		/// Gets appointments for a patient during a period
		/// </summary>
		/// <param name="customerID"></param>
		/// <param name="fromToday">Appointments from today in time. fromDate is filtered out. This to do not use to many parameters.</param>
		/// <param name="toToday">Appointments up to today in time. toDate is filtered out. This to do not use to many parameters.</param>
		/// <param name="notToday">Appointments not today.</param>
		/// <returns></returns>
		public virtual DataSet GetAppointments(int customerID,  
                                               bool fromToday, 
                                               bool toToday,
                                               bool notToday,
                                               ArrayList idList,
                                               bool includeSmsStatus = false
                                               )
		{
            
            // andStr bounds the start time relative to today. fromToday alone keeps bookings from
            // today 00:00:00 on, toToday alone keeps those up to today 23:59:59, and both or
            // neither add no bound. notToday combines with either and removes bookings starting
            // today.
            string andStr = "";

            if(fromToday && !toToday)
                andStr = " AND B.Start >= '" + GetSQLDate(new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day)) + " 00:00:00'";
            else if(!fromToday & toToday)
                andStr = " AND B.Start <= '" + GetSQLDate(new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day)) + " 23:59:59'";
            
            if(notToday)
                andStr = andStr + " AND NOT B.Start BETWEEN '" + GetSQLDate(new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day)) + " 00:00:00' AND '" + GetSQLDate(new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day)) + " 23:59:59'";

		    // The first statement stores the patient's bookings in #TopBookings. DISTINCT is
		    // needed because the LEFT JOIN to bookinghistory can repeat a booking once per history
		    // row even though none of its columns are selected.
		    string baseStr1 = "SELECT DISTINCT B.bookingid, BookingOriginal.regdate, RIGHT('0000' + Convert(varchar, EmployeeSimple.EmployeeNo), 4)  \n";
		    baseStr1 += "as EmployeeNo, EmployeeSimple.DisplayedName, EmployeeSimple.AppDisplProvider, EmployeeSimple.AppDisplDuration, RegUser.ShortName, RegUser.FullName, B.Start, B.Duration, \n";
		    baseStr1 += "B.SetToBeCalled, B.Called, B.DeliveryMessageType, B.[Description], B.Status, \n";
            baseStr1 += "MA.DisplayedName AS BusinessName, B.AnnouncedDidNotTurnedUp, B.QuickCallSystem,  \n";
            baseStr1 += "B.OriginalBookingID,  DeletedUser.ShortName AS DeletedShortName, B.DeletedDate, \n";
            // NoOfMoves counts history rows of Type 1 that share the booking's original booking
            // id.
            baseStr1 += "(SELECT COUNT(BookingHistoryID) FROM BookingHistory WHERE Type = 1 AND OriginalBooking_ID = B.OriginalBookingID) AS NoOfMoves  \n";
		    baseStr1 += "INTO #TopBookings\n"; 
            baseStr1 += "FROM Booking AS B LEFT JOIN Booking AS BookingOriginal ON B.OriginalBookingID = BookingOriginal.BookingID LEFT JOIN EmployeeSimple  ON B.RespEmployee_ID = EmployeeSimple.ActorID  \n";
              baseStr1 += "left join bookinghistory on (B.bookingid = bookinghistory.oldbooking_ID)   LEFT JOIN [User] As RegUser on B.[RegByuser_id] = RegUser.Userid  LEFT JOIN [User] As DeletedUser on B.DeletedByUser_ID = DeletedUser.Userid   \n";
            baseStr1 += "LEFT JOIN MainActor AS MA ON B.[Business_ID] = MA.ActorID\n";
			// customerID is written into the text, and andStr follows directly because each of its
			// fragments begins with AND.
			baseStr1 = baseStr1 + "WHERE B.Actor_ID = " + customerID.ToString() + andStr + "\n";
			// Keeps bookings with Status 1, plus bookings with Status 2 or 3 unless they appear as
			// the old booking in a history row for the same original booking that has a new
			// booking.
			baseStr1 += "AND (B.STATUS = 1 OR (B.STATUS in (2,3) AND B.BookingID not in (Select oldbooking_ID from BookingHistory where B.OriginalBookingID = OriginalBooking_ID AND NOT NEWBOOKING_ID IS NULL)))\n";
			baseStr1 += "SELECT * \n";

            // SMS Status
            if (includeSmsStatus)
            {
                // These four optional columns give the Status of one linked SMS of Type 1, 2, 3
                // and 5 respectively, or NULL when no such SMS is linked.
                baseStr1 += ", (SELECT TOP 1 [Status] FROM SMS WHERE SMSID IN (SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = BookingID) AND [Type] = 1) AS SmsReminder1Status, \n";
                baseStr1 += "(SELECT TOP 1 [Status] FROM SMS WHERE SMSID IN (SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = BookingID) AND [Type] = 2) AS SmsReminder2Status, \n";
                baseStr1 += "(SELECT TOP 1 [Status] FROM SMS WHERE SMSID IN (SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = BookingID) AND [Type] = 3) AS SmsReminder3Status, \n";
                baseStr1 += "(SELECT TOP 1 [Status] FROM SMS WHERE SMSID IN (SELECT SMS_ID FROM lnkBookingSMS WHERE Booking_ID = BookingID) AND [Type] = 5) AS SmsPostBookingStatus \n";
            }

			// This is the first result set, mapped to Booking and sorted by start time.
			baseStr1 += "FROM #TopBookings ORDER BY Start \n";
			
			// The second result set, mapped to BookingHistory, holds history rows whose old
			// booking shares an original id with the results but is not itself among them. Each
			// row carries the old booking's Start and its registering user's ShortName, and Type
			// is renamed to Status.
			baseStr1 += "SELECT BookingHistoryID, OriginalBooking_ID, [User_ID], ShortName, [Date], [Type] AS Status, Start, AnnouncedDidNotTurnedUp, RescheduledBy \n";
			baseStr1 += "FROM Booking INNER JOIN BookingHistory ON (Booking.BookingID = BookingHistory.OldBooking_ID) LEFT JOIN [User] ON Booking.RegByUser_ID = [User].UserID \n"; 
			baseStr1 += "WHERE OriginalBooking_ID IN (SELECT OriginalBookingID FROM #TopBookings) AND NOT BookingID IN (SELECT BookingID FROM #TopBookings) \n"; 
			baseStr1 += "\n";
            // The third result set, mapped to lnkBookingTreatment, holds treatment names for the
            // bookings, using the same fallback to the first 20 characters of Text when Name is
            // empty.
            baseStr1 += "SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, CASE Treatment.Name WHEN '' \n";
			baseStr1 += "THEN SUBSTRING(ISNULL(Treatment.Text, '                    '), 1, 20) \n";
			baseStr1 += "ELSE Treatment.Name END AS Name FROM lnkBookingTreatment \n";
			baseStr1 += "INNER JOIN #TopBookings ON BookingID = lnkBookingTreatment.Booking_ID   \n"; 
			baseStr1 += "INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID \n";

			SelectString = baseStr1;

			DataSetToUse = new DataSet();

			SetTableMapArray2();
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			// The relations depend on the names Booking, BookingHistory and lnkBookingTreatment
			// set by SetTableMapArray2.
			SetDataSetRelations2();

			// Description is decrypted after the relations are in place.
			Decrypt(DataSetToUse, "Booking", "Description", "", true);

			return DataSetToUse;
		}


		/// <summary>
		/// This method may be replaced by the BookingFetcher.GetBookingDynamic() method when it is stable.
		/// Till then new functionality is added here
		/// </summary>
		/// <param name="getFromDate">Appointments in this period from</param>
		/// <param name="getToDate">Appointments in this period to</param>
		/// <param name="employee_ID">If empty then don't restrict on the responsible employee</param>
		/// <param name="resources">Room/Chair resources to restrict on</param>
		/// <param name="personalBookings">Include in the Bookings Personal Bookings (not attached to the resource)</param>
		/// <returns></returns>
		public virtual DataSet GetBookingForPrint(BookingDataSelection DS, DateTime getFromDate, DateTime getToDate, string employee_ID, string resources, bool personalBookings)
		{
			// andStr is built once and appended to the Booking SELECT and to every child SELECT
			// that joins Booking, so each child result set holds rows only for the bookings in the
			// first result set.
			string andStr = "";
			DataSetToUse = new DataSet();

			string resourceParams = "Res";
			string resourceParamString = resources;
			List<int> resourceParamList = new List<int>();
			if (!string.IsNullOrEmpty(resources))
				BuildParameterList(resources, resourceParams, out resourceParamString, out resourceParamList);

			string employeeParams = "EmployeeID";
			string employeeParamString = employee_ID;
			List<int> employeeParamList = new List<int>();
			if (employee_ID.Length != 0)
				BuildParameterList(employee_ID, employeeParams, out employeeParamString, out employeeParamList);

			// Without an employee the filter is the resource list alone. With employees it is
			// resource AND employee, optionally OR bookings with no resource for those employees.
			// Example: resources "2,3", employee "4" and personalBookings true give WHERE
			// ((Booking.Resource_ID IN (@Res1, @Res2) AND Booking.RespEmployee_ID IN
			// (@EmployeeID1)) OR (Booking.Resource_ID IS NULL AND Booking.RespEmployee_ID IN
			// (@EmployeeID1)) ).
			if (employee_ID.Length == 0)
					andStr = " WHERE Booking.Resource_ID IN (" + resourceParamString + ")";
			else
			{
				andStr = " WHERE ((Booking.Resource_ID IN (" + resourceParamString + ") AND Booking.RespEmployee_ID IN (" + employeeParamString + ")) ";
				if (personalBookings)
					andStr = andStr + " OR (Booking.Resource_ID IS NULL AND Booking.RespEmployee_ID IN (" + employeeParamString + ")) ";
				andStr += ") ";
			}
			// Appended in both cases: Status 1, and Start between getFromDate's day at 00:00:00
			// and getToDate's day at 23:59:59. The time parts are dropped by rebuilding each
			// DateTime from year, month and day.
			andStr = andStr + " AND Status = 1 ";
			andStr += " AND Start BETWEEN '";
			andStr = andStr + GetSQLDate(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day)) + " 00:00:00' ";
			andStr = andStr + " AND '" + GetSQLDate(new DateTime(getToDate.Year, getToDate.Month, getToDate.Day)) + " 23:59:59' ";
		
			// Booking rows carry every column of Booking and BookingCategory plus an empty Pride
			// column.
			SelectString = "SELECT *, '' AS Pride FROM Booking Left Join BookingCategory ON Booking.BookingCategory_GUID = BookingCategory.BookingCategoryGUID " + andStr + " Order by Booking.Start";

			// Select PlannerNote
			SelectString = SelectString + " SELECT * FROM PlannerNote ";

			// PlannerNote is always the second result set, mapped through Table1. It applies the
			// same resource and employee rules to its own Resource_ID and Employee_ID columns.
			if (employee_ID.Length == 0)
					SelectString = SelectString + " WHERE PlannerNote.Resource_ID IN (" + resourceParamString + ")";
			else
			{
				SelectString = SelectString + " WHERE ((PlannerNote.Resource_ID IN (" + resourceParamString + ") AND PlannerNote.Employee_ID IN (" + employeeParamString + ")) ";
				if (personalBookings)
					SelectString = SelectString + " OR (PlannerNote.Resource_ID IS NULL AND PlannerNote.Employee_ID IN (" + employeeParamString + ")) ";
				SelectString = SelectString + ") ";
			}

			// The PlannerDate bounds are 00:00 on the first day and 23:59 on the last.
			SelectString = SelectString + " AND PlannerDate BETWEEN '";
			SelectString = SelectString + GetSQLDate(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day)) + " 00:00' ";
			SelectString = SelectString + " AND '" + GetSQLDate(new DateTime(getToDate.Year, getToDate.Month, getToDate.Day)) + " 23:59' ";

			// Ny periode
			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
			{
				// Period rows here also carry the employee's Colour, through a LEFT JOIN, so a
				// period with no matching employee still appears.
				SelectString = SelectString + " SELECT Period.PeriodID, Period.Booking_ID, Period.Employee_ID, Period.PeriodStart, Period.PeriodEnd, Period.PeriodDuration, Period.Pride, Employee.Colour, Booking.TS_Booking ";
				SelectString = SelectString + " FROM (Period INNER JOIN Booking ON BookingID = Booking_ID) LEFT JOIN Employee ON Employee.ActorID = Period.Employee_ID " + andStr;
			}

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
			{
				SelectString = SelectString + " SELECT BookingID, ResourceID, TS_Resource, Office_ID, Room_ID, ResourceName, Resource.[Description] FROM Resource ";
				SelectString = SelectString + " INNER JOIN Booking ON Resource_ID = ResourceID " + andStr;
			}
			
			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
			{
				// Select Employee
                SelectString = SelectString + " SELECT BookingID, ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, DisplayedName FROM Booking ";
				SelectString = SelectString + " LEFT JOIN Employee ON Employee.ActorID = RespEmployee_ID " + andStr;
			}

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
			{
				// Select Patient
				SelectString = SelectString + " SELECT BookingID,  ActorID, CustomerNo, FirstName, LastName, BirthDate, PersonalNo, DisplayedName FROM Patient ";
				SelectString = SelectString + " INNER JOIN Booking ON Actor_ID = ActorID " + andStr;
			}

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
			{
				// Select User
				SelectString = SelectString + " SELECT BookingID,  UserID, [ShortName] as [Name] FROM [User] ";
				SelectString = SelectString + " INNER JOIN Booking ON RegByUser_ID = UserID " + andStr;
			}

			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
			{
				// Select Treatment
				SelectString = SelectString + " SELECT lnkBookingTreatmentID, Booking_ID, lnkBookingTreatment.Treatment_GUID, IsMain, TreatmentCode.[ShortName] as [Name], [Text], PrintoutText, lnkBookingTreatment.Amount, ItemCodeGroup.ColourInScheduler FROM lnkBookingTreatment ";
				// Only one treatment result set is produced here, with TreatmentCode.ShortName as
				// Name, and it is mapped to lnkBookingTreatment; no Record table is built.
				SelectString = SelectString + " INNER JOIN Booking ON Booking.BookingID = lnkBookingTreatment.Booking_ID INNER JOIN Treatment ON Treatment.TreatmentGUID = lnkBookingTreatment.Treatment_GUID INNER JOIN TreatmentCode ON TreatmentCode.TreatmentCodeID = Treatment.TreatmentCode_ID ";
                SelectString = SelectString + " INNER JOIN ItemCode ON TreatmentCode.TreatmentCodeID = ItemCode.ItemCodeID INNER JOIN ItemCodeGroup ON ItemCode.ItemCodeGroup_ID = ItemCodeGroup.ItemCodeGroupID " + andStr;
			}

			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
			{
				// Select BookingHistory
				SelectString = SelectString + " SELECT BookingHistory.*, BookingID FROM BookingHistory ";
				// Only history rows in which the booking is the new booking are returned.
				SelectString = SelectString + " INNER JOIN Booking ON Booking.BookingID = BookingHistory.NewBooking_ID " + andStr;
			}

			// Select the relations
			DataSetToUse = new DataSet();
			// Parameters are bound after the text is complete. The Res and EmployeeID numbering
			// matches the placeholders because both come from the same counters.
			selectParamsArrList = new ArrayList();
			AddSelectParameters(ref selectParamsArrList, resourceParams, resourceParamList);
			AddSelectParameters(ref selectParamsArrList, employeeParams, employeeParamList);
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			// The mappings are written inline because PlannerNote takes Table1, and Treatment and
			// BookingHistory each contribute one result set here instead of two.
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "PlannerNote"));

			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "Period"));
			}

			if ((((int)BookingDataSelection.Resource) & (int)DS) == ((int)BookingDataSelection.Resource))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "Resource"));
			}

			if ((((int)BookingDataSelection.Employee) & (int)DS) == ((int)BookingDataSelection.Employee))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "Employee"));
			}

			if ((((int)BookingDataSelection.Patient) & (int)DS) == ((int)BookingDataSelection.Patient))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "Patient"));
			}

			if ((((int)BookingDataSelection.User) & (int)DS) == ((int)BookingDataSelection.User))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "User"));
			}

			if ((((int)BookingDataSelection.Treatment) & (int)DS) == ((int)BookingDataSelection.Treatment))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "lnkBookingTreatment"));
			}

			if ((((int)BookingDataSelection.BookingHistory) & (int)DS) == ((int)BookingDataSelection.BookingHistory))
			{
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table" + (tableMapArray.Count).ToString(), "BookingHistory"));
			}

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			// Only the Period relation is added; the other tables are returned without keys or
			// relations.
			if ((((int)BookingDataSelection.Period) & (int)DS) == ((int)BookingDataSelection.Period))
			{
				DataSetToUse.Tables["Booking"].ChildRelations.Add("Period", DataSetToUse.Tables["Booking"].Columns["BookingID"], 
					DataSetToUse.Tables["Period"].Columns["Booking_ID"]);
			}

			return DataSetToUse;
		}

        /// <summary>
		/// Retrieves information for the recall card.
		/// </summary>
		/// <param name="bookingID">List of bookingid's.</param>
		public virtual DataSet GetBookingsForRecallCard(List<long> bookingID)
		{
			DataSetToUse = new DataSet();
           
            // String.Join renders the ids separated by commas, for example [101, 205] gives
            // "101,205", and the same list is used in all three IN clauses.
            string BookingIdList = String.Join(",", bookingID);

			// Three result sets follow, in the order SetTableMapArray3 maps them: the bookings
			// with patient, employee and recall-setting data, then the notification batches those
			// bookings belong to, then the link rows of those bookings.
			SelectString = @"
SELECT Booking.BookingID, Booking.Start, Booking.[End], Booking.SetToBeCalled, Booking.Called, Booking.duration, Booking.Recall_GUID, Booking.RecallBatch_GUID, Booking.DeliveryMessageType, Booking.CreatedInWorkScheduleMode, Business.ActorID AS Business_ID, Patient.ActorID As Patient_ID, Patient.FirstName + ' ' + Patient.LastName as DisplayedName, Patient.BirthDate, Patient.Address1, Patient.Address2, Patient.City, Patient.PostalCode, Patient.Email, Patient.Mobile, Employee.DisplayedName AS Employee, Employee.Work, Employee.AppDisplProvider, Employee.AppDisplDuration, RecallSetting.NotifyType, Patient.Active, Patient.AddressProtection 
FROM Booking 
	LEFT JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID 
	LEFT OUTER JOIN Business ON Booking.Business_ID = Business.ActorID 
	LEFT OUTER JOIN Patient ON Booking.Actor_ID = Patient.ActorID 
	LEFT OUTER JOIN RecallSetting ON Patient.ActorID = RecallSetting.Patient_ID 
WHERE BookingID IN (" + BookingIdList + @") 
ORDER BY Start;

SELECT AppointmentNotificationBatchID, TS_AppointmentNotificationBatch, Business_ID, Employee_ID, User_ID, Start, [End], EconomyMail, PostagePaid, NotificationType, Headline, NotificationText 
FROM AppointmentNotificationBatch 
WHERE AppointmentNotificationBatchID IN(SELECT AppointmentNotificationBatch_ID FROM lnkBookingNotification WHERE Booking_ID IN (" + BookingIdList + @"));

SELECT Booking_ID, AppointmentNotificationBatch_ID, CallingCardError, EmailError, SMSError, ActualNotification 
FROM lnkBookingNotification 
WHERE Booking_ID IN (" + BookingIdList + @");
";

			tableMapArray = new System.Collections.ArrayList();
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;

			SetTableMapArray3();
			GetData();
		    
            // Keys and the batch-to-link foreign key are added after GetData, once the three
            // tables exist.
            SetDataSetRelations3();

			return DataSetToUse;
		}
		
        /// <summary>
		/// Retrieves information for the recall card.
		/// </summary>
		/// <param name="ID">Can be a Business or an Employee</param>
		/// <param name="from">from</param>
		/// <param name="to">to</param>
		/// <param name="called">0 or 1 -> compared against the called column</param>
		/// <param name="business">True if ID are businessID</param>
		/// <param name="employee"></param>
		/// <param name="secondBusinessID">second business id, restrict against employee if business = true and employee = true</param>
		/// <param name="delHistory">Get Calling cards just by notification</param>
		/// <param name="excludeBookings">Exclude sending calling cards for these bookings</param>
		/// <param name="dontCheckRecall"></param>
		/// <param name="activeBusiness">Business where the employee is working</param>
		public virtual DataSet GetBookingsForRecallCard(int ID, DateTime from, DateTime to, short called,bool business, bool employee, int secondBusinessID, int batchID, bool delHistory, List<int> excludeBookings, bool dontCheckRecall, bool alreadySent, int activeBusiness)
		{
			// restrictions filters the first SELECT, which reads the patient's RecallSetting; that
			// join is limited to one RecallSettingGUID per patient, so a patient with several
			// settings still yields one row per booking. restrictions2 filters the second SELECT,
			// joined by UNION, which reports NotifyType 7. Both are built in parallel from the
			// same arguments.
			string restrictions = "";
			string restrictions2 = "";
			DataSetToUse = new DataSet();

			// Without a batch (batchID 0 or less), bookings are chosen by flags, owner and date.
			// With a batch, they are the Status 1 bookings linked to that batch.
			if (batchID <= 0)
			{
				restrictions =	" WHERE Booking.SetToBeCalled = 1 AND Booking.Status = 1 ";
				// With alreadySent, bookings already marked Called = 1 whose DeliveryMessageType
				// is not 0 are selected; otherwise Called must equal the called argument.
				if (alreadySent)
				{
					restrictions += " AND (Booking.Called = 1 AND NOT DeliveryMessageType = 0)";
				}
				else
				{
					restrictions += string.Format(" AND ((Booking.Called = {0} ))", called);
				}

                // The second branch is limited to patients with no RecallSetting row at all.
                restrictions2 =  " WHERE Patient.ActorID NOT IN (SELECT Patient_ID FROM RecallSetting) AND ";
                restrictions2 += " Booking.SetToBeCalled = 1 AND Booking.Status = 1 ";
                restrictions2 += string.Format("AND Booking.BookingID NOT IN (Booking.BookingID ) AND ((Booking.Called = {0} OR (Booking.DeliveryMessageType  != 7)) )", called); 

				// Owner filter: business and employee together restrict to secondBusinessID and to
				// ID as the responsible employee. Business alone treats ID as a business id.
				// Otherwise ID is the responsible employee.
				if (business & employee)
				{
					restrictions = restrictions + string.Format(" AND Booking.Business_ID = {0} ", secondBusinessID) + string.Format(" AND Booking.RespEmployee_ID = {0} ", ID);
                    restrictions2 = restrictions2 + string.Format(" AND Booking.Business_ID = {0} ", secondBusinessID) + string.Format(" AND Booking.RespEmployee_ID = {0} ", ID);
				}
				else if (business)
				{
					restrictions += string.Format(" AND Booking.Business_ID = {0} ", ID);
                    restrictions2 += string.Format(" AND Booking.Business_ID = {0} ", ID);
				}
				else
				{
					restrictions += string.Format(" AND Booking.RespEmployee_ID = {0} ", ID);
                    restrictions2 += string.Format(" AND Booking.RespEmployee_ID = {0} ", ID);
				}

				// Dates are written as yyyy-MM-dd, and the upper bound is midnight of the day
				// after to, so bookings during the whole of to's day are included.
				restrictions += string.Format(" AND Booking.Start BETWEEN '{0}' AND '{1}'", from.ToString("yyyy-MM-dd"), to.AddDays(1).ToString("yyyy-MM-dd"));
                restrictions2 += string.Format(" AND Booking.Start BETWEEN '{0}' AND '{1}'", from.ToString("yyyy-MM-dd"), to.AddDays(1).ToString("yyyy-MM-dd"));
			}
			else
			{
				restrictions += " WHERE Booking.Status = 1 AND Booking.BookingID in";
				restrictions = restrictions + "(SELECT Booking_ID FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = " + batchID.ToString() + ")";
                restrictions2 += " WHERE Booking.Status = 1 AND Booking.BookingID in";
                restrictions2 = restrictions2 + "(SELECT Booking_ID FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = " + batchID.ToString() + ")";
				// excludeBookings narrows only the first SELECT; the second branch is not filtered
				// by it.
				if (excludeBookings.Count > 0)
				{
					restrictions = restrictions + " AND BookingID NOT IN (" + GetExcludeBookingsAsString(excludeBookings) + ")";
				}
			}

			//Select Booking parent and child rows requested. 
			SelectString = @"
(SELECT Booking.BookingID, Booking.Start, Booking.[End], Booking.SetToBeCalled, Booking.Called, Booking.duration, Booking.Recall_GUID, Booking.RecallBatch_GUID, Booking.DeliveryMessageType,Business.ActorID AS Business_ID, Patient.ActorID As Patient_ID, Patient.FirstName + ' ' + Patient.LastName as DisplayedName, Patient.BirthDate, Patient.Address1, Patient.Address2, 
Patient.City, Patient.PostalCode, Patient.Email, Patient.Mobile, Booking.RespEmployee_ID, Employee.DisplayedName AS Employee, Employee.Work, Employee.AppDisplProvider, Employee.AppDisplDuration, RecallSetting.NotifyType, Patient.Active, Patient.AddressProtection 
FROM Booking 
	LEFT JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID 
	LEFT OUTER JOIN Business ON Booking.Business_ID = Business.ActorID 
	LEFT OUTER JOIN Patient ON Booking.Actor_ID = Patient.ActorID 
	LEFT OUTER JOIN RecallSetting ON Patient.ActorID = RecallSetting.Patient_ID AND RecallSettingGUID IN(SELECT TOP 1 RecallSettingGUID FROM RecallSetting WHERE Patient_ID = Patient.ActorID)
	" + restrictions + ")";

			//selecting bookings with notification type 7
            if (!delHistory)
            {
                // With delHistory false, the NotifyType 7 branch is joined by UNION and the
                // combined result is ordered by Start. With delHistory true, only the first SELECT
                // runs and no ORDER BY is added.
                SelectString += @"
UNION
(SELECT Booking.BookingID, Booking.Start, Booking.[End], Booking.SetToBeCalled, Booking.Called, Booking.duration, Booking.Recall_GUID, Booking.RecallBatch_GUID, Booking.DeliveryMessageType, Business.ActorID AS Business_ID, Patient.ActorID As Patient_ID,  Patient.FirstName + ' ' + Patient.LastName as DisplayedName, Patient.BirthDate, Patient.Address1, Patient.Address2, 
Patient.City, Patient.PostalCode, Patient.Email, Patient.Mobile, Booking.RespEmployee_ID, Employee.DisplayedName AS Employee, Employee.Work, Employee.AppDisplProvider, Employee.AppDisplDuration, 7 AS NotifyType, Patient.Active, Patient.AddressProtection 
FROM Booking 
	LEFT JOIN Employee ON Booking.RespEmployee_ID = Employee.ActorID 
	LEFT OUTER JOIN Business ON Booking.Business_ID = Business.ActorID 
	LEFT OUTER JOIN Patient ON Booking.Actor_ID = Patient.ActorID
	" + restrictions2 + ") \r\n" + "ORDER BY Start";
            }
			// The batch and link SELECTs always run, filtered on batchID; when batchID is 0 or
			// less they return only rows stored under that id.
			SelectString += String.Format(@"

SELECT AppointmentNotificationBatchID, TS_AppointmentNotificationBatch, Business_ID, Employee_ID, User_ID, Start, [End], EconomyMail, PostagePaid, NotificationType, Headline, NotificationText 
FROM AppointmentNotificationBatch
WHERE AppointmentNotificationBatchID = {0}", batchID);

			SelectString += String.Format(@"

SELECT Booking_ID, AppointmentNotificationBatch_ID, CallingCardError, EmailError, SMSError, ActualNotification
FROM lnkBookingNotification
WHERE AppointmentNotificationBatch_ID = {0}", batchID);
			
			tableMapArray = new System.Collections.ArrayList();
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;

			// Maps the booking, batch and link result sets in that order; SetDataSetRelations3
			// then keys them.
			SetTableMapArray3();
			GetData();
		
		    
            SetDataSetRelations3();

			return DataSetToUse;
		}

		/// <summary>
		/// Lists notification batches with the user, the employee, and a count (Objects) of links
		/// whose ActualNotification is not 0. With batchID above 0 it returns that batch and its
		/// bookings. Otherwise it returns batches registered between from and the day after to,
		/// optionally narrowed by business, employee and user.
		/// </summary>
		public virtual DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID)
		{
			string restriction = "";

			DataSetToUse = new DataSet();

			if (batchID < 1)
				restriction = " WHERE AppointmentNotificationBatch.RegDate BETWEEN '" + from.ToString("yyyy-MM-dd") + "' AND '" + to.AddDays(1).ToString("yyy-MM-dd") + "'";

			// These conditions start with AND, so they rely on the RegDate WHERE above. They are
			// used only in the branch without a batch, where that WHERE is present.
			if (businessID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.Business_ID = " + businessID.ToString();

			if (employeeID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.Employee_ID = " + employeeID.ToString();

			if (userID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.User_ID = " + userID.ToString();

			tableMapArray = new System.Collections.ArrayList();
			SelectString = "";
			if (batchID > 0)
			{
				
				SelectString += "SELECT AppointmentNotificationBatch.AppointmentNotificationBatchID, AppointmentNotificationBatch.RegDate, [User].ShortName, ";
				SelectString += "AppointmentNotificationBatch.LastPrintOutDate, AppointmentNotificationBatch.Start, AppointmentNotificationBatch.[End], AppointmentNotificationBatch.NotificationType, ";
				SelectString += "(SELECT COUNT(Booking_ID) FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = AppointmentNotificationBatch.AppointmentNotificationBatchID AND ActualNotification != 0) AS Objects, Employee.DisplayedName AS Employee, RIGHT('0000' + CONVERT(varchar, Employee.EmployeeNo), 4) AS EmployeeNo ";
				SelectString += "FROM AppointmentNotificationBatch LEFT OUTER JOIN ";
				SelectString += "[User] ON AppointmentNotificationBatch.User_ID = [User].UserID LEFT OUTER JOIN ";
				SelectString += "Employee ON AppointmentNotificationBatch.Employee_ID = Employee.ActorID ";
				SelectString = SelectString + "WHERE AppointmentNotificationBatchID = " + batchID.ToString() + " ORDER BY AppointmentNotificationBatch.RegDate ASC";
				SelectString += "\n";
				// The batch's booking rows come back as the second result set and are mapped to
				// Booking through Table1.
				SelectString += " SELECT Booking.BookingID, Booking.Start, Booking.Duration, Booking.DeliveryMessageType, Booking.Status, Employee.DisplayedName AS Employee, MainActor.DisplayedName AS Actor, Description,";
				SelectString += " lnkBookingNotification.CallingCardError, lnkBookingNotification.EmailError, lnkBookingNotification.SMSError, lnkBookingNotification.ActualNotification, MainActor.AddressProtection";
				SelectString += " FROM Booking LEFT OUTER JOIN ";
				SelectString += " MainActor ON Booking.Actor_ID = MainActor.ActorID LEFT OUTER JOIN ";
				SelectString += " Employee ON Booking.RespEmployee_ID = Employee.ActorID LEFT OUTER JOIN ";
				SelectString = SelectString + " lnkBookingNotification ON Booking.BookingID = lnkBookingNotification.Booking_ID WHERE AppointmentNotificationBatch_ID = " + batchID.ToString() + " ORDER BY Booking.Start ";
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Booking"));
				
			}
			else
			{
				SelectString += "SELECT AppointmentNotificationBatch.AppointmentNotificationBatchID, AppointmentNotificationBatch.RegDate, [User].ShortName, ";
				SelectString += "AppointmentNotificationBatch.LastPrintOutDate, AppointmentNotificationBatch.Start, AppointmentNotificationBatch.[End], AppointmentNotificationBatch.NotificationType, ";
				SelectString += "(SELECT COUNT(Booking_ID) FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = AppointmentNotificationBatch.AppointmentNotificationBatchID AND ActualNotification != 0) AS Objects, Employee.DisplayedName AS Employee, RIGHT('0000' + CONVERT(varchar, Employee.EmployeeNo), 4) AS EmployeeNo ";
				SelectString += "FROM AppointmentNotificationBatch LEFT OUTER JOIN ";
				SelectString += "[User] ON AppointmentNotificationBatch.User_ID = [User].UserID LEFT OUTER JOIN ";
				SelectString = SelectString + "Employee ON AppointmentNotificationBatch.Employee_ID = Employee.ActorID " + restriction + " ORDER BY AppointmentNotificationBatch.RegDate ASC";
			}

			// The mapping for Table is added after Table1. DataAdapter resolves mappings by source
			// name, so their order in the list does not matter here.
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AppointmentNotificationBatch"));
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;

			GetData();
		    
            Decrypt(DataSetToUse, "Booking", "Description", "", true);

			return DataSetToUse;
		}

		/// <summary>
		/// Same as the previous overload, except that in the batch branch the listed booking ids
		/// are left out of the Booking result set.
		/// </summary>
		public virtual DataSet GetAppointmentNotificationBatch(DateTime from, DateTime to, int batchID, int businessID, int employeeID, int userID, List<int> excludeBookings)
		{
			string restriction = "";

			DataSetToUse = new DataSet();

			if (batchID < 1)
				restriction = " WHERE AppointmentNotificationBatch.RegDate BETWEEN '" + from.ToString("yyyy-MM-dd") + "' AND '" + to.AddDays(1).ToString("yyy-MM-dd") + "'";

			if (businessID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.Business_ID = " + businessID.ToString();

			if (employeeID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.Employee_ID = " + employeeID.ToString();

			if (userID > 0)
				restriction = restriction + " AND AppointmentNotificationBatch.User_ID = " + userID.ToString();

			tableMapArray = new System.Collections.ArrayList();
			SelectString = "";
			if (batchID > 0)
			{
				SelectString += "SELECT AppointmentNotificationBatch.AppointmentNotificationBatchID, AppointmentNotificationBatch.RegDate, [User].ShortName, ";
				SelectString += "AppointmentNotificationBatch.LastPrintOutDate, AppointmentNotificationBatch.Start, AppointmentNotificationBatch.[End], AppointmentNotificationBatch.NotificationType, ";
				SelectString += "(SELECT COUNT(Booking_ID) FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = AppointmentNotificationBatch.AppointmentNotificationBatchID AND ActualNotification != 0) AS Objects, Employee.DisplayedName AS Employee, RIGHT('0000' + CONVERT(varchar, Employee.EmployeeNo), 4) AS EmployeeNo ";
				SelectString += "FROM AppointmentNotificationBatch LEFT OUTER JOIN ";
				SelectString += "[User] ON AppointmentNotificationBatch.User_ID = [User].UserID LEFT OUTER JOIN ";
				SelectString += "Employee ON AppointmentNotificationBatch.Employee_ID = Employee.ActorID ";
				SelectString = SelectString + "WHERE AppointmentNotificationBatchID = " + batchID.ToString() + " ORDER BY AppointmentNotificationBatch.RegDate ASC";
				SelectString += "\n";
				SelectString += " SELECT Booking.BookingID, Booking.Start, Booking.Duration, Booking.DeliveryMessageType, Booking.Status, Employee.DisplayedName AS Employee, MainActor.DisplayedName AS Actor, Description,";
				SelectString += " lnkBookingNotification.CallingCardError, lnkBookingNotification.EmailError, lnkBookingNotification.SMSError, lnkBookingNotification.ActualNotification, MainActor.AddressProtection";
				SelectString += " FROM Booking LEFT OUTER JOIN ";
				SelectString += " MainActor ON Booking.Actor_ID = MainActor.ActorID LEFT OUTER JOIN ";
				SelectString += " Employee ON Booking.RespEmployee_ID = Employee.ActorID LEFT OUTER JOIN ";
				SelectString += " lnkBookingNotification ON Booking.BookingID = lnkBookingNotification.Booking_ID WHERE AppointmentNotificationBatch_ID = " + batchID.ToString();
				if (excludeBookings.Count > 0)
					SelectString = SelectString + " AND Booking.BookingID NOT IN (" + GetExcludeBookingsAsString(excludeBookings) + ")";
				SelectString += " ORDER BY Booking.Start ";
				tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Booking"));
			}
			else
			{
				SelectString += "SELECT AppointmentNotificationBatch.AppointmentNotificationBatchID, AppointmentNotificationBatch.RegDate, [User].ShortName, ";
				SelectString += "AppointmentNotificationBatch.LastPrintOutDate, AppointmentNotificationBatch.Start, AppointmentNotificationBatch.[End], AppointmentNotificationBatch.NotificationType, ";
				SelectString += "(SELECT COUNT(Booking_ID) FROM lnkBookingNotification WHERE AppointmentNotificationBatch_ID = AppointmentNotificationBatch.AppointmentNotificationBatchID AND ActualNotification != 0) AS Objects, Employee.DisplayedName AS Employee, RIGHT('0000' + CONVERT(varchar, Employee.EmployeeNo), 4) AS EmployeeNo ";
				SelectString += "FROM AppointmentNotificationBatch LEFT OUTER JOIN ";
				SelectString += "[User] ON AppointmentNotificationBatch.User_ID = [User].UserID LEFT OUTER JOIN ";
				SelectString = SelectString + "Employee ON AppointmentNotificationBatch.Employee_ID = Employee.ActorID " + restriction + " ORDER BY AppointmentNotificationBatch.RegDate ASC";
			}

			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "AppointmentNotificationBatch"));
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;

			GetData();

            Decrypt(DataSetToUse, "Booking", "Description", "", true);

			return DataSetToUse;
		}

		/// <summary>
		/// Renders ints separated by commas with no spaces, for example [3, 8] gives "3,8"; an
		/// empty list gives an empty string.
		/// </summary>
		private static string GetExcludeBookingsAsString (List<int> excludeBookings)
		{
			string[] tmpStringArray = Array.ConvertAll<int, string>(excludeBookings.ToArray(), Convert.ToString);
			return string.Join(",", tmpStringArray);
		}
		

		/// <summary>
		/// Get employees, used for printing.
		/// </summary>
		/// <param name="getFromDate">From date</param>
		/// <param name="getToDate">To date</param>
		/// <param name="resources">Resources to get from Booking.</param>
		/// <returns>Employees</returns>
		public virtual DataSet GetEmployeesOfBookingsByDate(DateTime getFromDate, DateTime getToDate, string resources)
		{
			// Returns the distinct employees responsible for bookings on the given resources
			// between the start of getFromDate's day and 23:59:59 on getToDate's day, with no
			// Status filter.
			string andStr = "";
			DataSetToUse = new DataSet();

			string resourceParams = "Res";
			string resourceParamString = resources;
			List<int> resourceParamList = new List<int>();
			if (!string.IsNullOrEmpty(resources))
				BuildParameterList(resources, resourceParams, out resourceParamString, out resourceParamList);

			andStr = " WHERE Booking.Resource_ID IN (" + resourceParamString + ")";
			
			andStr = andStr + " AND Start BETWEEN '";
			andStr = andStr + GetSQLDate(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day)) + " 00:00:00' ";
			andStr = andStr + " AND '" + GetSQLDate(new DateTime(getToDate.Year, getToDate.Month, getToDate.Day)) + " 23:59:59' ";

			// Select Employees
            SelectString = " SELECT DISTINCT ActorID, RIGHT('0000' + Convert(varchar, EmployeeNo), 4) as EmployeeNo, DisplayedName FROM Booking ";
			// The LEFT JOIN returns a row with a null ActorID for bookings whose responsible
			// employee is not found, and DISTINCT collapses those rows into one.
			SelectString = SelectString + " LEFT JOIN Employee ON Employee.ActorID = RespEmployee_ID " + andStr;

			// Select the relations
			DataSetToUse = new DataSet();
			
			selectParamsArrList = new ArrayList();
			AddSelectParameters(ref selectParamsArrList, resourceParams, resourceParamList);
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Employee"));

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

        /// <summary>
        /// Counts Status 1 bookings of the patient whose Start is at or after 23:59:59 today, so
        /// bookings during today are not counted. The single count column lands in a table named
        /// Booking.
        /// </summary>
        public virtual DataSet GetPatientHasAppointments(int actorID)
		{
			DataSetToUse = new DataSet();
			SelectString = "Select COUNT(*) From Booking Where Status = 1 AND Actor_ID = " + actorID.ToString() 
				+ " AND Start >= '" + GetSQLDate(new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day)) + " 23:59:59'";
			
			selectParamsArrList = new ArrayList();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

		/// <summary>
		/// Checks if the patient has an appointment to the customer from a given date.
		/// </summary>
		/// <param name="actorID"></param>
		/// <param name="getFromDate"></param>
		/// <returns></returns>
		public virtual DataSet GetPatientHasAppointments(int actorID, DateTime getFromDate)
		{
			DataSetToUse = new DataSet();
			// Counts Status 1 bookings starting at or after getFromDate, including its time part,
			// with both values bound as parameters.
			SelectString = "SELECT COUNT(*) FROM Booking WHERE Status = 1 AND Actor_ID = @ActorID AND Start >= @StartDate";

			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@ActorID", actorID));
			selectParamsArrList.Add(new SqlParameter("@StartDate", getFromDate));
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}

        /// <summary>
		/// Searches if a customer has active Bookings
		/// </summary>
		/// <param name="actorID"></param>
		/// <returns></returns>
		public virtual DataSet CheckRegisteredAppointments(int actorID)
		{
			DataSetToUse = new DataSet();
			// Returns at most one booking id for the actor, of any status; an empty Booking table
			// means the actor has no bookings.
			SelectString = "Select TOP 1 BookingID From Booking Where Actor_ID = " + actorID.ToString();

			selectParamsArrList = new ArrayList();
			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

			UpdRowSource = System.Data.UpdateRowSource.Both;
			CmdType = System.Data.CommandType.Text;
			GetData();

			return DataSetToUse;
		}
        /// <summary>
        /// GetFeauterdBookingsWithNoSMSByBusinessID
        /// </summary>
        /// <param name="customerWantsSMS"></param>
        /// <param name="businessID"></param>
        /// <param name="patientActorID"></param>
        /// <returns></returns>
        public virtual DataSet GetFeauterdBookingsWithNoSMSByBusinessID(bool customerWantsSMS, int businessID, int patientActorID)
        {
            string baseSQlStr = "SELECT Booking.*, Patient.Mobile, Patient.FirstName, Patient.LastName, g1.GuardianSMS AS Guardian1SMS, g2.GuardianSMS AS Guardian2SMS FROM Booking \n";
            baseSQlStr = baseSQlStr + " INNER JOIN Patient ON Booking.Actor_ID = Patient.ActorID\n";
            // Guardians of type 1 and 2 are joined with LEFT JOIN, so their SMS columns are null
            // when that guardian is absent.
            baseSQlStr = baseSQlStr + " LEFT JOIN lnkPatientGuardian g1 ON (g1.Patient_ID = Booking.Actor_ID AND g1.GuardianType =1)\n";
            baseSQlStr = baseSQlStr + " LEFT JOIN lnkPatientGuardian g2 ON (g2.Patient_ID = Booking.Actor_ID AND g2.GuardianType =2)\n";
            baseSQlStr = baseSQlStr + " WHERE ";
            // patientActorID -1 selects by business; any other value selects that patient's
            // bookings, and businessID is then not used.
            baseSQlStr = baseSQlStr + (patientActorID == -1 ? "Business_ID = " + businessID.ToString() : "Actor_ID = " + patientActorID.ToString());
            baseSQlStr = baseSQlStr + "\n";
            // Keeps bookings whose Status equals the numeric value of eBookingStatus.Active and
            // whose Start is at or after the database server's current time (GETDATE).
            baseSQlStr = baseSQlStr + " AND Status = " + (int)eBookingStatus.Active + " AND Start >= GETDATE()\n";
            if (customerWantsSMS)
            {
                // With customerWantsSMS, a booking is kept when the patient or either guardian has
                // the SMS flag set to 1.
                baseSQlStr = baseSQlStr + " AND (Patient.SMS = 1 OR g1.GuardianSMS = 1 OR g2.GuardianSMS = 1)\n";
            }
            baseSQlStr = baseSQlStr + " ORDER BY Booking.Start ";

            SelectString = baseSQlStr;

            DataSetToUse = new DataSet();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));

            UpdRowSource = System.Data.UpdateRowSource.Both;
            CmdType = System.Data.CommandType.Text;
            GetData();

            // Description is decrypted after GetData, in the same way as the other booking reads.
            Decrypt(DataSetToUse, "Booking", "Description", "", true);

            return DataSetToUse;
        }
		#endregion
	}
	#endregion
}
