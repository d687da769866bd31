/*
 * Saves employee records and their links to businesses and teams by filling inherited fields, then
 * calling SaveData. Those fields are insertParams, updateParams, deleteParams, InsertString,
 * UpdateString, DeleteString, SourceTable and CmdType. Each public method first writes the SQL
 * text or stored procedure names and their parameter arrays into this shared instance state, and
 * only then calls SaveData, so the order inside every method matters. Some methods hand a DataSet
 * to SaveData and return that same DataSet. Others run a single statement built from method
 * arguments and report success as a bool based on SaveData's return value. Because the fields live
 * on the instance, one instance should not be used by two calls at once.
 */
namespace OPUS.DataAccess.Main
{
	using System;
	using System.Data;
	using System.Data.SqlClient;
	using System.Web;
	using System.Web.Security;
	using System.Web.SessionState;
	
	
	/// <summary>
	/// Derives from MainActorModifier and adds no fields of its own. All state it touches is the
	/// inherited command configuration, and each method overwrites only the fields it assigns.
	/// </summary>
	public class EmployeeModifier : MainActorModifier
	{
		
		/// <summary>
		/// Nothing to initialise here, because every method sets up the inherited command fields it
		/// needs just before it calls SaveData.
		/// </summary>
		public EmployeeModifier()
		{ 
		
		}
		/// <summary>
		/// Deletion method for EmployeeModifier
		/// </summary>
		public virtual DataSet DeleteEmployeeToSource(DataSet updatedDataSet)
		{ 
			// Deletes employee rows through the DeleteEmployee stored procedure. @EmployeeID is
			// bound to the row's ActorID column and @TS_Employee to its TS_MainActor column, so
			// each deleted row must carry both values. In ADO.NET, a parameter with a SourceColumn
			// takes its value from that column for each row the adapter processes, so the trailing
			// empty-string values are not what gets sent.
			deleteParams = new SqlParameter[]{
				new SqlParameter("@EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, ""),
				new SqlParameter("@TS_Employee", SqlDbType.VarBinary, 8, ParameterDirection.Input, false, 10, 0, "TS_MainActor", DataRowVersion.Current, "")
			};

			// Only the delete side is configured here. insertParams and updateParams are not
			// reassigned, so they still hold whatever arrays an earlier call on this instance left
			// in them.
			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteEmployee";
			SourceTable = "Employee";
			CmdType = CommandType.StoredProcedure;

			// SaveData reads the fields set above, so they must be assigned first. Of the three
			// UpdateRowSource values, the first two are FirstReturnedRecord, which in ADO.NET
			// copies a command's first returned row back into the DataRow, and the last is None.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			// The same DataSet object that came in is returned, so callers see any values SaveData
			// wrote back into its rows.
			return updatedDataSet;

		}
		
		/// <summary>
		/// Deletion method for EmployeeModifier
		/// </summary>
		public virtual DataSet DeleteBusinessToSource(DataSet updatedDataSet)
		{
			// Removes employee-to-business link rows through the DeleteEmployeeBusiness procedure.
			// Both keys come from the row's Employee_ID and Business_ID columns, so a row is
			// identified by the pair rather than by a single ID.
			deleteParams = new SqlParameter[]{
				new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, ""),
				new SqlParameter("@Business_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Business_ID", DataRowVersion.Current, "")
			};

			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteEmployeeBusiness";
			// SourceTable names the DataSet table whose rows are processed, here EmployeeBusiness
			// rather than Employee. A DataSet passed in must therefore contain a table with that
			// name for these rows to be found.
			SourceTable = "EmployeeBusiness";
			CmdType = CommandType.StoredProcedure;

			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;

		}
		
		/// <summary>
		/// Deletion method for EmployeeModifier
		/// </summary>
		public virtual DataSet DeleteTeamToSource(DataSet updatedDataSet)
		{	deleteParams = new SqlParameter[]{
				new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, ""),
				new SqlParameter("@Team_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Team_ID", DataRowVersion.Current, "")
			};

			// The team variant mirrors the business delete. It uses DeleteEmployeeTeam with the
			// Employee_ID and Team_ID pair bound from the EmployeeTeam table, and the deleteParams
			// array assigned just above is what SaveData uses for it.
			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteEmployeeTeam";
			SourceTable = "EmployeeTeam";
			CmdType = CommandType.StoredProcedure;

			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;
		}
        
