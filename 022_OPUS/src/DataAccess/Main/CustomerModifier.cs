/*
 * Writes customer records to SQL Server through the inherited OPUSModifier save path: each public
 * method first loads command text into InsertString, UpdateString and DeleteString, sets
 * SourceTable and CmdType, fills the insertParams, updateParams or deleteParams arrays, and only
 * then calls SaveData. These settings live on the instance and every call overwrites them, so a
 * method must assign what it needs before saving, and calls on one instance must not overlap.
 * Customer data spans the MainActor, CustomerActor and Address tables, joined on ActorID, and each
 * SQL batch here that creates a MainActor row also creates its CustomerActor row. The DataSet
 * methods bind parameters to columns of the Customer table and return the same DataSet they were
 * given; the other methods build SQL for bulk import, customer numbering, one fixed customer and
 * the lock flag.
 */
using System;
using System.Data.SqlClient;
using System.Data.Common;
using System.Data;
using OPUS.Data.Main;
using OPUS.DataAccess.General;
namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Saves customer data to the database.
	/// </summary>
	public class CustomerModifier: OPUSModifier
	{
		/// <summary>
		/// Constructs CustomerModifier
		/// </summary>
		public CustomerModifier() : base()
			{

			}

		/// <summary>
		/// Moves staged rows from CustomerImport into the live tables in one SQL batch wrapped in a
		/// transaction. setCustomerNo decides how CustomerActor.CustomerNo is filled.
		/// respEmployee_ID and respBusiness_ID are written into every staged row and from there
		/// into each new CustomerActor row. The return value of SaveData is not used, so the caller
		/// learns nothing about the outcome from this method.
		/// </summary>
		public void UpdateCustomerImportToSource(bool setCustomerNo, int respEmployee_ID, int respBusiness_ID)
			{
			// The statements are joined with NewLine only, so one string holds the whole import.
			// The transaction opens first so that the copy, the clear-out, the refill and the
			// CustomerActor inserts are committed together by the closing COMMIT.
			UpdateString = "BEGIN TRANSACTION " + System.Environment.NewLine;

			// Step one: every staged row becomes a new MainActor row, and that insert is where the
			// database gives it an ActorID. OldActorID is carried along so the new rows can be
			// told apart from other MainActor rows further down.
			UpdateString += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber,Home,Work,Fax,Mobile, OldActorID) " + System.Environment.NewLine;
			// The INSERT column list and the SELECT list are matched by position, not by name, so
			// both must keep the same order when a column is added or removed.
			UpdateString += "SELECT ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber,Home,Work,Fax,Mobile, OldActorID FROM CustomerImport;" + System.Environment.NewLine;
			// The staging table is emptied so that it can be refilled with the MainActor rows just
			// created, which now carry their ActorIDs. Without this DELETE the original staged
			// rows would stay in the table and be inserted into CustomerActor along with the
			// refilled ones.
			UpdateString += "DELETE FROM CustomerImport " + System.Environment.NewLine;
			// Only MainActor rows with a non-null OldActorID and no CustomerActor row yet are
			// copied back. Rows left by an earlier import already have CustomerActor rows and are
			// therefore not copied again.
			UpdateString += "INSERT INTO CustomerImport (ActorID, ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber,Home,Work,Fax,Mobile, OldActorID) " + System.Environment.NewLine;
			// The refill copies ActorID but not CustomerNo. This is what gives the CustomerActor
			// inserts below the real ActorIDs of the new MainActor rows.
			UpdateString += "SELECT ActorID, ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, CompanyName, OrgNo, Profession, AccountNumber,Home,Work,Fax,Mobile, OldActorID FROM MainActor WHERE OldActorID is not null AND ActorID NOT IN (SELECT ActorID FROM CustomerActor);" + System.Environment.NewLine;
			// The two integers are concatenated into the SQL text, so 7 and 3 become
			// "RespEmployee_ID = 7, RespBusiness_ID = 3". The UPDATE has no WHERE clause and so
			// stamps every row in CustomerImport, which after the refill is exactly the set being
			// imported.
			UpdateString += "UPDATE CustomerImport set RespEmployee_ID = " + respEmployee_ID.ToString() + ", RespBusiness_ID = " + respBusiness_ID.ToString() + " " + System.Environment.NewLine;

			// When true, each new CustomerActor row starts with CustomerNo 0, and the stored
			// procedure UpdateCustomerNoImport runs afterwards in the same transaction. When
			// false, the CustomerNo column of the refilled CustomerImport rows is copied as it
			// stands.
			if(setCustomerNo)
				{
				UpdateString += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected)" + System.Environment.NewLine;
				// Protected is written as 0 for every imported customer, in both branches.
				UpdateString += "SELECT ActorID, RespEmployee_ID, RespBusiness_ID, 0, 0 FROM CustomerImport;" + System.Environment.NewLine;
				// The procedure runs after the CustomerActor insert, so the rows holding
				// CustomerNo 0 already exist when it is executed.
				UpdateString += "EXEC [UpdateCustomerNoImport]" + System.Environment.NewLine;
				}
			else
				{
				UpdateString += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, Protected)" + System.Environment.NewLine;
				// The refill above does not name CustomerNo, so the value copied here is whatever
				// that column holds in CustomerImport after the refill.
				UpdateString += "SELECT ActorID, RespEmployee_ID, RespBusiness_ID, CustomerNo, 0 FROM CustomerImport;" + System.Environment.NewLine;
				}

			UpdateString += "COMMIT TRANSACTION" + System.Environment.NewLine;

			// InsertString, DeleteString, SourceTable, CmdType and the parameter arrays are not
			// assigned in this method. They keep whatever values an earlier call on this instance
			// left in them.
			SaveData();
			}


		/// <summary>
		/// Saves the Customer table of updatedDataSet through the stored procedures InsertCustomer
		/// and UpdateCustomer. Each SqlParameter is bound to a column of that table by its
		/// source-column argument. No delete command text is given here; DeleteCustomerToSource
		/// covers that. The DataSet reference that came in is the one returned, carrying any values
		/// SaveData wrote back into its rows.
		/// </summary>
		public virtual DataSet UpdateCustomerToSource(DataSet updatedDataSet)
			{

			// Insert carries 56 values and update carries 54. The update list drops ActorType,
			// RegDate, RevDate and CreationType (four) and adds ActorID and TS_MainActor (two): 56
			// - 4 + 2 = 54. To add a column, grow the matching array size and append the parameter
			// at the next free index.
			insertParams = new System.Data.SqlClient.SqlParameter[56];
			updateParams = new System.Data.SqlClient.SqlParameter[54];

			// In SqlParameter(name, type, size, sourceColumn), the fourth argument names the
			// DataTable column whose value is sent for the current row. The size is the maximum
			// length for VarChar and has no effect on fixed-size types.
			insertParams[0] = new System.Data.SqlClient.SqlParameter("@ActorType", System.Data.SqlDbType.Int, 4, "ActorType");
			insertParams[1] = new System.Data.SqlClient.SqlParameter("@ClassicID", System.Data.SqlDbType.Int, 4, "ClassicID");
			insertParams[2] = new System.Data.SqlClient.SqlParameter("@RegDate", System.Data.SqlDbType.SmallDateTime, 8, "RegDate");
			insertParams[3] = new System.Data.SqlClient.SqlParameter("@RevDate", System.Data.SqlDbType.SmallDateTime, 8, "RevDate");
			insertParams[4] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
			insertParams[5] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, "Notes");
			insertParams[6] = new System.Data.SqlClient.SqlParameter("@CreationType", System.Data.SqlDbType.TinyInt, 1, "CreationType");
			insertParams[7] = new System.Data.SqlClient.SqlParameter("@Country", System.Data.SqlDbType.Int, 4, "Country");
			insertParams[8] = new System.Data.SqlClient.SqlParameter("@HaveNBActor", System.Data.SqlDbType.Bit, 1, "HaveNBActor");
			insertParams[9] = new System.Data.SqlClient.SqlParameter("@Email", System.Data.SqlDbType.VarChar, 50, "Email");
			insertParams[10] = new System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 50, "CompanyName");
			insertParams[11] = new System.Data.SqlClient.SqlParameter("@OrgNo", System.Data.SqlDbType.VarChar, 50, "OrgNo");
			insertParams[12] = new System.Data.SqlClient.SqlParameter("@Title", System.Data.SqlDbType.VarChar, 20, "Title");
			insertParams[13] = new System.Data.SqlClient.SqlParameter("@FirstName", System.Data.SqlDbType.VarChar, 50, "FirstName");
			insertParams[14] = new System.Data.SqlClient.SqlParameter("@LastName", System.Data.SqlDbType.VarChar, 50, "LastName");
			insertParams[15] = new System.Data.SqlClient.SqlParameter("@Initials", System.Data.SqlDbType.VarChar, 6, "Initials");
			insertParams[16] = new System.Data.SqlClient.SqlParameter("@BirthDate", System.Data.SqlDbType.SmallDateTime, 8, "BirthDate");
			insertParams[17] = new System.Data.SqlClient.SqlParameter("@PersonalNo", System.Data.SqlDbType.VarChar, 40, "PersonalNo");
			insertParams[18] = new System.Data.SqlClient.SqlParameter("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
			insertParams[19] = new System.Data.SqlClient.SqlParameter("@Profession", System.Data.SqlDbType.VarChar, 50, "Profession");
			insertParams[20] = new System.Data.SqlClient.SqlParameter("@Home", System.Data.SqlDbType.VarChar, 50, "Home");
			insertParams[21] = new System.Data.SqlClient.SqlParameter("@Work", System.Data.SqlDbType.VarChar, 50, "Work");
			insertParams[22] = new System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.VarChar, 50, "Fax");
			insertParams[23] = new System.Data.SqlClient.SqlParameter("@Mobile", System.Data.SqlDbType.VarChar, 50, "Mobile");
			insertParams[24] = new System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 50, "Address1");
			insertParams[25] = new System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 50, "Address2");
			insertParams[26] = new System.Data.SqlClient.SqlParameter("@PostalCode", System.Data.SqlDbType.VarChar, 10, "PostalCode");
			insertParams[27] = new System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City");
			insertParams[28] = new System.Data.SqlClient.SqlParameter("@MunicipalityCode", System.Data.SqlDbType.VarChar, 4, "MunicipalityCode");
			insertParams[29] = new System.Data.SqlClient.SqlParameter("@AddressDiffer", System.Data.SqlDbType.Bit, 1, "AddressDiffer");
			insertParams[30] = new System.Data.SqlClient.SqlParameter("@AccountNumber", System.Data.SqlDbType.VarChar, 20, "AccountNumber");
			insertParams[31] = new System.Data.SqlClient.SqlParameter("@AccountType", System.Data.SqlDbType.SmallInt, 2, "AccountType");
			insertParams[32] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
			insertParams[33] = new System.Data.SqlClient.SqlParameter("@CustomerNo", System.Data.SqlDbType.Int, 4, "CustomerNo");
			insertParams[34] = new System.Data.SqlClient.SqlParameter("@Protected", System.Data.SqlDbType.Bit, 1, "Protected");
			insertParams[35] = new System.Data.SqlClient.SqlParameter("@Speciality", System.Data.SqlDbType.Int, 4, "Speciality");
			insertParams[36] = new System.Data.SqlClient.SqlParameter("@SocialSecurityOfficeNo", System.Data.SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
			insertParams[37] = new System.Data.SqlClient.SqlParameter("@InvoicingRefNo", System.Data.SqlDbType.VarChar, 50, "InvoicingRefNo");
			insertParams[38] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 4, "Locked");
			insertParams[39] = new System.Data.SqlClient.SqlParameter("@EmailExtranet", System.Data.SqlDbType.VarChar, 300, "EmailExtranet");
			insertParams[40] = new System.Data.SqlClient.SqlParameter("@AlternativeID", System.Data.SqlDbType.Int, 10, "AlternativeID");
			insertParams[41] = new System.Data.SqlClient.SqlParameter("@DentistFee", System.Data.SqlDbType.Int, 10, "DentistFee");
			insertParams[42] = new System.Data.SqlClient.SqlParameter("@HygienistFee", System.Data.SqlDbType.Int, 10, "HygienistFee");
			// Here and in the next two entries, the parameter name and the source column differ:
			// @CountyPriceList reads column CountyPriceList_GUID. Renaming either side needs the
			// matching change in the stored procedure or in the DataTable.
			insertParams[43] = new System.Data.SqlClient.SqlParameter("@CountyPriceList", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyPriceList_GUID");
			insertParams[44] = new System.Data.SqlClient.SqlParameter("@CountyTreatmentListDentist", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyTreatmentListDentist_GUID");
			insertParams[45] = new System.Data.SqlClient.SqlParameter("@CountyTreatmentListHygienist", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyTreatmentListHygienist_GUID");
			insertParams[46] = new System.Data.SqlClient.SqlParameter("@DemandCertificateNr", System.Data.SqlDbType.Bit, 1, "DemandCertificateNr");
			insertParams[47] = new System.Data.SqlClient.SqlParameter("@CheckCertificateNr", System.Data.SqlDbType.Bit, 1, "CheckCertificateNr");
			insertParams[48] = new System.Data.SqlClient.SqlParameter("@RegExCertificateNr", System.Data.SqlDbType.VarChar, 50, "RegExCertificateNr");
			insertParams[49] = new System.Data.SqlClient.SqlParameter("@PreliminaryAssessmentLevel", System.Data.SqlDbType.Int, 10, "PreliminaryAssessmentLevel");
			insertParams[50] = new System.Data.SqlClient.SqlParameter("@WarningLevel", System.Data.SqlDbType.Int, 10, "WarningLevel");
			insertParams[51] = new System.Data.SqlClient.SqlParameter("@PeriodStart", System.Data.SqlDbType.SmallInt, 2, "PeriodStart");
			insertParams[52] = new System.Data.SqlClient.SqlParameter("@InvoiceExportID", System.Data.SqlDbType.SmallInt, 2, "InvoiceExportID");
			insertParams[53] = new System.Data.SqlClient.SqlParameter("@DemandSpecialCondition", System.Data.SqlDbType.Bit, 1, "DemandSpecialCondition");
			insertParams[54] = new System.Data.SqlClient.SqlParameter("@CareModel", System.Data.SqlDbType.VarChar, 100, "CareModel");
			insertParams[55] = new System.Data.SqlClient.SqlParameter("@BuyersReference", System.Data.SqlDbType.VarChar, 50, "BuyersReference");


			// ActorID and the 8-byte TS_MainActor value lead the update list. ActorType, RegDate,
			// RevDate and CreationType are not in it, so this path does not send them on updates.
			updateParams[0] = new System.Data.SqlClient.SqlParameter("@ActorID", System.Data.SqlDbType.Int, 4, "ActorID");
			updateParams[1] = new System.Data.SqlClient.SqlParameter("@TS_MainActor", System.Data.SqlDbType.VarBinary, 8, "TS_MainActor");
			updateParams[2] = new System.Data.SqlClient.SqlParameter("@ClassicID", System.Data.SqlDbType.Int, 4, "ClassicID");
			updateParams[3] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
			updateParams[4] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, "Notes");
			updateParams[5] = new System.Data.SqlClient.SqlParameter("@Country", System.Data.SqlDbType.Int, 4, "Country");
			updateParams[6] = new System.Data.SqlClient.SqlParameter("@HaveNBActor", System.Data.SqlDbType.Bit, 1, "HaveNBActor");
			updateParams[7] = new System.Data.SqlClient.SqlParameter("@Email", System.Data.SqlDbType.VarChar, 50, "Email");
			updateParams[8] = new System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 50, "CompanyName");
			updateParams[9] = new System.Data.SqlClient.SqlParameter("@OrgNo", System.Data.SqlDbType.VarChar, 50, "OrgNo");
			updateParams[10] = new System.Data.SqlClient.SqlParameter("@Title", System.Data.SqlDbType.VarChar, 20, "Title");
			updateParams[11] = new System.Data.SqlClient.SqlParameter("@FirstName", System.Data.SqlDbType.VarChar, 50, "FirstName");
			updateParams[12] = new System.Data.SqlClient.SqlParameter("@LastName", System.Data.SqlDbType.VarChar, 50, "LastName");
			updateParams[13] = new System.Data.SqlClient.SqlParameter("@Initials", System.Data.SqlDbType.VarChar, 6, "Initials");
			updateParams[14] = new System.Data.SqlClient.SqlParameter("@BirthDate", System.Data.SqlDbType.SmallDateTime, 8, "BirthDate");
			updateParams[15] = new System.Data.SqlClient.SqlParameter("@PersonalNo", System.Data.SqlDbType.VarChar, 40, "PersonalNo");
			updateParams[16] = new System.Data.SqlClient.SqlParameter("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
			updateParams[17] = new System.Data.SqlClient.SqlParameter("@Profession", System.Data.SqlDbType.VarChar, 50, "Profession");
			updateParams[18] = new System.Data.SqlClient.SqlParameter("@Home", System.Data.SqlDbType.VarChar, 50, "Home");
			updateParams[19] = new System.Data.SqlClient.SqlParameter("@Work", System.Data.SqlDbType.VarChar, 50, "Work");
			updateParams[20] = new System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.VarChar, 50, "Fax");
			updateParams[21] = new System.Data.SqlClient.SqlParameter("@Mobile", System.Data.SqlDbType.VarChar, 50, "Mobile");
			updateParams[22] = new System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 50, "Address1");
			updateParams[23] = new System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 50, "Address2");
			updateParams[24] = new System.Data.SqlClient.SqlParameter("@PostalCode", System.Data.SqlDbType.VarChar, 10, "PostalCode");
			updateParams[25] = new System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City");
			updateParams[26] = new System.Data.SqlClient.SqlParameter("@MunicipalityCode", System.Data.SqlDbType.VarChar, 4, "MunicipalityCode");
			updateParams[27] = new System.Data.SqlClient.SqlParameter("@AddressDiffer", System.Data.SqlDbType.Bit, 1, "AddressDiffer");
			updateParams[28] = new System.Data.SqlClient.SqlParameter("@AccountNumber", System.Data.SqlDbType.VarChar, 20, "AccountNumber");
			updateParams[29] = new System.Data.SqlClient.SqlParameter("@AccountType", System.Data.SqlDbType.SmallInt, 2, "AccountType");
			updateParams[30] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
			updateParams[31] = new System.Data.SqlClient.SqlParameter("@CustomerNo", System.Data.SqlDbType.Int, 4, "CustomerNo");
			updateParams[32] = new System.Data.SqlClient.SqlParameter("@Protected", System.Data.SqlDbType.Bit, 1, "Protected");
			updateParams[33] = new System.Data.SqlClient.SqlParameter("@Speciality", System.Data.SqlDbType.Int, 4, "Speciality");
			updateParams[34] = new System.Data.SqlClient.SqlParameter("@SocialSecurityOfficeNo", System.Data.SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
			updateParams[35] = new System.Data.SqlClient.SqlParameter("@InvoicingRefNo", System.Data.SqlDbType.VarChar, 50, "InvoicingRefNo");
			updateParams[36] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 4, "Locked");
			updateParams[37] = new System.Data.SqlClient.SqlParameter("@EmailExtranet", System.Data.SqlDbType.VarChar, 300, "EmailExtranet");
			updateParams[38] = new System.Data.SqlClient.SqlParameter("@AlternativeID", System.Data.SqlDbType.Int, 10, "AlternativeID");
			updateParams[39] = new System.Data.SqlClient.SqlParameter("@DentistFee", System.Data.SqlDbType.Int, 10, "DentistFee");
			updateParams[40] = new System.Data.SqlClient.SqlParameter("@HygienistFee", System.Data.SqlDbType.Int, 10, "HygienistFee");
			updateParams[41] = new System.Data.SqlClient.SqlParameter("@CountyPriceList", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyPriceList_GUID");
			updateParams[42] = new System.Data.SqlClient.SqlParameter("@CountyTreatmentListDentist", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyTreatmentListDentist_GUID");
			updateParams[43] = new System.Data.SqlClient.SqlParameter("@CountyTreatmentListHygienist", System.Data.SqlDbType.UniqueIdentifier, 16, "CountyTreatmentListHygienist_GUID");
			updateParams[44] = new System.Data.SqlClient.SqlParameter("@DemandCertificateNr", System.Data.SqlDbType.Bit, 1, "DemandCertificateNr");
			updateParams[45] = new System.Data.SqlClient.SqlParameter("@CheckCertificateNr", System.Data.SqlDbType.Bit, 1, "CheckCertificateNr");
			updateParams[46] = new System.Data.SqlClient.SqlParameter("@RegExCertificateNr", System.Data.SqlDbType.VarChar, 50, "RegExCertificateNr");
			updateParams[47] = new System.Data.SqlClient.SqlParameter("@PreliminaryAssessmentLevel", System.Data.SqlDbType.Int, 10, "PreliminaryAssessmentLevel");
			updateParams[48] = new System.Data.SqlClient.SqlParameter("@WarningLevel", System.Data.SqlDbType.Int, 10, "WarningLevel");
			updateParams[49] = new System.Data.SqlClient.SqlParameter("@PeriodStart", System.Data.SqlDbType.SmallInt, 2, "PeriodStart");
			updateParams[50] = new System.Data.SqlClient.SqlParameter("@InvoiceExportID", System.Data.SqlDbType.SmallInt, 2, "InvoiceExportID");
			updateParams[51] = new System.Data.SqlClient.SqlParameter("@DemandSpecialCondition", System.Data.SqlDbType.Bit, 1, "DemandSpecialCondition");
			updateParams[52] = new System.Data.SqlClient.SqlParameter("@CareModel", System.Data.SqlDbType.VarChar, 100, "CareModel");
			updateParams[53] = new System.Data.SqlClient.SqlParameter("@BuyersReference", System.Data.SqlDbType.VarChar, 50, "BuyersReference");


			// With CommandType.StoredProcedure these strings are procedure names, not SQL text.
			// DeleteString is empty, so no delete command text is supplied.
			InsertString = "InsertCustomer";
			UpdateString = "UpdateCustomer";
			DeleteString = "";
			SourceTable = "Customer";
			CmdType = System.Data.CommandType.StoredProcedure;

			// The three UpdateRowSource values are passed by position. In ADO.NET,
			// FirstReturnedRecord copies the first row a command returns back into the DataRow
			// being saved, and None maps nothing back.
			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

			// The same DataSet reference is returned, not a copy.
			return updatedDataSet;

			}

    	
		/// <summary>
		/// Performs the same Customer save as UpdateCustomerToSource, but with SQL text built here
		/// instead of stored procedures. Its parameter set is shorter and ends at Locked, so the
		/// fee, county, certificate, level, period, export, care-model and buyer columns are not
		/// sent. Inserts create MainActor and CustomerActor rows, plus an Address row when any
		/// address field is given. Updates are applied only while the stored row version still
		/// matches. The same DataSet reference is returned.
		/// </summary>
		public virtual DataSet UpdateCustomerFromUpdate(DataSet updatedDataSet)
			{
			// The same counting rule as in the larger method holds: 39 insert slots - 4 + 2 = 37
			// update slots.
			insertParams = new System.Data.SqlClient.SqlParameter[39];
			updateParams = new System.Data.SqlClient.SqlParameter[37];

			insertParams[0] = new System.Data.SqlClient.SqlParameter("@ActorType", System.Data.SqlDbType.Int, 4, "ActorType");
			insertParams[1] = new System.Data.SqlClient.SqlParameter("@ClassicID", System.Data.SqlDbType.Int, 4, "ClassicID");
			insertParams[2] = new System.Data.SqlClient.SqlParameter("@RegDate", System.Data.SqlDbType.SmallDateTime, 8, "RegDate");
			insertParams[3] = new System.Data.SqlClient.SqlParameter("@RevDate", System.Data.SqlDbType.SmallDateTime, 8, "RevDate");
			insertParams[4] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
			insertParams[5] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, "Notes");
			insertParams[6] = new System.Data.SqlClient.SqlParameter("@CreationType", System.Data.SqlDbType.TinyInt, 1, "CreationType");
			insertParams[7] = new System.Data.SqlClient.SqlParameter("@Country", System.Data.SqlDbType.Int, 4, "Country");
			insertParams[8] = new System.Data.SqlClient.SqlParameter("@HaveNBActor", System.Data.SqlDbType.Bit, 1, "HaveNBActor");
			insertParams[9] = new System.Data.SqlClient.SqlParameter("@Email", System.Data.SqlDbType.VarChar, 50, "Email");
			insertParams[10] = new System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 50, "CompanyName");
			insertParams[11] = new System.Data.SqlClient.SqlParameter("@OrgNo", System.Data.SqlDbType.VarChar, 50, "OrgNo");
			insertParams[12] = new System.Data.SqlClient.SqlParameter("@Title", System.Data.SqlDbType.VarChar, 20, "Title");
			insertParams[13] = new System.Data.SqlClient.SqlParameter("@FirstName", System.Data.SqlDbType.VarChar, 50, "FirstName");
			insertParams[14] = new System.Data.SqlClient.SqlParameter("@LastName", System.Data.SqlDbType.VarChar, 50, "LastName");
			insertParams[15] = new System.Data.SqlClient.SqlParameter("@Initials", System.Data.SqlDbType.VarChar, 5, "Initials");
			insertParams[16] = new System.Data.SqlClient.SqlParameter("@BirthDate", System.Data.SqlDbType.SmallDateTime, 8, "BirthDate");
			insertParams[17] = new System.Data.SqlClient.SqlParameter("@PersonalNo", System.Data.SqlDbType.VarChar, 40, "PersonalNo");
			insertParams[18] = new System.Data.SqlClient.SqlParameter("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
			insertParams[19] = new System.Data.SqlClient.SqlParameter("@Profession", System.Data.SqlDbType.VarChar, 50, "Profession");
			insertParams[20] = new System.Data.SqlClient.SqlParameter("@Home", System.Data.SqlDbType.VarChar, 50, "Home");
			insertParams[21] = new System.Data.SqlClient.SqlParameter("@Work", System.Data.SqlDbType.VarChar, 50, "Work");
			insertParams[22] = new System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.VarChar, 50, "Fax");
			insertParams[23] = new System.Data.SqlClient.SqlParameter("@Mobile", System.Data.SqlDbType.VarChar, 50, "Mobile");
			insertParams[24] = new System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 50, "Address1");
			insertParams[25] = new System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 50, "Address2");
			insertParams[26] = new System.Data.SqlClient.SqlParameter("@PostalCode", System.Data.SqlDbType.VarChar, 10, "PostalCode");
			insertParams[27] = new System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City");
			insertParams[28] = new System.Data.SqlClient.SqlParameter("@MunicipalityCode", System.Data.SqlDbType.VarChar, 4, "MunicipalityCode");
			insertParams[29] = new System.Data.SqlClient.SqlParameter("@AddressDiffer", System.Data.SqlDbType.Bit, 1, "AddressDiffer");
			insertParams[30] = new System.Data.SqlClient.SqlParameter("@AccountNumber", System.Data.SqlDbType.VarChar, 20, "AccountNumber");
			insertParams[31] = new System.Data.SqlClient.SqlParameter("@AccountType", System.Data.SqlDbType.SmallInt, 2, "AccountType");
			insertParams[32] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
			insertParams[33] = new System.Data.SqlClient.SqlParameter("@CustomerNo", System.Data.SqlDbType.Int, 4, "CustomerNo");
			insertParams[34] = new System.Data.SqlClient.SqlParameter("@Protected", System.Data.SqlDbType.Bit, 1, "Protected");
			insertParams[35] = new System.Data.SqlClient.SqlParameter("@Speciality", System.Data.SqlDbType.Int, 4, "Speciality");
			insertParams[36] = new System.Data.SqlClient.SqlParameter("@SocialSecurityOfficeNo", System.Data.SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
			insertParams[37] = new System.Data.SqlClient.SqlParameter("@InvoicingRefNo", System.Data.SqlDbType.VarChar, 50, "InvoicingRefNo");
			insertParams[38] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 4, "Locked");


			updateParams[0] = new System.Data.SqlClient.SqlParameter("@ActorID", System.Data.SqlDbType.Int, 4, "ActorID");
			updateParams[1] = new System.Data.SqlClient.SqlParameter("@TS_MainActor", System.Data.SqlDbType.VarBinary, 8, "TS_MainActor");
			updateParams[2] = new System.Data.SqlClient.SqlParameter("@ClassicID", System.Data.SqlDbType.Int, 4, "ClassicID");
			updateParams[3] = new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, "Active");
			updateParams[4] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, "Notes");
			updateParams[5] = new System.Data.SqlClient.SqlParameter("@Country", System.Data.SqlDbType.Int, 4, "Country");
			updateParams[6] = new System.Data.SqlClient.SqlParameter("@HaveNBActor", System.Data.SqlDbType.Bit, 1, "HaveNBActor");
			updateParams[7] = new System.Data.SqlClient.SqlParameter("@Email", System.Data.SqlDbType.VarChar, 50, "Email");
			updateParams[8] = new System.Data.SqlClient.SqlParameter("@CompanyName", System.Data.SqlDbType.VarChar, 50, "CompanyName");
			updateParams[9] = new System.Data.SqlClient.SqlParameter("@OrgNo", System.Data.SqlDbType.VarChar, 50, "OrgNo");
			updateParams[10] = new System.Data.SqlClient.SqlParameter("@Title", System.Data.SqlDbType.VarChar, 20, "Title");
			updateParams[11] = new System.Data.SqlClient.SqlParameter("@FirstName", System.Data.SqlDbType.VarChar, 50, "FirstName");
			updateParams[12] = new System.Data.SqlClient.SqlParameter("@LastName", System.Data.SqlDbType.VarChar, 50, "LastName");
			updateParams[13] = new System.Data.SqlClient.SqlParameter("@Initials", System.Data.SqlDbType.VarChar, 5, "Initials");
			updateParams[14] = new System.Data.SqlClient.SqlParameter("@BirthDate", System.Data.SqlDbType.SmallDateTime, 8, "BirthDate");
			updateParams[15] = new System.Data.SqlClient.SqlParameter("@PersonalNo", System.Data.SqlDbType.VarChar, 40, "PersonalNo");
			updateParams[16] = new System.Data.SqlClient.SqlParameter("@Sex", System.Data.SqlDbType.TinyInt, 1, "Sex");
			updateParams[17] = new System.Data.SqlClient.SqlParameter("@Profession", System.Data.SqlDbType.VarChar, 50, "Profession");
			updateParams[18] = new System.Data.SqlClient.SqlParameter("@Home", System.Data.SqlDbType.VarChar, 50, "Home");
			updateParams[19] = new System.Data.SqlClient.SqlParameter("@Work", System.Data.SqlDbType.VarChar, 50, "Work");
			updateParams[20] = new System.Data.SqlClient.SqlParameter("@Fax", System.Data.SqlDbType.VarChar, 50, "Fax");
			updateParams[21] = new System.Data.SqlClient.SqlParameter("@Mobile", System.Data.SqlDbType.VarChar, 50, "Mobile");
			updateParams[22] = new System.Data.SqlClient.SqlParameter("@Address1", System.Data.SqlDbType.VarChar, 50, "Address1");
			updateParams[23] = new System.Data.SqlClient.SqlParameter("@Address2", System.Data.SqlDbType.VarChar, 50, "Address2");
			updateParams[24] = new System.Data.SqlClient.SqlParameter("@PostalCode", System.Data.SqlDbType.VarChar, 10, "PostalCode");
			updateParams[25] = new System.Data.SqlClient.SqlParameter("@City", System.Data.SqlDbType.VarChar, 50, "City");
			updateParams[26] = new System.Data.SqlClient.SqlParameter("@MunicipalityCode", System.Data.SqlDbType.VarChar, 4, "MunicipalityCode");
			updateParams[27] = new System.Data.SqlClient.SqlParameter("@AddressDiffer", System.Data.SqlDbType.Bit, 1, "AddressDiffer");
			updateParams[28] = new System.Data.SqlClient.SqlParameter("@AccountNumber", System.Data.SqlDbType.VarChar, 20, "AccountNumber");
			updateParams[29] = new System.Data.SqlClient.SqlParameter("@AccountType", System.Data.SqlDbType.SmallInt, 2, "AccountType");
			updateParams[30] = new System.Data.SqlClient.SqlParameter("@RespEmployee_ID", System.Data.SqlDbType.Int, 4, "RespEmployee_ID");
			updateParams[31] = new System.Data.SqlClient.SqlParameter("@CustomerNo", System.Data.SqlDbType.Int, 4, "CustomerNo");
			updateParams[32] = new System.Data.SqlClient.SqlParameter("@Protected", System.Data.SqlDbType.Bit, 1, "Protected");
			updateParams[33] = new System.Data.SqlClient.SqlParameter("@Speciality", System.Data.SqlDbType.Int, 4, "Speciality");
			updateParams[34] = new System.Data.SqlClient.SqlParameter("@SocialSecurityOfficeNo", System.Data.SqlDbType.VarChar, 16, "SocialSecurityOfficeNo");
			updateParams[35] = new System.Data.SqlClient.SqlParameter("@InvoicingRefNo", System.Data.SqlDbType.VarChar, 50, "InvoicingRefNo");
			updateParams[36] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 4, "Locked");


			// The insert batch runs once per added row, with that row's values bound to the
			// parameters. If @CustomerNo is null, a number is fetched from SelectNewCustomerNo,
			// which receives -9 and the row's RespEmployee_ID. A CustomerNo the row already has is
			// kept unchanged.
			InsertString = "BEGIN TRAN " + System.Environment.NewLine;
			InsertString += "DECLARE @ActorID int " + System.Environment.NewLine;
			InsertString += "if (@CustomerNo is null)  " + System.Environment.NewLine;
			InsertString += "begin " + System.Environment.NewLine;
			InsertString += "EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID " + System.Environment.NewLine;
			InsertString += "Set @CustomerNo = @CustomerNo " + System.Environment.NewLine;
			InsertString += "end " + System.Environment.NewLine;
			InsertString += System.Environment.NewLine;
			// Missing registration and revision dates default to the server time, so a row added
			// without them still gets both dates.
			InsertString += "if (@RegDate is null)  set @RegDate = getDate() " + System.Environment.NewLine;
			InsertString += "if (@RevDate is null)  set @RevDate = getDate() " + System.Environment.NewLine;
			InsertString += System.Environment.NewLine;
			// The MainActor column list and the VALUES list are paired by position. A column added
			// to one list must be added at the same place in the other.
			InsertString += "INSERT INTO MainActor (ActorType, Country, RegDate, RevDate,Active,Notes,CreationType, HaveNBActor, Email, Title, FirstName, LastName, Initials, BirthDate, PersonalNo, Sex, Profession, CompanyName, OrgNo, AccountNumber, AccountType, Home, Work, Fax, Mobile) " + System.Environment.NewLine;
			InsertString += "VALUES (@ActorType, @Country,  @RegDate, @RevDate,@Active,@Notes,@CreationType, @HaveNBActor, @Email, @Title, @FirstName, @LastName, @Initials, @BirthDate, @PersonalNo, @Sex, @Profession, @CompanyName, @OrgNo, @AccountNumber, @AccountType, @Home, @Work, @Fax, @Mobile); " + System.Environment.NewLine;
			InsertString += " " + System.Environment.NewLine;
			// @ActorID takes the identity value just produced by the MainActor insert and links
			// the CustomerActor and Address rows to it. It has to be read before any other insert
			// in the batch.
			InsertString += "set @ActorID = @@Identity " + System.Environment.NewLine;
			InsertString += " " + System.Environment.NewLine;
			InsertString += "INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected, Speciality, SocialSecurityOfficeNo, InvoicingRefNo, Locked) " + System.Environment.NewLine;
			InsertString += "VALUES (@ActorID, @RespEmployee_ID, @CustomerNo, @Protected, @Speciality, @SocialSecurityOfficeNo, @InvoicingRefNo, @Locked); " + System.Environment.NewLine;
			InsertString += System.Environment.NewLine;
			// An Address row is written only if at least one of Address1, Address2, PostalCode or
			// City is non-null; MunicipalityCode and AddressDiffer alone do not cause one. The row
			// gets Priority 1 and an empty Name.
			InsertString += "if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin " + System.Environment.NewLine;
			InsertString += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID) " + System.Environment.NewLine;
			InsertString += "end " + System.Environment.NewLine;
			InsertString += System.Environment.NewLine;
			InsertString += "COMMIT TRAN " + System.Environment.NewLine;
			InsertString += System.Environment.NewLine;
			// SelectCustomer runs after COMMIT with the new @ActorID, so whatever it returns
			// reflects the committed rows. Through FirstReturnedRecord, that first returned row
			// can refresh the DataRow, including its new ActorID.
			InsertString += "Exec SelectCustomer @ActorID " + System.Environment.NewLine;
			UpdateString = "BEGIN TRAN " + System.Environment.NewLine;



			// This is the optimistic concurrency check: the whole update block runs only if the
			// stored TS_MainActor still equals the value read with the row. For example, the row
			// was loaded with version A, another save changed it to B, so EXISTS is false. Nothing
			// is changed, the empty transaction still commits, and SelectCustomer still returns
			// the current row.
			UpdateString += "if EXISTS (Select  TS_MainActor from MainActor where ActorID =  @ActorID AND TS_MainActor = @TS_MainActor) " + System.Environment.NewLine;
			UpdateString += " begin " + System.Environment.NewLine;

			// As in the insert batch, a null CustomerNo is replaced by a new number before
			// CustomerActor is updated. An update can therefore assign a customer number for the
			// first time.
			UpdateString += "if (@CustomerNo is null) " + System.Environment.NewLine;
			UpdateString += "begin " + System.Environment.NewLine;
			UpdateString += "EXEC SelectNewCustomerNo @CustomerNo output, -9, @RespEmployee_ID " + System.Environment.NewLine;
			UpdateString += "Set @CustomerNo = @CustomerNo " + System.Environment.NewLine;
			UpdateString += "end " + System.Environment.NewLine;
			// RevDate is always set to the server time here, never taken from the row. ActorType,
			// RegDate and CreationType are left untouched by the update.
			UpdateString += "UPDATE MainActor SET Active = @Active, Notes = @Notes, Country = @Country, HaveNBActor = @HaveNBActor, Email = @Email, RevDate = getdate(), Title = @Title, FirstName = @FirstName, LastName = @LastName, Initials = @Initials, PersonalNo = @PersonalNo,Sex = @Sex, " + System.Environment.NewLine;
			UpdateString += "CompanyName = @CompanyName,OrgNo = @OrgNo, Profession = @Profession, BirthDate =  @BirthDate, AccountNumber = @AccountNumber, AccountType = @AccountType, Home = @Home, Work = @Work, Fax = @Fax, Mobile = @Mobile " + System.Environment.NewLine;
			UpdateString += "WHERE ActorID = @ActorID " + System.Environment.NewLine;
			UpdateString += "UPDATE  CustomerActor SET RespEmployee_ID = @RespEmployee_ID, CustomerNo = @CustomerNo, Protected = @Protected, Speciality = @Speciality, SocialSecurityOfficeNo = @SocialSecurityOfficeNo, InvoicingRefNo = @InvoicingRefNo, Locked = @Locked " + System.Environment.NewLine;
			UpdateString += "WHERE ActorID = @ActorID " + System.Environment.NewLine;
			UpdateString += System.Environment.NewLine;
			// If the actor already has Address rows, every Address row with that Actor_ID gets the
			// new values, nulls included. Otherwise, one row is inserted only when some address
			// field is non-null, as in the insert batch.
			UpdateString += "if exists (select Actor_ID from Address where Actor_ID =  @ActorID) begin " + System.Environment.NewLine;
			UpdateString += "update Address set Address1 = @Address1, Address2 = @Address2, PostalCode = @PostalCode, City =  @City, MunicipalityCode = @MunicipalityCode, AddressDiffer = @AddressDiffer where Address.Actor_ID = @ActorID " + System.Environment.NewLine;
			UpdateString += "end " + System.Environment.NewLine;
			UpdateString += "else if (@Address1 is not null OR @Address2 is not null OR @PostalCode is not null OR @City is not null) begin " + System.Environment.NewLine;
			UpdateString += "insert into Address(Priority, Name, Address1, Address2, PostalCode, City, MunicipalityCode, AddressDiffer, Actor_ID) values(1, N'', @Address1, @Address2, @PostalCode, @City, @MunicipalityCode, @AddressDiffer, @ActorID) " + System.Environment.NewLine;
			UpdateString += "end " + System.Environment.NewLine;
			UpdateString += "end " + System.Environment.NewLine;
			UpdateString += System.Environment.NewLine;
			UpdateString += "Commit tran " + System.Environment.NewLine;
			UpdateString += System.Environment.NewLine;
			UpdateString += "Exec SelectCustomer @ActorID " + System.Environment.NewLine;
			DeleteString = "";
			SourceTable = "Customer";
			// CommandType.Text makes these strings run as SQL batches instead of as procedure
			// names.
			CmdType = System.Data.CommandType.Text;

			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);

			return updatedDataSet;

			}


		/// <summary>
		/// Saves updatedDataSet with DeleteCustomer as the only command text. Each row's ActorID
		/// and TS_MainActor are bound as its parameters. The same DataSet reference is returned.
		/// </summary>
		public virtual DataSet DeleteCustomerToSource(DataSet updatedDataSet)
			{

			// Both values come from the row itself, so DeleteCustomer receives the row version
			// that was read together with the key.
			deleteParams = new SqlParameter[2];
			deleteParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, "ActorID");
			deleteParams[1] = new SqlParameter("@TS_MainActor", SqlDbType.VarBinary, 8, "TS_MainActor");

			// These strings are instance state. Clearing them stops text left by an earlier insert
			// or update call on the same object from still being in place during this save.
			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteCustomer";
			SourceTable = "Customer";
			CmdType = System.Data.CommandType.StoredProcedure;
			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			
			return updatedDataSet;
			}

		/// <summary>
		/// Fetches a new customer number from SelectNewCustomerNo, stores it on the actor's
		/// CustomerActor row and returns the number that row holds afterwards. It returns 0 when
		/// nothing comes back or anything fails. All values are written into the SQL text rather
		/// than bound as parameters.
		/// </summary>
		public virtual int CreateNewCustomerNo(ActorType actorType, int actorID, int employee_ID, bool onlyWhereCustNoIsNull)
			{
			try
				{
				string customerNoString = "DECLARE @CustomerNo int ";
				// actorType is sent as its integer value. employee_ID is passed to the procedure
				// even when it is 0 or negative; only the SET clause below depends on it being
				// positive.
				customerNoString += "EXEC SelectNewCustomerNo @CustomerNo output, " + (int)actorType + ", " + employee_ID + " ";
				customerNoString += "SET @CustomerNo = @CustomerNo ";
				customerNoString += "UPDATE CustomerActor SET CustomerNo = @CustomerNo ";
				// Example: actorID 42, employee_ID 5 and onlyWhereCustNoIsNull true give "UPDATE
				// CustomerActor SET CustomerNo = @CustomerNo ,RespEmployee_ID = 5 WHERE ActorID =
				// 42 AND CustomerNo IS NULL", followed by the SELECT. With employee_ID 0, the
				// RespEmployee_ID part is left out and the current responsible employee stays.
				if(employee_ID > 0)
					{
					customerNoString += ",RespEmployee_ID = " + employee_ID;
					}
				customerNoString += " WHERE ActorID = " + actorID + " ";
				// With this filter, an actor that already has a number keeps it. The UPDATE
				// matches no row, the freshly fetched number is not stored, and the SELECT below
				// returns the existing number.
				if(onlyWhereCustNoIsNull)
					{
					customerNoString += "AND CustomerNo IS NULL ";
					}
				// The final SELECT reads the stored value back instead of returning @CustomerNo,
				// so the result is what the row holds after the conditional update.
				customerNoString += "SELECT CustomerNo FROM CustomerActor WHERE ActorID = " + actorID + " ";

				object customerNo = this.ExecuteSQLScalar(customerNoString);
				// A null result becomes 0, the same value the catch returns.
				if(customerNo == null)
					customerNo = 0;

				// Unboxing with (int) throws for anything but a boxed int, such as DBNull, and
				// that case also ends in the catch's 0.
				return (int)customerNo;
				}
			catch
				{
				// Any exception, whether from the SQL or from the cast, is caught here and
				// reported as 0, so 0 is the single value callers see for every failure.
				return 0;
				}
			}

		/// <summary>
		/// Inserts one fixed MainActor row, with ActorType -32000, Active and CreationType 1, and
		/// the same literal as LastName and CompanyName. It also inserts that row's CustomerActor
		/// row, with CustomerNo -32000, no responsible employee and Protected 0. The method returns
		/// whatever the parameterless SaveData returns.
		/// </summary>
		public int CreateSocialInsurance()
			{
			string insertString = "DECLARE @ActorID int DECLARE @RegDate smalldatetime DECLARE @RevDate smalldatetime ";
			insertString += " set @RegDate = getDate() set @RevDate = getDate() ";
			insertString += " INSERT INTO MainActor (ActorType, RegDate, RevDate,Active,CreationType, LastName, CompanyName) ";
			insertString += " VALUES (-32000, @RegDate, @RevDate,1,1, 'OPPGJØRSKONTORET', 'OPPGJØRSKONTORET') ";
			// @ActorID is read right after the MainActor insert, so the CustomerActor row points
			// at the row just created.
			insertString += " set @ActorID = @@Identity ";
			insertString += " INSERT INTO CustomerActor (ActorID, RespEmployee_ID, CustomerNo, Protected) ";
			insertString += " VALUES (@ActorID, null, -32000, 0) ";

			// The whole batch sits in InsertString, while UpdateString and DeleteString are
			// cleared so that text from an earlier call on this instance does not remain.
			InsertString = insertString;
			UpdateString = "";
			DeleteString = "";
			SourceTable = "MainActor";
			CmdType = System.Data.CommandType.Text;

			return this.SaveData();
			}

		/// <summary>
		/// Sets CustomerActor.Locked for one actor. Returns true when SaveData returns a nonzero
		/// value and false when it returns 0.
		/// </summary>
		public bool UpdateCustomerLocked(int actorID, bool locked)
			{
			updateParams = new System.Data.SqlClient.SqlParameter[2];
			InsertString = "";
			// These parameters are built from values, so their SQL types are inferred from int and
			// bool instead of being declared, unlike in the DataSet methods.
			updateParams[0] = new SqlParameter("@ActorId", actorID);
			updateParams[1] = new SqlParameter("@Locked", locked);
			UpdateString = "UPDATE CustomerActor SET Locked = @Locked WHERE ActorID = @ActorId;";
			DeleteString = "";
			SourceTable = "CustomerActor";
			CmdType = System.Data.CommandType.Text;

			if(this.SaveData() != 0)
				{
				return true;
				}
			else
				{
				return false;
				}
			}
		}
	}
