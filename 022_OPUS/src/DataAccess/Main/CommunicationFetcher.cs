/*
 * Reads communication templates, dental record communication items and booking details from SQL
 * Server into DataSets. Every query method works through fields inherited from OPUSFetcher: it may
 * build selectParamsArrList, then assigns a fresh DataSetToUse and SelectString, maps result sets
 * to table names in tableMapArray, sets UpdRowSource and CmdType, calls base.GetData and reads
 * DataSetToUse. These fields are shared instance state, so each call overwrites the previous
 * call's setup and one instance should run one query at a time. Three methods also set a primary
 * key on the returned table.
 */
using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.DataAccess.General;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess.Main
{
	public class CommunicationFetcher : OPUSFetcher
	{
		public CommunicationFetcher() : base() 
		{	
		}

		/// <summary>
		/// Returns the highest TemplateNo, or 0 on an empty table, because ISNULL replaces the NULL
		/// that MAX gives there and casting DBNull to int would throw. The value is read from the
		/// first column of the first row, and the unboxing cast needs it to arrive as a 32-bit int.
		/// </summary>
		public int GetMaxTemplateNo()
		{
			this.DataSetToUse = new DataSet();
			this.SelectString = "SELECT ISNULL(MAX(TemplateNo), 0) AS MaxNo " + 
								"FROM CommunicationTemplate ";
					
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CommunicationTemplate"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			return (int) DataSetToUse.Tables[0].Rows[0][0];
		}

		/// <summary>
		/// Returns templates of one type visible to a business and employee, sorted by name. A row
		/// with Business_ID or Employee_ID of 0 matches any caller, and -1 turns that filter off:
		/// businessID 5 returns rows with Business_ID 5 or 0, while -1 returns every business.
		/// TemplateContentXML is not selected.
		/// </summary>
		public DataSet GetCommunicationTemplates(int businessID, int employeeID, CommunicationTemplateType templateType, bool onlyActive)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));
			selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
			// The enum goes in as its integer value, which is what TemplateType is compared with.
			selectParamsArrList.Add(new SqlParameter("@TemplateType", (int)templateType));

			this.DataSetToUse = new DataSet();
			this.SelectString = @"
SELECT CommunicationTemplateGUID, TS_CommunicationTemplate, TemplateName, CreationDate, 
    User_ID, Business_ID, Employee_ID, TemplateFormat, TemplateType, TemplateNo 
FROM CommunicationTemplate 
WHERE (Business_ID = @BusinessID OR Business_ID = 0 OR @BusinessID = -1) 
AND (Employee_ID = @EmployeeID OR Employee_ID = 0 OR @EmployeeID = -1)
AND (TemplateType = @TemplateType) ";

			// if true get only templates marked Active
			if (onlyActive)
			{
				// Appended before ORDER BY is added below, since a condition placed after ORDER BY
				// would be invalid SQL.
				SelectString += "AND (Active = 1) ";
			}

			SelectString += @"ORDER BY TemplateName ";
					
			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CommunicationTemplate"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			return this.DataSetToUse;
		}

		/// <summary>
		/// Covers all template types, adds the Active column and has no ORDER BY, so rows come back
		/// in whatever order the server returns them. The 0 and -1 rules for business and employee
		/// match GetCommunicationTemplates.
		/// </summary>
		public virtual DataSet GetCommunicationTemplatesList(int businessID, int employeeID, bool showInactive)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@BusinessID", businessID));
			selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));
 
			this.DataSetToUse = new DataSet();
			this.SelectString = @"
SELECT CommunicationTemplateGUID, TS_CommunicationTemplate, TemplateName, CreationDate, User_ID, Business_ID, Employee_ID, TemplateFormat, TemplateType, TemplateNo, Active
FROM CommunicationTemplate
WHERE (Business_ID = @BusinessID OR Business_ID = 0 OR -1 = @BusinessID) 
AND (Employee_ID = @EmployeeID OR Employee_ID = 0 OR -1 = @EmployeeID) ";

			// When showInactive is false only Active = 1 rows are returned; when it is true no
			// condition is added.
			if (!showInactive)
				SelectString += "AND Active = 1";

			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CommunicationTemplate"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			// Must follow GetData, because the new DataSet has no CommunicationTemplate table
			// until the query fills it.
			SetPrimaryKeyConstraint(DataSetToUse, "CommunicationTemplate", "CommunicationTemplateGUID", false);
			return this.DataSetToUse;
		}


		/// <summary>
		/// Loads one template by GUID and, unlike the list queries, includes TemplateContentXML. An
		/// unknown GUID gives an empty table.
		/// </summary>
		public virtual DataSet GetCommunicationTemplateByGUID(Guid communicationTemplateGUID)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@CommunicationTemplateGUID", communicationTemplateGUID));
 
			this.DataSetToUse = new DataSet();
			this.SelectString = @"