		/// <summary>
		/// Inserts and updates full employee rows through the InsertEmployee and UpdateEmployee
		/// stored procedures. Every parameter is bound to a DataTable column by name, so the
		/// Employee table in the DataSet must carry each listed column, including ActorID and
		/// TS_MainActor for updates.
		/// </summary>
		public virtual DataSet UpdateEmployeeToSource(DataSet updatedDataSet)
		{
			
		  	// The insert list has no ID or timestamp parameter, because a new row has neither yet;
		  	// the procedure's first returned record can supply them back to the row. It also omits
		  	// @NationalRegistryId, which only the update list sends.
		  	insertParams = new SqlParameter[]{
				new SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "EmployeeLicenseID", DataRowVersion.Current, ""),
				new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "EmployeeNo", DataRowVersion.Current, ""),
				new SqlParameter("@OptionalEmployeeNo", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "OptionalEmployeeNo", DataRowVersion.Current, ""),
				new SqlParameter("@PrescriptionID", SqlDbType.VarChar, 20, "PrescriptionID"),
				new SqlParameter("@EmployeeType", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "EmployeeType", DataRowVersion.Current, ""),
				new SqlParameter("@RegQuitted", SqlDbType.SmallDateTime, 8, "RegQuitted"),
				new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "BirthDate", DataRowVersion.Current, ""),
				new SqlParameter("@Active", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "Active", DataRowVersion.Current, ""),
				new SqlParameter("@Notes", SqlDbType.VarChar, 2000, ParameterDirection.Input, false, 10, 0, "Notes", DataRowVersion.Current, ""),
				new SqlParameter("@FirstName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "FirstName", DataRowVersion.Current, ""),
				new SqlParameter("@LastName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, ""),
				new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
				new SqlParameter("@Initials", SqlDbType.VarChar, 6, ParameterDirection.Input, false, 10, 0, "Initials", DataRowVersion.Current, ""),
				new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "ActiveLicense", DataRowVersion.Current, ""),
				new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour"),
				new SqlParameter("@Pride1Emp_ID", SqlDbType.Int, 4, "Pride1Emp_ID"),
				new SqlParameter("@Pride2Emp_ID", SqlDbType.Int, 4,  "Pride2Emp_ID"),
				new SqlParameter("@RecallMinutes", SqlDbType.Int, 4,  "RecallMinutes"),
				new SqlParameter("@Home", SqlDbType.VarChar, 50, "Home"),
				new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"),
				new SqlParameter("@Fax", SqlDbType.VarChar, 50,  "Fax"),
				new SqlParameter("@Mobile", SqlDbType.VarChar, 50,  "Mobile"),
				new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"),
				new SqlParameter("@Address2", SqlDbType.VarChar, 50,  "Address2"),
				new SqlParameter("@PostalCode", SqlDbType.VarChar, 10,  "PostalCode"),
				new SqlParameter("@City", SqlDbType.VarChar, 50,  "City"),
				new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"),
				new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1,  "AddressDiffer"),
				new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20,  "AccountNumber"),
				new SqlParameter("@AccountType", SqlDbType.SmallInt, 2,  "AccountType"),
				new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40,  "PersonalNo"),
				new SqlParameter("@Sex", SqlDbType.TinyInt, 1,  "Sex"),
				new SqlParameter("@Profession", SqlDbType.VarChar, 50,  "Profession"),
				new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"),
				new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName"),
				new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
				new SqlParameter("@ProviderID", SqlDbType.VarChar, 20,  "ProviderID"),
				new SqlParameter("@MaxRecEachDay", SqlDbType.TinyInt, 1,  "MaxRecEachDay"),
				new SqlParameter("@AppDisplProvider", SqlDbType.Bit, 1,  "AppDisplProvider"),
				new SqlParameter("@AppDisplDuration", SqlDbType.Bit, 1,  "AppDisplDuration"),
				new SqlParameter("@Specialist", SqlDbType.Int, 4,  "Specialist"),
				new SqlParameter("@ServicePermission", SqlDbType.Bit, 1,  "ServicePermission"),
				new SqlParameter("@Country", SqlDbType.VarChar, 2,  "Country"),
				new SqlParameter("@EmailExtranet", SqlDbType.VarChar, 300,  "EmailExtranet"),
				new SqlParameter("@EPrescriptionUsername", SqlDbType.NVarChar, 50,  "EPrescriptionUsername"),
				new SqlParameter("@EPrescriptionPassword", SqlDbType.NVarChar, 50,  "EPrescriptionPassword"),
				new SqlParameter("@BudgetedHourlyRevenue", SqlDbType.Decimal, 9,  "BudgetedHourlyRevenue"),
				new SqlParameter("@IndependentPractitioner", SqlDbType.Bit, 1,  "IndependentPractitioner"),
                new SqlParameter("@WorkPeriodNoBusiness", SqlDbType.Bit, 1,  "WorkPeriodNoBusiness"),
				new SqlParameter("@ConcurrentWebBookingsProvider", SqlDbType.Int, 4,  "ConcurrentWebBookingsProvider"),
				new SqlParameter("@ConcurrentWebBookingsResource", SqlDbType.Int, 4,  "ConcurrentWebBookingsResource"),
				new SqlParameter("@HasDNumber", SqlDbType.Bit, 1,  "HasDNumber"),
				new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1,  "HasTestNumber"),
			    new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1,  "HasTestNumber65"),
				new SqlParameter("@SfmAdmin", SqlDbType.Bit, 1,  "SfmAdmin")};

			// The update list starts with @EmployeeID, taken from ActorID, and @TS_Employee, taken
			// from TS_MainActor, so the procedure can find the row and compare its row version.
			// Sizes match the insert list except BirthDate, which is DateTime here and
			// SmallDateTime there.
			updateParams = new SqlParameter[]{
				new SqlParameter("@EmployeeID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, ""),
				new SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "EmployeeLicenseID", DataRowVersion.Current, ""),
				new SqlParameter("@TS_Employee", SqlDbType.VarBinary, 8, "TS_MainActor"),
				new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "EmployeeNo", DataRowVersion.Current, null),
				new SqlParameter("@OptionalEmployeeNo", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "OptionalEmployeeNo", DataRowVersion.Current, null),
				new SqlParameter("@PrescriptionID", SqlDbType.VarChar, 20, "PrescriptionID"),
				new SqlParameter("@EmployeeType", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "EmployeeType", DataRowVersion.Current, ""),
				new SqlParameter("@RegQuitted", SqlDbType.SmallDateTime, 8,  "RegQuitted"),
				new SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate"),
				new SqlParameter("@Active", SqlDbType.Bit, 1,  "Active"),
				new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"),
				new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName"),
				new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName"),
				new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
				new SqlParameter("@Initials", SqlDbType.VarChar, 6, "Initials"),
				new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense"),
				new SqlParameter("@Colour", SqlDbType.Int, 4,  "Colour"),
				new SqlParameter("@Pride1Emp_ID", SqlDbType.Int, 4, "Pride1Emp_ID"),
				new SqlParameter("@Pride2Emp_ID", SqlDbType.Int, 4,  "Pride2Emp_ID"),
				new SqlParameter("@RecallMinutes", SqlDbType.Int, 4,  "RecallMinutes"),
				new SqlParameter("@Home", SqlDbType.VarChar, 50, "Home"),
				new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"),
				new SqlParameter("@Fax", SqlDbType.VarChar, 50,  "Fax"),
				new SqlParameter("@Mobile", SqlDbType.VarChar, 50,  "Mobile"),
				new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"),
				new SqlParameter("@Address2", SqlDbType.VarChar, 50,  "Address2"),
				new SqlParameter("@PostalCode", SqlDbType.VarChar, 10,  "PostalCode"),
				new SqlParameter("@City", SqlDbType.VarChar, 50,  "City"),
				new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"),
				new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1,  "AddressDiffer"),
				new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20,  "AccountNumber"),
				new SqlParameter("@AccountType", SqlDbType.SmallInt, 2,  "AccountType"),
				new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40,  "PersonalNo"),
				new SqlParameter("@Sex", SqlDbType.TinyInt, 1,  "Sex"),
				new SqlParameter("@Profession", SqlDbType.VarChar, 50,  "Profession"),
				new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"),
				new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName"),
				new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
				new SqlParameter("@ProviderID", SqlDbType.VarChar, 20,  "ProviderID"),
				new SqlParameter("@MaxRecEachDay", SqlDbType.TinyInt, 1,  "MaxRecEachDay"),
				new SqlParameter("@AppDisplProvider", SqlDbType.Bit, 1,  "AppDisplProvider"),
				new SqlParameter("@AppDisplDuration", SqlDbType.Bit, 1,  "AppDisplDuration"),
				new SqlParameter("@Specialist", SqlDbType.Int, 4,  "Specialist"),
				new SqlParameter("@ServicePermission", SqlDbType.Bit, 1,  "ServicePermission"),
				new SqlParameter("@Country", SqlDbType.VarChar, 2,  "Country"),
				new SqlParameter("@EmailExtranet", SqlDbType.VarChar, 300,  "EmailExtranet"),
				new SqlParameter("@EPrescriptionUsername", SqlDbType.NVarChar, 50,  "EPrescriptionUsername"),
				new SqlParameter("@EPrescriptionPassword", SqlDbType.NVarChar, 50,  "EPrescriptionPassword"),
				new SqlParameter("@BudgetedHourlyRevenue", SqlDbType.Decimal, 9,  "BudgetedHourlyRevenue"),
				new SqlParameter("@IndependentPractitioner", SqlDbType.Bit, 1,  "IndependentPractitioner"),
                new SqlParameter("@WorkPeriodNoBusiness", SqlDbType.Bit, 1,  "WorkPeriodNoBusiness"),
				new SqlParameter("@NationalRegistryId", SqlDbType.VarChar, 31,  "NationalRegistryId"),
				new SqlParameter("@ConcurrentWebBookingsProvider", SqlDbType.Int, 4,  "ConcurrentWebBookingsProvider"),
				new SqlParameter("@ConcurrentWebBookingsResource", SqlDbType.Int, 4,  "ConcurrentWebBookingsResource"),
				new SqlParameter("@HasDNumber", SqlDbType.Bit, 1,  "HasDNumber"),
				new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1,  "HasTestNumber"),
				new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1,  "HasTestNumber65"),
				new SqlParameter("@SfmAdmin", SqlDbType.Bit, 1,  "SfmAdmin")
				};

			// Both procedure names are set together because SaveData may meet added and modified
			// rows in the same table during one call. DeleteString is cleared so that no delete
			// procedure from an earlier call remains configured.
			InsertString = "InsertEmployee";
			UpdateString = "UpdateEmployee";
			DeleteString = "";
			SourceTable = "Employee";
			CmdType = CommandType.StoredProcedure;

			// Rows flow through SaveData as in the delete methods. Any values returned by the
			// procedures' first record can land back in the Employee rows of the DataSet the
			// caller passed in.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;

		}
		/// <summary>
		/// Saves employees with inline T-SQL instead of stored procedures, writing the shared
		/// person data to MainActor and the employee-specific data to EmployeeActor within one
		/// transaction per row.
		/// </summary>
		public virtual DataSet updateSimpleEmployeeToSource(DataSet dataSetToUpdate)
		{
		
			// The array sizes, 34 and 36, match the number of assignments below exactly; adding a
			// parameter means enlarging the array, or the new index throws
			// IndexOutOfRangeException.
			insertParams = new SqlParameter[34];
			updateParams = new SqlParameter[36];
			
			// Insert parameters are all bound by source column through the four-argument
			// constructor. Each @name here must appear verbatim in InsertString below.
			insertParams[0] = new SqlParameter("@RevDate", SqlDbType.DateTime, 8, "RevDate");
			insertParams[1] = new SqlParameter("@RegDate", SqlDbType.DateTime, 8, "RegDate");
			insertParams[2] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
			insertParams[3] = new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes");
			insertParams[4] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, "CreationType");
			insertParams[5] = new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email");
			insertParams[6] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
			insertParams[7] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
			insertParams[8] = new SqlParameter("@Lastname", SqlDbType.VarChar, 50, "LastName");
			insertParams[9] = new SqlParameter("@Initials", SqlDbType.VarChar, 5, "Initials");
			insertParams[10] = new SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate");
			insertParams[11] = new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex");
			insertParams[12] = new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession");
			insertParams[13] = new SqlParameter("@Specialist", SqlDbType.Int, 4, "Specialist");
			insertParams[14] = new SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, "EmployeeLicenseID");
			insertParams[15] = new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, "EmployeeNo");
			insertParams[16] = new SqlParameter("@EmployeeType", SqlDbType.TinyInt, 1, "EmployeeType");
			insertParams[17] = new SqlParameter("@RegQuitted", SqlDbType.SmallDateTime, 8, "RegQuitted");
			insertParams[18] = new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense");
			insertParams[19] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
			insertParams[20] = new SqlParameter("@Pride1Emp_ID", SqlDbType.Int, 4, "Pride1Emp_ID");
			insertParams[21] = new SqlParameter("@Pride2Emp_ID", SqlDbType.Int, 4, "Pride2Emp_ID");
			insertParams[22] = new SqlParameter("@RecallMinutes", SqlDbType.Int, 4, "RecallMinutes");
			insertParams[23] = new SqlParameter("@UseOwnAppTexts", SqlDbType.Bit, 1, "UseOwnAppTexts");
			insertParams[24] = new SqlParameter("@AppDisplProvider", SqlDbType.Bit, 1, "AppDisplProvider");
			insertParams[25] = new SqlParameter("@AppDisplDuration", SqlDbType.Bit, 1, "AppDisplDuration");
			insertParams[26] = new SqlParameter("@AppTimePeriod", SqlDbType.TinyInt, 1, "AppTimePeriod");
			insertParams[27] = new SqlParameter("@MaxRecEachDay", SqlDbType.TinyInt, 1, "MaxRecEachDay");
			insertParams[28] = new SqlParameter("@UseOwnDRItems", SqlDbType.Bit, 1, "UseOwnDRItems");
			insertParams[29] = new SqlParameter("@UseOwnPriceRange", SqlDbType.Bit, 1, "UseOwnPriceRange");
			insertParams[30] = new SqlParameter("@ToothSystem", SqlDbType.TinyInt, 1, "ToothSystem");
			insertParams[31] = new SqlParameter("@ServicePermission", SqlDbType.Bit, 1, "ServicePermission");
			insertParams[32] = new SqlParameter("@ProviderID", SqlDbType.VarChar, 20, "ProviderID");
			insertParams[33] = new SqlParameter("@PrescriptionID", SqlDbType.VarChar, 20, "PrescriptionID");
			
			// The update list is the insert list shifted by two. The first two slots add @ActorID
			// and @TS_Employee, both needed by the WHERE clause of the MainActor update.
			updateParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
			updateParams[1] = new SqlParameter("@TS_Employee", SqlDbType.VarBinary, 8, "TS_MainActor");
			updateParams[2] = new SqlParameter("@RevDate", SqlDbType.DateTime, 8, "RevDate");
			updateParams[3] = new SqlParameter("@RegDate", SqlDbType.DateTime, 8, "RegDate");
			updateParams[4] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
			updateParams[5] = new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes");
			updateParams[6] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, "CreationType");
			updateParams[7] = new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email");
			updateParams[8] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
			updateParams[9] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
			updateParams[10] = new SqlParameter("@Lastname", SqlDbType.VarChar, 50, "LastName");
			updateParams[11] = new SqlParameter("@Initials", SqlDbType.VarChar, 5, "Initials");
			updateParams[12] = new SqlParameter("@BirthDate", SqlDbType.DateTime, 8, "BirthDate");
			updateParams[13] = new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex");
			updateParams[14] = new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession");
			updateParams[15] = new SqlParameter("@Specialist", SqlDbType.Int, 4, "Specialist");
			updateParams[16] = new SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, "EmployeeLicenseID");
			updateParams[17] = new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, "EmployeeNo");
			updateParams[18] = new SqlParameter("@EmployeeType", SqlDbType.TinyInt, 1, "EmployeeType");
			updateParams[19] = new SqlParameter("@RegQuitted", SqlDbType.SmallDateTime, 8, "RegQuitted");
			updateParams[20] = new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense");
			updateParams[21] = new SqlParameter("@Colour", SqlDbType.Int, 4, "Colour");
			updateParams[22] = new SqlParameter("@Pride1Emp_ID", SqlDbType.Int, 4, "Pride1Emp_ID");
			updateParams[23] = new SqlParameter("@Pride2Emp_ID", SqlDbType.Int, 4, "Pride2Emp_ID");
			updateParams[24] = new SqlParameter("@RecallMinutes", SqlDbType.Int, 4, "RecallMinutes");
			updateParams[25] = new SqlParameter("@UseOwnAppTexts", SqlDbType.Bit, 1, "UseOwnAppTexts");
			updateParams[26] = new SqlParameter("@AppDisplProvider", SqlDbType.Bit, 1, "AppDisplProvider");
			updateParams[27] = new SqlParameter("@AppDisplDuration", SqlDbType.Bit, 1, "AppDisplDuration");
			updateParams[28] = new SqlParameter("@AppTimePeriod", SqlDbType.TinyInt, 1, "AppTimePeriod");
			updateParams[29] = new SqlParameter("@MaxRecEachDay", SqlDbType.TinyInt, 1, "MaxRecEachDay");
			updateParams[30] = new SqlParameter("@UseOwnDRItems", SqlDbType.Bit, 1, "UseOwnDRItems");
			updateParams[31] = new SqlParameter("@UseOwnPriceRange", SqlDbType.Bit, 1, "UseOwnPriceRange");
			updateParams[32] = new SqlParameter("@ToothSystem", SqlDbType.TinyInt, 1, "ToothSystem");
			updateParams[33] = new SqlParameter("@ServicePermission", SqlDbType.Bit, 1, "ServicePermission");
			updateParams[34] = new SqlParameter("@ProviderID", SqlDbType.VarChar, 20, "ProviderID");
			updateParams[35] = new SqlParameter("@PrescriptionID", SqlDbType.VarChar, 20, "PrescriptionID");
			
			// The batch opens a transaction so that the MainActor and EmployeeActor inserts
			// succeed or fail together. It ends with COMMIT only after the confirming select has
			// run.
			InsertString = " BEGIN TRAN \n";
			InsertString += " Declare @newActorID int \n";
			InsertString += " INSERT INTO MainActor (ActorType, RegDate, RevDate, Active, Notes, CreationType, Email, FirstName, LastName, Initials, BirthDate, Sex, Profession, Specialist) \n";
			InsertString += " VALUES  (-10, @RegDate, @RevDate, @Active, @Notes, @CreationType, @Email, @FirstName, @LastName, @Initials, @BirthDate, @Sex, @Profession, @Specialist) \n";
			// ActorType is fixed at -10 in the MainActor insert. The new identity is captured
			// right after that insert so the EmployeeActor row can reuse it as its ActorID.
			InsertString += " set @newActorID = @@Identity \n";
			InsertString += " INSERT INTO EmployeeActor (ActorID, EmployeeLicenseID, EmployeeNo, EmployeeType, RegQuitted, ActiveLicense, Colour, Pride1Emp_ID, Pride2Emp_ID, RecallMinutes, UseOwnAppTexts, AppDisplProvider, AppDisplDuration, AppTimePeriod, MaxRecEachDay, UseOwnDRItems, UseOwnPriceRange, ToothSystem, ServicePermission, ProviderID,  PrescriptionID) \n";
			InsertString += " VALUES (@newActorID, @EmployeeLicenseID, @EmployeeNo, @EmployeeType, @RegQuitted, @ActiveLicense, @Colour, @Pride1Emp_ID, @Pride2Emp_ID, @RecallMinutes, @UseOwnAppTexts, @AppDisplProvider, @AppDisplDuration, @AppTimePeriod, @MaxRecEachDay, @UseOwnDRItems, @UseOwnPriceRange, @ToothSystem, @ServicePermission, @ProviderID,  @PrescriptionID) \n";
			// The new ActorID is passed to SelectEmployeeByID, whose result set is what the
			// FirstReturnedRecord setting can map back into the inserted DataRow.
			InsertString += " Exec SelectEmployeeByID @newActorID\n";
			InsertString += " COMMIT TRAN \n";
			
			// Updating spans the same two tables as the insert and is wrapped in its own
			// transaction.
			UpdateString = " BEGIN TRAN \n";
			UpdateString += " UPDATE MainActor SET RegDate = @RegDate, RevDate = @RevDate, Active = @Active, Notes = @Notes, CreationType = @CreationType, Email = @Email, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, BirthDate = @BirthDate, Sex = @Sex, Profession = @Profession, Specialist = @Specialist \n";
			// The MainActor row is changed only if its TS_MainActor still equals the value held in
			// the DataRow. If another save has changed the row since it was read, this statement
			// matches zero rows.
			UpdateString += " WHERE ActorID = @ActorID AND TS_MainActor = @TS_Employee \n";
			UpdateString += " UPDATE EmployeeActor SET EmployeeNo = @EmployeeNo, EmployeeType = @EmployeeType, RegQuitted = @RegQuitted, ActiveLicense = @ActiveLicense, Colour = @Colour, Pride1Emp_ID = @Pride1Emp_ID, Pride2Emp_ID = @Pride2Emp_ID, RecallMinutes = @RecallMinutes, UseOwnAppTexts = @UseOwnAppTexts, AppDisplProvider = @AppDisplProvider, AppDisplDuration = @AppDisplDuration, AppTimePeriod = @AppTimePeriod, MaxRecEachDay = @MaxRecEachDay, UseOwnDRItems = @UseOwnDRItems, UseOwnPriceRange = @UseOwnPriceRange, ToothSystem = @ToothSystem, ServicePermission = @ServicePermission, ProviderID = @ProviderID,  PrescriptionID = @PrescriptionID \n";
			// The EmployeeActor update is keyed on ActorID alone, so it runs regardless of how
			// many rows the MainActor statement above matched.
			UpdateString += " WHERE ActorID = @ActorID \n";
			UpdateString += " COMMIT TRAN \n";
			
			DeleteString = "";
			SourceTable = "Employee";
			// Text mode is required here because InsertString and UpdateString hold whole T-SQL
			// batches rather than procedure names.
			CmdType = System.Data.CommandType.Text;

			SaveData(dataSetToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return dataSetToUpdate;
		}
		
		/// <summary>
		/// Creates new employees for a worker group in a single batch. It draws the next number
		/// from WorkerGroup and adds the MainActor, EmployeeActor, NumberHolder, Resource,
		/// lnkEmployeeResource and StudentActor or TeacherActor rows. Only InsertString is set, so
		/// only added rows have a command built in this method.
		/// </summary>
		public virtual DataSet updateUniEmployeeToSource(DataSet dataSetToUpdate, int workerGroupID)
		{
			
			
			// Twenty-one slots, indexes 0 to 20, are each assigned below. Slots 0 to 18 and 20 are
			// bound to columns of the row being saved.
			insertParams = new SqlParameter[21];
			
			insertParams[0] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
			insertParams[1] = new SqlParameter("@Lastname", SqlDbType.VarChar, 50, "LastName");
			insertParams[2] = new SqlParameter("@RevDate", SqlDbType.DateTime, 8, "RevDate");
			insertParams[3] = new SqlParameter("@RegDate", SqlDbType.DateTime, 8, "RegDate");
			insertParams[4] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
			insertParams[5] = new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, "HaveNBActor");
			insertParams[6] = new SqlParameter("@Initials", SqlDbType.VarChar, 5, "Initials");
			insertParams[7] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
			insertParams[8] = new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, "EmployeeNo");
			insertParams[9] = new SqlParameter("@EmployeeType", SqlDbType.TinyInt, 1, "EmployeeType");
			insertParams[10] = new SqlParameter("@ActiveLicense", SqlDbType.Bit, 1, "ActiveLicense");
			
			insertParams[11] = new SqlParameter("@UseOwnAppTexts", SqlDbType.Bit, 1, "UseOwnAppTexts");
			insertParams[12] = new SqlParameter("@AppDisplProvider", SqlDbType.Bit, 1, "AppDisplProvider");
			insertParams[13] = new SqlParameter("@AppDisplDuration", SqlDbType.Bit, 1, "AppDisplDuration");
			insertParams[14] = new SqlParameter("@AppTimePeriod", SqlDbType.TinyInt, 1, "AppTimePeriod");
			insertParams[15] = new SqlParameter("@UseOwnDRItems", SqlDbType.Bit, 1, "UseOwnDRItems");
			insertParams[16] = new SqlParameter("@UseOwnPriceRange", SqlDbType.Bit, 1, "UseOwnPriceRange");
			insertParams[17] = new SqlParameter("@ServicePermission", SqlDbType.Bit, 1, "ServicePermission");
			
			insertParams[18] = new SqlParameter("@WorkerGroup_ID", SqlDbType.Int, 4, "WorkerGroup_ID");
            // Unlike the other parameters, @WGID carries the fixed workerGroupID argument rather
            // than a column binding, so every row saved in this call uses the same worker group
            // for numbering.
            SqlParameter spWGD = new SqlParameter("@WGID", workerGroupID);
            insertParams[19] = spWGD;
			insertParams[20] = new SqlParameter("@Class", SqlDbType.Int, 4, "Class");
			

            // Each statement in the batch ends with Environment.NewLine. The opening and closing
            // transaction lines instead use a literal newline escape.
            InsertString = " BEGIN TRAN \n";
            InsertString += "DECLARE @tableVar table(NewActorID int); " + System.Environment.NewLine;
            InsertString += "DECLARE @BID int; " + System.Environment.NewLine;
            InsertString += "DECLARE @ResourceID int; " + System.Environment.NewLine;
            // @BID reads the group's current NesteBID. It later becomes both EmployeeLicenseID and
            // EmployeeNo of the new employee, and the prefix of a type-8 resource name.
            InsertString += "SET @BID = (SELECT TOP 1 NesteBID FROM WorkerGroup WHERE WGID = @WGID) " + System.Environment.NewLine;
            // The group's counter is advanced only where NesteBID still equals @BID. For example,
            // if @BID was 42, the counter becomes 43 and the next employee in that group receives
            // 43.
            InsertString += "UPDATE WorkerGroup SET NesteBID = NesteBid + 1 WHERE NesteBID = @BID " + System.Environment.NewLine;
            InsertString += " INSERT INTO MainActor (FirstName,LastName, Initials, Title, RevDate,Regdate,Active,HaveNBActor,ActorType,CreationType) " + System.Environment.NewLine;
            // OUTPUT puts the generated ActorID into @tableVar. Every later insert reads
            // NewActorID from that table variable instead of passing the ID through a scalar.
            InsertString += "output inserted.ActorID into @tableVar " + System.Environment.NewLine;
            InsertString += " VALUES  (@FirstName,@LastName,@Initials,@Title,@RevDate,@Regdate,@Active,@HaveNBActor,-10,1) " + System.Environment.NewLine;
            InsertString += " INSERT INTO EmployeeActor (ActorID, EmployeeLicenseID, EmployeeNo, EmployeeType, ActiveLicense, UseOwnAppTexts, AppDisplProvider, AppDisplDuration, AppTimePeriod, UseOwnDRItems, UseOwnPriceRange, ServicePermission, WorkerGroup_ID) " + System.Environment.NewLine;
            // EmployeeLicenseID and EmployeeNo both receive @BID here, and the @EmployeeLicenseID
            // and @EmployeeNo parameter values are not used for these columns.
            InsertString += " SELECT NewActorID,@BID, @BID, @EmployeeType, @ActiveLicense, @UseOwnAppTexts,@AppDisplProvider, @AppDisplDuration, @AppTimePeriod, @UseOwnDRItems, @UseOwnPriceRange, @ServicePermission, @WorkerGroup_ID " + System.Environment.NewLine;
            InsertString += " FROM @tableVar " + System.Environment.NewLine;
            // Special for orthodontics
            InsertString += "IF @EmployeeType = 7 " + System.Environment.NewLine;
            InsertString += "BEGIN" + System.Environment.NewLine;
            // When @EmployeeType is 7, a Permission row with entity 24, application 0 and
            // permission value 32 is added for the new employee. These are the same values
            // SetEmployeeOrthoStatus inserts and deletes.
            InsertString += "   INSERT INTO [Permission] ([PermissionEntity_ID], [UserGroup_GUID], [Employee_ID], [Business_ID], [Application_ID], [Permission])" + System.Environment.NewLine;
            InsertString += "   SELECT 24, NULL, NewActorID, NULL, 0, 32 " + System.Environment.NewLine;
            InsertString += "   FROM @tableVar " + System.Environment.NewLine;
            InsertString += "END" + System.Environment.NewLine;
            // Set number for employee
            InsertString += " INSERT INTO NumberHolder (Employee_ID, LastNo, Type,MinNo,MaxNo, UseEmployee_ID) " + System.Environment.NewLine;
            // Every new employee gets a NumberHolder row of Type 1 with LastNo 0, MinNo 10000 and
            // MaxNo 10000000, keyed and used by the new ActorID.
            InsertString += " SELECT NewActorID,0,1,10000,10000000, NewActorID " + System.Environment.NewLine;
            InsertString += " FROM @tableVar " + System.Environment.NewLine;
            // Create a resource to link employee to
            InsertString += "IF @EmployeeType = 8 " + System.Environment.NewLine;
            InsertString += "BEGIN" + System.Environment.NewLine;
            // For type 8, the resource name is prefixed with the number and a space: @BID 42,
            // FirstName Ann and LastName Lee give "42 Ann Lee". The description stays "Ann Lee".
            InsertString += "INSERT INTO Resource (ResourceName, Description) " + System.Environment.NewLine;
            InsertString += "VALUES (CONVERT(VARCHAR(MAX),@BID) + ' ' + @FirstName + ' ' + @LastName, @FirstName + ' ' + @LastName) " + System.Environment.NewLine;
            InsertString += "SET @ResourceID = @@Identity; " + System.Environment.NewLine;
            InsertString += "END" + System.Environment.NewLine;
            InsertString += "ELSE" + System.Environment.NewLine;
            InsertString += "BEGIN" + System.Environment.NewLine;
            InsertString += "INSERT INTO Resource (ResourceName, Description) " + System.Environment.NewLine;
            // Any other employee type gets a resource named just first and last name joined by a
            // space.
            InsertString += "VALUES (@FirstName + ' ' + @LastName, @FirstName + ' ' + @LastName) " + System.Environment.NewLine;
            InsertString += "SET @ResourceID = @@Identity; " + System.Environment.NewLine;
            InsertString += "END" + System.Environment.NewLine;
            // The resource created above is linked to the new employee with Priority 0, using
            // @ResourceID set by whichever branch ran.
            InsertString += "INSERT INTO lnkEmployeeResource (Employee_ID, Resource_ID, Priority) " + System.Environment.NewLine;
            InsertString += " SELECT NewActorID, @ResourceID, 0  " + System.Environment.NewLine;
            InsertString += " FROM @tableVar " + System.Environment.NewLine;
            InsertString += "if @EmployeeType = 8" + System.Environment.NewLine;
            InsertString += "begin" + System.Environment.NewLine;
            // Type 8 employees get a StudentActor row carrying @Class; every other type gets a
            // TeacherActor row.
            InsertString += "INSERT INTO StudentActor([ActorID],Class) " + System.Environment.NewLine;
            InsertString += "SELECT NewActorID,@Class FROM @tableVar " + System.Environment.NewLine;
            InsertString += "end " + System.Environment.NewLine;
            InsertString += "else " + System.Environment.NewLine;
            InsertString += "begin" + System.Environment.NewLine;
            InsertString += "INSERT INTO TeacherActor([ActorID]) " + System.Environment.NewLine;
            InsertString += "SELECT NewActorID FROM @tableVar " + System.Environment.NewLine;
            InsertString += "end " + System.Environment.NewLine;
            // The commit comes before the final SELECT, so the returned row is produced after all
            // inserts are committed.
            InsertString += " COMMIT TRAN \n";            
            // The returned row is shaped from the parameters plus NewActorID, aliased to Employee
            // column names so FirstReturnedRecord can copy them into the DataRow. Class is
            // returned as null and ActorType and CreationType as fixed -10 and 1.
            InsertString += "SELECT NewActorID as ActorID, @FirstName as FirstName, @LastName as LastName,@Initials, @Title, @RevDate as RevDate,@Regdate as RegDate,@Active as Active,@HaveNBActor,Cast(-10 as int) as ActorType, Cast(1 as tinyint) as CreationType, null as Class," + System.Environment.NewLine;
            InsertString += "@BID As EmployeeLicenseID, @WorkerGroup_ID as WorkerGroup_ID,@EmployeeNo As EmployeeNo, @EmployeeType as EmployeeType, @ActiveLicense as ActiveLicense, @UseOwnAppTexts as UseOwnAppTexts,@AppDisplProvider as AppDisplProvider, @AppDisplDuration as AppDisplDuration, @AppTimePeriod as AppTimePeriod, @UseOwnDRItems as UseOwnDRItems, @UseOwnPriceRange as UseOwnPriceRange, @ServicePermission as ServicePermission " + System.Environment.NewLine;
            InsertString += "FROM @tableVar ";
			
            DeleteString = "";
			SourceTable = "Employee";
			CmdType = System.Data.CommandType.Text;

			// SaveData is handed the caller's DataSet, and the batch above is InsertString, which
			// runs only for added rows.
			SaveData(dataSetToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			// AcceptChanges marks every row in the Employee table Unchanged so a later save does
			// not insert them again. If the DataSet has no table named Employee, the indexer
			// yields null and this line throws.
			dataSetToUpdate.Tables["Employee"].AcceptChanges();
			return dataSetToUpdate;
		}


        /// <summary>
        /// Renames a university employee, moves them to another worker group and resets their
        /// student class, all in one text batch. Returns true when SaveData() reports a nonzero
        /// result and false on zero or on any exception, which is caught and not rethrown.
        /// </summary>
        public virtual bool SetUniEmployeeName(int EmployeeID, string title, string firstName, string lastName, string classString, int workerGroupID)
        {
            try
            {
                // These parameters are built from values rather than bound columns, so their SQL
                // types are inferred from the CLR argument types: int for the IDs and string for
                // the text fields.
                updateParams = new SqlParameter[6];
                updateParams[0] = new SqlParameter("@ActorID", EmployeeID);
                updateParams[1] = new SqlParameter("@Title", title);
                updateParams[2] = new SqlParameter("@FirstName", firstName);
                updateParams[3] = new SqlParameter("@LastName", lastName);
                updateParams[4] = new SqlParameter("@Class", classString);
                updateParams[5] = new SqlParameter("@WorkerGroup_ID", workerGroupID);


                InsertString = "";
                // The command text comes from GetSetUniEmployeeNameCommand. It is placed in
                // UpdateString, and SourceTable is cleared because no DataSet is involved in this
                // call.
                UpdateString = this.GetSetUniEmployeeNameCommand();
                DeleteString = "";
                SourceTable = "";
                CmdType = System.Data.CommandType.Text;
                // The parameterless SaveData overload is used here because no DataSet is involved,
                // and its integer result decides the returned bool.
                if (SaveData() != 0)
                {
                    return true;
                }
                else
                {
                    return false;
                }


            }
            catch
            {
                // Any failure, whether from building parameters or from the database, ends here
                // and only false is returned, so the cause is not passed to the caller.
                return false;
            }
        }

        /// <summary>
        /// Builds the batch used by SetUniEmployeeName. It contains four steps that depend on their
        /// order: update the names, update the group and type, delete the student row, and reinsert
        /// it if the new group is a student group.
        /// </summary>
        private string GetSetUniEmployeeNameCommand()
        {
            System.Text.StringBuilder str = new System.Text.StringBuilder();

            str.Append("UPDATE MainActor \n");
            str.Append("SET    Title = @Title, \n");
            str.Append("       FirstName = @FirstName, \n");
            str.Append("       LastName = @LastName \n");
            str.Append("WHERE  ActorID = @ActorID \n");
            str.Append(" \n");
            // EmployeeType is copied from the target WorkerGroup row. If no group has WGID equal
            // to @WorkerGroup_ID, the subquery yields NULL and EmployeeType is set to NULL.
            str.Append("UPDATE Employee \n");
            str.Append("SET    WorkerGroup_ID = @WorkerGroup_ID, \n");
            str.Append("       EmployeeType = (SELECT EmployeeType \n");
            str.Append("                       FROM   WorkerGroup \n");
            str.Append("                       WHERE  WGID = @WorkerGroup_ID) \n");
            str.Append("WHERE  ActorID = @ActorID \n");
            str.Append(" \n");
            // The student row is always removed first, so an employee moved out of a student group
            // loses any old class and one moved within student groups gets a fresh row.
            str.Append("DELETE StudentActor \n");
            str.Append("WHERE  ActorID = @ActorID \n");
            str.Append(" \n");
            // Only when the new group's EmployeeType is 8 is a StudentActor row reinserted with
            // @Class; for other groups the classString argument has no effect.
            str.Append("IF EXISTS (SELECT * \n");
            str.Append("           FROM   WorkerGroup \n");
            str.Append("           WHERE  WGID = @WorkerGroup_ID \n");
            str.Append("                  AND EmployeeType = 8) \n");
            str.Append("  BEGIN \n");
            str.Append("      --SELECT 'Student' \n");
            str.Append("      INSERT INTO StudentActor \n");
            str.Append("                  (ActorID, \n");
            str.Append("                   Class) \n");
            str.Append("      VALUES      (@ActorID, \n");
            str.Append("                   @Class) \n");
            str.Append("  END  \n");


            return str.ToString();
        }

		
		/// <summary>
		/// Sets an employee's Active flag and Initials and stamps RevDate with the database
		/// server's GETDATE() rather than a client-side time. The return value follows the same
		/// nonzero and exception rule as SetUniEmployeeName.
		/// </summary>
		public virtual bool SetEmployeeActiveStatus(int EmployeeID, bool active, string initials)
		{
			try
			{
				updateParams = new SqlParameter[3];
				updateParams[0] = new SqlParameter("@ActorID", EmployeeID);
				updateParams[1] = new SqlParameter("@Active", active);
				updateParams[2] = new SqlParameter("@Initials", initials);

				InsertString = "";
				// Only MainActor is touched; the statement is keyed on ActorID and has no
				// row-version check, so it overwrites whatever values are current.
				UpdateString = "UPDATE MainActor SET Active = @Active, Initials = @Initials, RevDate = GETDATE() WHERE ActorID = @ActorID";
				DeleteString = "";
				SourceTable = "";
				CmdType = System.Data.CommandType.Text;
                if (this.SaveData() != 0)
                {
                    return true;
                }
                else
                {
                    return false;
                }


			}
			catch
			{
				return false;
			}
		}

        /// <summary>
        /// Switches an employee into or out of the type-7 case by adding or removing the Permission
        /// row with entity 24 and adjusting EmployeeType. There is no try/catch here, so database
        /// errors reach the caller instead of becoming false.
        /// </summary>
        public bool SetEmployeeOrthoStatus(int employeeId, bool ortho)
        {
            bool returnvalue = false;

            // Both branches put their SQL in InsertString and share this single @ActorID
            // parameter, even though the false branch deletes and updates rather than inserts.
            insertParams = new SqlParameter[1];
            insertParams[0] = new SqlParameter("@ActorID", employeeId);

            if (ortho)
            {
                // The true branch adds the Permission row with values 24, NULL, @ActorID, NULL, 0,
                // 32 and then forces EmployeeType to 7, the same values used for type 7 in
                // updateUniEmployeeToSource.
                InsertString = "INSERT INTO [Permission] ([PermissionEntity_ID], [UserGroup_GUID], [Employee_ID], [Business_ID], [Application_ID], [Permission])";
                InsertString += " VALUES (24, NULL, @ActorID, NULL, 0, 32);";
                InsertString += "UPDATE EmployeeActor SET EmployeeType = 7 WHERE ActorID = @ActorID";

                UpdateString = "";
                DeleteString = "";
                SourceTable = "";
                CmdType = System.Data.CommandType.Text;
                if (this.SaveData() != 0)
                {
                    returnvalue = true;
                }
                else
                {
                    returnvalue = false;
                }
            }
            else
            {
                // The false branch deletes every entity-24 Permission row for the employee, so it
                // clears the flag whether one or several such rows exist.
                InsertString = "DELETE [Permission] WHERE [PermissionEntity_ID] = 24 AND [Employee_ID] = @ActorID; ";
                // EmployeeType is restored from the employee's own WorkerGroup; the unqualified
                // WorkerGroup_ID refers to the EmployeeActor row being updated.
                InsertString += "UPDATE EmployeeActor SET EmployeeType = (SELECT EmployeeType FROM WorkerGroup WHERE WGID = WorkerGroup_ID) WHERE ActorID = @ActorID";
                UpdateString = "";
                DeleteString = "";
                SourceTable = "";
                CmdType = System.Data.CommandType.Text;
                if (this.SaveData() != 0)
                {
                    returnvalue = true;
                }
                else
                {
                    returnvalue = false;
                }
            }

            return returnvalue;
        }
	
		/// <summary>
		/// Adds employee-to-business links through InsertEmployeeBusiness using the Employee_ID and
		/// Business_ID pair. Only the insert side is configured, so this method changes links by
		/// adding rows only.
		/// </summary>
		public virtual DataSet UpdateBusinessToSource(DataSet updatedDataSet)
		{
			
		  	insertParams = new SqlParameter[]{
				new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, ""),
				new SqlParameter("@Business_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Business_ID", DataRowVersion.Current, "")};

			InsertString = "InsertEmployeeBusiness";
			UpdateString = "";
			DeleteString = "";
			SourceTable = "EmployeeBusiness";
			CmdType = CommandType.StoredProcedure;

			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;

		}
		
		/// <summary>
		/// Adds employee-to-team links through InsertEmployeeTeam, parallel to
		/// UpdateBusinessToSource but working on the EmployeeTeam table.
		/// </summary>
		public virtual DataSet UpdateTeamToSource(DataSet updatedDataSet)
		{
			
		  	insertParams = new SqlParameter[]{
				new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, ""),
				new SqlParameter("@Team_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Team_ID", DataRowVersion.Current, "")};

			InsertString = "InsertEmployeeTeam";
			UpdateString = "";
			DeleteString = "";
			SourceTable = "EmployeeTeam";
			CmdType = CommandType.StoredProcedure;

			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;

		}
		/// <summary>
		/// Writes one Type 1 NumberHolder range from a DataRow, choosing INSERT when the row has no
		/// NumberHolderGUID yet and UPDATE otherwise. The row must have Employee_ID, MinNo, MaxNo,
		/// UseEmployee_ID and NumberHolderGUID columns, or the indexer throws ArgumentException.
		/// </summary>
		public void SaveCustomerNoRange(DataRow dr)
		{
			string query = "";

			// All four parameters are created from the row's values even when a value is DBNull;
			// the query text below decides whether each one is referenced or replaced by a literal
			// NULL.
			insertParams = new SqlParameter[]{
				new SqlParameter("@Employee_ID", dr["Employee_ID"]),
				new SqlParameter("@MinNo", dr["MinNo"]),
				new SqlParameter("@MaxNo", dr["MaxNo"]),
				new SqlParameter("@UseEmployee_ID", dr["UseEmployee_ID"])};

			// A DBNull NumberHolderGUID means the range has never been stored, so a new row is
			// inserted with Type fixed at 1.
			if (dr["NumberHolderGUID"] == System.DBNull.Value)
			{
				query = "INSERT INTO NumberHolder (Employee_ID, Type, MinNo, MaxNo, UseEmployee_ID)";
				query += " VALUES(@Employee_ID, 1 ";
				// Each nullable value becomes either its parameter or a literal null. For example,
				// MinNo 10000, MaxNo DBNull and UseEmployee_ID 5 give "VALUES(@Employee_ID, 1 ,
				// @MinNo, null, @UseEmployee_ID )".
				if (dr["MinNo"] == System.DBNull.Value)
					query += ", null";
				else
					query += ", @MinNo";
				if (dr["MaxNo"] == System.DBNull.Value)
					query += ", null";
				else
					query += ", @MaxNo";
				if (dr["UseEmployee_ID"] == System.DBNull.Value)
					query += ", null";
				else
					query += ", @UseEmployee_ID";
				query += " )";					
			}
			else
			{
				// The update sets all three columns every time, writing NULL where the row holds
				// DBNull, so a cleared value in the DataRow clears it in the table.
				query = "UPDATE NumberHolder SET ";
				if (dr["MinNo"] == System.DBNull.Value)
					query += "MinNo = NULL, ";
				else
					query += "MinNo = @MinNo, ";
				if (dr["MaxNo"] == System.DBNull.Value)
					query += "MaxNo = NULL, ";
				else
					query += "MaxNo = @MaxNo, ";
				if (dr["UseEmployee_ID"] == System.DBNull.Value)
					query += "UseEmployee_ID = NULL ";
				else
					query += "UseEmployee_ID = @UseEmployee_ID ";
				// The update locates the row by Employee_ID and Type 1, not by NumberHolderGUID,
				// so it affects every Type 1 row held for that employee.
				query += " WHERE Type = 1 AND Employee_ID = @Employee_ID";
			}

			InsertString = query;
			UpdateString = "";
			DeleteString = "";
			// Only InsertString is set, and the parameterless SaveData is called next, so the
			// label CustomerNoRange does not refer to a DataSet table here.
			SourceTable = "CustomerNoRange";
			CmdType = System.Data.CommandType.Text;

			this.SaveData();

		}

		/// <summary>
		/// Inserts a Type 1 NumberHolder range for a new employee, derived from the employee number
		/// and owned and used by employeeID. No parameters are involved, because all values are
		/// integers written into the SQL text.
		/// </summary>
		public void CreateCustomerNoRangeForNewEmployee(int employeeID, int employeeNo)
		{
			int minNo = 0;
			int maxNo = 0;
			// Employee number 1 is a special case that gets 1000 to 19999, which ends just below
			// employee 2's range starting at 20000.
			if (employeeNo == 1)
			{
				minNo= 1000;
				maxNo = 19999;
			}
			else
			{
				// Every other number n gets a block of 10000 from n×10000 to (n+1)×10000−1; for
				// example, 3 gives 30000 to 39999 and 0 gives 0 to 9999. In C#'s default unchecked
				// context, maxNo wraps negative from n = 214748 and minNo from n = 214749.
				minNo = employeeNo * 10000;
				maxNo = ((employeeNo + 1) * 10000) - 1;
			}
			string query = "";		
			query = "INSERT INTO NumberHolder (Employee_ID, Type, MinNo, MaxNo, UseEmployee_ID)";
			// The integers are concatenated into the text with ToString. UseEmployee_ID repeats
			// employeeID, so the employee draws from their own range.
			query += " VALUES(" + employeeID.ToString() + ", 1 ";
			query += ", " + minNo.ToString();
			query += ", " + maxNo.ToString();
			query += ", " + employeeID.ToString();
			query += " )";					

			InsertString = query;
			UpdateString = "";
			DeleteString = "";
			SourceTable = "CustomerNoRange";
			CmdType = System.Data.CommandType.Text;

			// insertParams is not reassigned here, so the field still holds the array from the
			// previous call on this instance while this literal-only query runs.
			this.SaveData();
		}

		/// <summary>
		/// Moves an employee's records from one business to another across five tables in a single
		/// batch. Journal, Betaling, FKassen and kjoBehAvtale have RID changed where bid matches
		/// employeeLicenseID, and SMS has the same change applied through Business_ID and
		/// Employee_ID.
		/// </summary>
		public void UpdateEmployeesBusinessesByELID(int employeeLicenseID, int newBusinessLicenseID, int oldBusinessLicenseID)
		{
			string query = "";
			// The statements hold the integer arguments as literals. For employee license 12
			// moving from business 3 to 7, the first becomes "UPDATE Journal SET RID = 7 where bid
			// = 12 AND RID = 3".
			query = "UPDATE Journal SET RID = " + newBusinessLicenseID.ToString() + " where bid = " + 
				employeeLicenseID.ToString() + " AND RID = " + oldBusinessLicenseID.ToString();
			query += " UPDATe Betaling SET RID = " + newBusinessLicenseID.ToString() + " where bid = " + 
				employeeLicenseID.ToString() + " AND RID = " + oldBusinessLicenseID.ToString();
			query += " UPDATE FKassen SET RID = " + newBusinessLicenseID.ToString() + " where bid = " + 
				employeeLicenseID.ToString() + " AND RID = " + oldBusinessLicenseID.ToString();
			query += " UPDATE kjoBehAvtale SET RID = " + newBusinessLicenseID.ToString() + " where bid = " + 
				employeeLicenseID.ToString() + " AND RID = " + oldBusinessLicenseID.ToString();
			// SMS uses different column names for the same pair, Employee_ID for the employee
			// license and Business_ID for the business, but applies the same old-to-new filter.
			query += " UPDATE SMS SET Business_ID = " + newBusinessLicenseID.ToString() + " where Employee_ID = " + 
				employeeLicenseID.ToString() + " AND Business_ID = " + oldBusinessLicenseID.ToString();
			InsertString = "";
			UpdateString = query;
			DeleteString = "";
			// The five updates are joined by spaces into one batch without BEGIN TRAN, so if a
			// later statement fails, the earlier ones are not undone by this text.
			SourceTable = "BusinessActor";
			CmdType = System.Data.CommandType.Text;

			SaveData();
		
		}
		/// <summary>
		/// Inserts imported employees as a MainActor row followed by a minimal EmployeeActor row
		/// for each added DataRow. ActiveLicense and EmployeeNo are both set to 0, and
		/// EmployeeLicenseID is taken from the row.
		/// </summary>
		public virtual DataSet SaveEmployeeImport(DataSet dataSet) 
		{
			// Fourteen slots, indexes 0 to 13, are all assigned below and bound to columns of the
			// imported rows.
			insertParams = new SqlParameter[14];
			insertParams[0] = new SqlParameter("@ActorType", SqlDbType.Int, 0, "ActorType");
			insertParams[1] = new SqlParameter("@RegDate", SqlDbType.DateTime, 8, "RegDate");
			insertParams[2] = new SqlParameter("@RevDate", SqlDbType.DateTime, 8, "RevDate");
			insertParams[3] = new SqlParameter("@Active", SqlDbType.Bit, 1, "Active");
			insertParams[4] = new SqlParameter("@CreationType", SqlDbType.TinyInt, 4, "CreationType");
			insertParams[5] = new SqlParameter("@HaveNBActor", SqlDbType.Bit, 1, "HaveNBActor");
			insertParams[6] = new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo");
			insertParams[7] = new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName");
			insertParams[8] = new SqlParameter("@FirstName", SqlDbType.VarChar, 50, "FirstName");
			insertParams[9] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
			insertParams[9] = new SqlParameter("@LastName", SqlDbType.VarChar, 50, "LastName");
			insertParams[10] = new SqlParameter("@Title", SqlDbType.VarChar, 20, "Title");
			insertParams[11] = new SqlParameter("@Initials", SqlDbType.VarChar, 5, "Initials");
			insertParams[12] = new SqlParameter("@Sex", SqlDbType.TinyInt, 4, "Sex");
			insertParams[13] = new SqlParameter("@EmployeeLicenseID", SqlDbType.Int, 4, "EmployeeLicenseID");
			
			InsertString = " INSERT INTO MainActor (ActorType,RegDate,RevDate,Active,CreationType,HaveNBActor,OrgNo,CompanyName,FirstName,LastName,Title,Initials,Sex) " +
			               " VALUES\t(@ActorType,@RegDate,@RevDate,@Active,@CreationType,@HaveNBActor,@OrgNo,@CompanyName,@FirstName,@LastName,@Title,@Initials,@Sex) ";
			// The EmployeeActor row is linked to the MainActor insert before it through
			// @@Identity, so the two statements must stay in this order within the same batch.
			InsertString += "INSERT INTO EmployeeActor (ActorID,EmployeeLicenseID,ActiveLicense,EmployeeNo) " +
			                "VALUES(@@Identity,@EmployeeLicenseID,0,0)\t";
			
			DeleteString = "";
			UpdateString = "";
			// SourceTable is not assigned in this method, so it keeps the value left by the
			// previous call on this instance; the AcceptChanges below assumes the rows are in the
			// Employee table.
			CmdType = System.Data.CommandType.Text;

			SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			// After saving, every row in the Employee table is marked Unchanged so the imported
			// rows are not inserted again. The DataSet must contain a table named Employee, or
			// this line throws.
			dataSet.Tables["Employee"].AcceptChanges();

			return dataSet;
		}
	}
}