SELECT CommunicationTemplateGUID, TS_CommunicationTemplate, TemplateName, CreationDate, User_ID, Business_ID, Employee_ID, TemplateFormat, TemplateContentXML, TemplateType, TemplateNo, Active 
FROM CommunicationTemplate
WHERE CommunicationTemplateGUID = @CommunicationTemplateGUID";

			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "CommunicationTemplate"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "CommunicationTemplate", "CommunicationTemplateGUID", false);
			return this.DataSetToUse;
		}

		#region DentalRecordCommunicationItem

		/// <summary>
		/// Loads one item by GUID with both CommunicationContent and CommunicationContentXML; the
		/// GUID is written into the SQL as quoted text, and the \n endings keep the concatenated
		/// clauses apart.
		/// </summary>
		public virtual DataSet GetDentalRecordCommunicationItemByGUID(Guid DentalRecordCommunicationItemGUID)
		{
			this.DataSetToUse = new DataSet();
			this.SelectString = "SELECT     DentalRecordCommunicationItemGUID, TS_DentalRecordCommunicationItem, DentalRecord_ID, CommunicationTemplate_GUID, CommunicationName, CommunicationType, CommunicationContent, CommunicationContentXML\n";
			this.SelectString += "FROM         dbo.DentalRecordCommunicationItem\n";
			this.SelectString += "WHERE     DentalRecordCommunicationItemGUID = '" + DentalRecordCommunicationItemGUID + "'";

			tableMapArray = new System.Collections.ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "DentalRecordCommunicationItem"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			SetPrimaryKeyConstraint(DataSetToUse, "DentalRecordCommunicationItem", "DentalRecordCommunicationItemGUID", false);
			return this.DataSetToUse;
		}
		#endregion

		/// <summary>
		/// Loads a booking with its resource name, plus the booking's business and responsible
		/// employee, as three tables in one DataSet.
		/// </summary>
		public virtual DataSet GetBookingDataForCommunicationItem(long bookingID)
		{
			this.DataSetToUse = new DataSet();
			// The three SELECTs run as one batch whose result sets arrive in order as Table,
			// Table1 and Table2, renamed below to Booking, Business and Employee, so reordering
			// the statements would mislabel the tables. The inner join means a booking with no
			// matching Resource row gives an empty Booking table.
			this.SelectString = "SELECT Business_ID, RespEmployee_ID, Start, Duration, Resource.ResourceName ,* FROM Booking join Resource ON Booking.Resource_ID = Resource.ResourceID WHERE BookingID = " + bookingID + Environment.NewLine;
			this.SelectString += "SELECT * FROM Business WHERE ActorID = (SELECT Business_ID FROM Booking WHERE BookingID = " + bookingID + ")" +Environment.NewLine;
			this.SelectString += "SELECT * FROM Employee WHERE ActorID = (SELECT RespEmployee_ID FROM Booking WHERE BookingID = " + bookingID + ")" +Environment.NewLine;

			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Booking"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Business"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "Employee"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			return this.DataSetToUse;
		}

		public DataSet GetAbsentBookingDataForCommunicationItem(long bookingID)
		{
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@BookingID", bookingID));
			this.DataSetToUse = new DataSet();
			// TOP 1 yields a single employee even when the periods belong to several, and with no
			// ORDER BY the server does not fix which one.
			this.SelectString = @"
SELECT Employee_ID, PeriodStart FROM Period WHERE Booking_ID = @BookingID 
SELECT * FROM Business WHERE ActorID = (SELECT Business_ID FROM BaseBookingObject WHERE BaseBookingID = @BookingID) 
SELECT * FROM Employee WHERE ActorID = (SELECT TOP 1 Employee_ID FROM Period WHERE Booking_ID = @BookingID) ";

			tableMapArray = new ArrayList();
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Period"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1", "Business"));
			tableMapArray.Add(new System.Data.Common.DataTableMapping("Table2", "Employee"));
					
			this.UpdRowSource = System.Data.UpdateRowSource.Both;
			this.CmdType = System.Data.CommandType.Text;
			base.GetData();
			return this.DataSetToUse;
		}
	}
}
