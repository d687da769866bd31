/*
 * Writes changed enterprise rows from a DataSet back to the database through stored procedures.
 * Each public method first fills inherited state: the parameter arrays, the insert, update and
 * delete procedure names, the source table and the command type. It then calls SaveData, so those
 * fields must be set before that call, and every call overwrites them. Deletes use a two-parameter
 * set, while inserts and updates share one long column list, and only the update list carries the
 * row timestamp. Both methods return the DataSet they were given.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Declares no fields of its own, so all per-call state sits in inherited members and a second
	/// call on the same instance replaces what the first one set.
	/// </summary>
	public class EnterpriseModifier : OPUSModifier
	{

		#region Constructors
		public EnterpriseModifier()
		{
		}
		#endregion

		#region Methods
		/// <summary>
		/// Sends deletions through the DeleteEnterprise procedure. Only deleteParams is assigned
		/// here, so insertParams and updateParams keep whatever an earlier call left. The empty
		/// InsertString and UpdateString give SaveData no insert or update procedure name.
		/// </summary>
		public virtual DataSet DeleteEnterpriseToSource(DataSet updatedDataSet)
		{
			deleteParams = new SqlParameter[2];
			// The long SqlParameter constructor takes name, type, size, direction, nullability,
			// precision, scale, source column, row version and value. Here precision 10 and scale
			// 0 are given for an int, and the key is read from each row's ActorID column.
			deleteParams[0] = new SqlParameter("@EnterpriseID", SqlDbType.Int, 4, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "ActorID", DataRowVersion.Current, "");
			// The concurrency stamp is read from the TS_MainActor column as an 8-byte varbinary,
			// which is the size of a SQL Server rowversion. The update list reads the same column
			// but declares it as SqlDbType.Timestamp.
			deleteParams[1] = new SqlParameter("@TS_Enterprise", SqlDbType.VarBinary, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_MainActor", DataRowVersion.Current, "");
			// Both names are cleared so procedure names left by an UpdateEnterpriseToSource call
			// on the same instance are not carried into this save.
			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteEnterprise";
			// "Enterprise" is the table name GetEnterpriseByID maps its result to, while
			// GetAllEnterprises maps its rows to "Enterprises", which does not match this name.
			SourceTable = "Enterprise";
			CmdType = CommandType.StoredProcedure;
			// With FirstReturnedRecord, ADO.NET copies the first row a command returns back into
			// the DataRow, and None copies nothing. Both methods pass the three values in the same
			// order.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			// The caller gets back the same DataSet reference it passed in.
			return updatedDataSet;
		}

		public virtual DataSet UpdateEnterpriseToSource(DataSet updatedDataSet)
		{
			// The insert list has the same columns as the update list, but it adds @RegDate and
			// @RevDate after @Notes and has no @TS_Enterprise. Declared sizes cap variable-length
			// input, so for example an Initials value of 8 characters is sent as its first 6. Only
			// @PaymentRejectDate passes isNullable as true, and that flag is metadata that does
			// not by itself block nulls in the others.
			insertParams = new SqlParameter[] {new SqlParameter("@EnterpriseID", SqlDbType.Int, 4, "ActorID"), 
													   new SqlParameter("@RegisteredOffice", SqlDbType.VarChar, 50, "RegisteredOffice"),  
													   new SqlParameter("@EnterpriseName", SqlDbType.VarChar, 50, "CompanyName"), 
													   new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"), 
													   new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"), 
													   new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"), 
													   new SqlParameter("@RegDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "RegDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@RevDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "RevDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "BirthDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@FirstName", SqlDbType.VarChar, 50,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "FirstName", DataRowVersion.Current, ""), 
													   new SqlParameter("@LastName", SqlDbType.VarChar, 50,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "LastName", DataRowVersion.Current, ""), 
													   new SqlParameter("@Title", SqlDbType.VarChar, 20,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "Title", DataRowVersion.Current, ""), 
													   new SqlParameter("@Initials", SqlDbType.VarChar, 6,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "Initials", DataRowVersion.Current, ""), 
													   new SqlParameter("@Home", SqlDbType.VarChar, 50,"Home"), 
													   new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"), 
													   new SqlParameter("@Fax", SqlDbType.VarChar, 50, "Fax"), 
													   new SqlParameter("@Mobile", SqlDbType.VarChar, 50, "Mobile"), 
													   new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"), 
													   new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2"), 
													   new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"), 
													   new SqlParameter("@City", SqlDbType.VarChar, 50, "City"), 
													   new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"), 
													   new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer"), 
													   new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),  
													   new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex"), 
													   new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"), 
													   new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"), 
													   new SqlParameter("@AccountType", SqlDbType.SmallInt, 2, "AccountType"), 
													   new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber"),
													   new SqlParameter("@ReminderFee", SqlDbType.Decimal, 5, "ReminderFee"), 
													   new SqlParameter("@DaysToDue", SqlDbType.SmallInt, 2, "DaysToDue"), 
													   new SqlParameter("@DaysDueToReminder1", SqlDbType.SmallInt, 2, "DaysDueToReminder1"), 
													   new SqlParameter("@DaysDueToReminder2", SqlDbType.SmallInt, 2, "DaysDueToReminder2"), 
													   new SqlParameter("@DaysToDeptRecovery", SqlDbType.SmallInt, 2, "DaysToDeptRecovery"), 
													   new SqlParameter("@MinInterestFee", SqlDbType.Decimal, 5, "MinInterestFee"), 
													   new SqlParameter("@DaysBeforeInterest", SqlDbType.SmallInt, 2, "DaysBeforeInterest"), 
													   new SqlParameter("@DeptRecoveryFee", SqlDbType.Decimal, 5, "DeptRecoveryFee"), 
													   new SqlParameter("@InvoiceFee", SqlDbType.Decimal, 5, "InvoiceFee"), 
													   new SqlParameter("@PatDealsWithDentInc", SqlDbType.Bit, 1, "PatDealsWithDentInc"), 
													   new SqlParameter("@InterestRate", SqlDbType.Decimal, 5, "InterestRate"), 
													   new SqlParameter("@DaysReminder", SqlDbType.SmallInt, 2, "DaysReminder"), 
													   new SqlParameter("@ReminderFee2", SqlDbType.Decimal, 5, "ReminderFee2"), 
													   new SqlParameter("@MinLoss", SqlDbType.Decimal, 5, "MinLoss"), 
													   new SqlParameter("@AdmFee", SqlDbType.Bit, 1, "AdmFee"), 
													   new SqlParameter("@AbsenteeFee", SqlDbType.Decimal, 5, "AbsenteeFee"), 
													   new SqlParameter("@CostCenter", SqlDbType.VarChar, 20, "CostCenter"), 
													   new SqlParameter("@ExportInvoicesForAllBussines", SqlDbType.Bit, 1,  "ExportInvoicesForAllBussines"), 
													   new SqlParameter("@ExportFileType", SqlDbType.TinyInt, 1,  "ExportFileType"), 
													   new SqlParameter("@ExportFilePath", SqlDbType.NVarChar, 40000,  "ExportFilePath"), 
													   new SqlParameter("@ExportInvoiceStatus", SqlDbType.SmallInt, 2,  "ExportInvoiceStatus"), 
													   new SqlParameter("@PatDoNotDealWithHygInc", SqlDbType.Bit, 1,  "PatDoNotDealWithHygInc"), 
													   new SqlParameter("@UseAdminFee", SqlDbType.Bit, 1,  "UseAdminFee"), 
													   new SqlParameter("@StandardAdminFee", SqlDbType.Decimal, 5,  "StandardAdminFee"), 
													   new SqlParameter("@ExportInvoiceDate", SqlDbType.DateTime, 8,  "ExportInvoiceDate"), 
													   new SqlParameter("@RollbackFeesForCredicare", SqlDbType.Bit, 1,  "RollbackFeesForCredicare"), 
													   new SqlParameter("@AutogenHygien", SqlDbType.Bit, 1,  "AutogenHygien"), 
													   new SqlParameter("@AutogenAmount", SqlDbType.Decimal, 9,  "AutogenAmount"), 
													   new SqlParameter("@AutogenProductNo", SqlDbType.SmallInt, 2,  "AutogenProductNo"), 
													   new SqlParameter("@PaymentRejectDate", SqlDbType.SmallDateTime, 8,  ParameterDirection.Input, true,  ((System.Byte)(10)),  ((System.Byte)(0)), "PaymentRejectDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@PaymentReject", SqlDbType.Bit, 1,  "PaymentReject")
												};
			// The update list follows the insert list in order and type, except that
			// @TS_Enterprise comes after @RegisteredOffice and the two registration dates are left
			// out. A column added to one list is not picked up by the other.
			updateParams = new SqlParameter[] {new SqlParameter("@EnterpriseID", SqlDbType.Int, 4, "ActorID"), 
													   new SqlParameter("@RegisteredOffice", SqlDbType.VarChar, 50, "RegisteredOffice"),  
													   new SqlParameter("@TS_Enterprise", SqlDbType.Timestamp, 0, "TS_MainActor"), 
													   new SqlParameter("@EnterpriseName", SqlDbType.VarChar, 50, "CompanyName"), 
													   new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"), 
													   new SqlParameter("@Active", SqlDbType.Bit, 1, "Active"), 
													   new SqlParameter("@Notes", SqlDbType.VarChar, 2000, "Notes"), 
													   new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "BirthDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@FirstName", SqlDbType.VarChar, 50,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "FirstName", DataRowVersion.Current, ""), 
													   new SqlParameter("@LastName", SqlDbType.VarChar, 50,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "LastName", DataRowVersion.Current, ""), 
													   new SqlParameter("@Title", SqlDbType.VarChar, 20,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "Title", DataRowVersion.Current, ""), 
													   new SqlParameter("@Initials", SqlDbType.VarChar, 6,  ParameterDirection.Input, false,  ((System.Byte)(10)),  ((System.Byte)(0)), "Initials", DataRowVersion.Current, ""), 
													   new SqlParameter("@Home", SqlDbType.VarChar, 50,"Home"), 
													   new SqlParameter("@Work", SqlDbType.VarChar, 50, "Work"), 
													   new SqlParameter("@Fax", SqlDbType.VarChar, 50, "Fax"), 
													   new SqlParameter("@Mobile", SqlDbType.VarChar, 50, "Mobile"), 
													   new SqlParameter("@Address1", SqlDbType.VarChar, 50, "Address1"), 
													   new SqlParameter("@Address2", SqlDbType.VarChar, 50, "Address2"), 
													   new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, "PostalCode"), 
													   new SqlParameter("@City", SqlDbType.VarChar, 50, "City"), 
													   new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, "MunicipalityCode"), 
													   new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, "AddressDiffer"), 
													   new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),  
													   new SqlParameter("@Sex", SqlDbType.TinyInt, 1, "Sex"), 
													   new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"), 
													   new SqlParameter("@Email", SqlDbType.VarChar, 50, "Email"), 
													   new SqlParameter("@AccountType", SqlDbType.SmallInt, 2, "AccountType"), 
													   new SqlParameter("@AccountNumber", SqlDbType.VarChar, 20, "AccountNumber"),
													   new SqlParameter("@ReminderFee", SqlDbType.Decimal, 5, "ReminderFee"), 
													   new SqlParameter("@DaysToDue", SqlDbType.SmallInt, 2, "DaysToDue"), 
													   new SqlParameter("@DaysDueToReminder1", SqlDbType.SmallInt, 2, "DaysDueToReminder1"), 
													   new SqlParameter("@DaysDueToReminder2", SqlDbType.SmallInt, 2, "DaysDueToReminder2"), 
													   new SqlParameter("@DaysToDeptRecovery", SqlDbType.SmallInt, 2, "DaysToDeptRecovery"), 
													   new SqlParameter("@MinInterestFee", SqlDbType.Decimal, 5, "MinInterestFee"), 
													   new SqlParameter("@DaysBeforeInterest", SqlDbType.SmallInt, 2, "DaysBeforeInterest"), 
													   new SqlParameter("@DeptRecoveryFee", SqlDbType.Decimal, 5, "DeptRecoveryFee"), 
													   new SqlParameter("@InvoiceFee", SqlDbType.Decimal, 5, "InvoiceFee"), 
													   new SqlParameter("@PatDealsWithDentInc", SqlDbType.Bit, 1, "PatDealsWithDentInc"), 
													   new SqlParameter("@InterestRate", SqlDbType.Decimal, 5, "InterestRate"), 
													   new SqlParameter("@DaysReminder", SqlDbType.SmallInt, 2, "DaysReminder"), 
													   new SqlParameter("@ReminderFee2", SqlDbType.Decimal, 5, "ReminderFee2"), 
													   new SqlParameter("@MinLoss", SqlDbType.Decimal, 5, "MinLoss"), 
													   new SqlParameter("@AdmFee", SqlDbType.Bit, 1, "AdmFee"), 
													   new SqlParameter("@AbsenteeFee", SqlDbType.Decimal, 5, "AbsenteeFee"), 
													   new SqlParameter("@CostCenter", SqlDbType.VarChar, 20, "CostCenter"), 
													   new SqlParameter("@ExportInvoicesForAllBussines", SqlDbType.Bit, 1,  "ExportInvoicesForAllBussines"), 
													   new SqlParameter("@ExportFileType", SqlDbType.TinyInt, 1,  "ExportFileType"), 
													   new SqlParameter("@ExportFilePath", SqlDbType.NVarChar, 40000,  "ExportFilePath"), 
													   new SqlParameter("@ExportInvoiceStatus", SqlDbType.SmallInt, 2,  "ExportInvoiceStatus"), 
													   new SqlParameter("@PatDoNotDealWithHygInc", SqlDbType.Bit, 1,  "PatDoNotDealWithHygInc"), 
													   new SqlParameter("@UseAdminFee", SqlDbType.Bit, 1,  "UseAdminFee"), 
													   new SqlParameter("@StandardAdminFee", SqlDbType.Decimal, 5,  "StandardAdminFee"), 
													   new SqlParameter("@ExportInvoiceDate", SqlDbType.DateTime, 8,  "ExportInvoiceDate"), 
													   new SqlParameter("@RollbackFeesForCredicare", SqlDbType.Bit, 1,  "RollbackFeesForCredicare"), 
													   new SqlParameter("@AutogenHygien", SqlDbType.Bit, 1,  "AutogenHygien"), 
													   new SqlParameter("@AutogenAmount", SqlDbType.Decimal, 9,  "AutogenAmount"), 
													   new SqlParameter("@AutogenProductNo", SqlDbType.SmallInt, 2,  "AutogenProductNo"), 
													   new SqlParameter("@PaymentRejectDate", SqlDbType.SmallDateTime, 8,  ParameterDirection.Input, true,  ((System.Byte)(10)),  ((System.Byte)(0)), "PaymentRejectDate", DataRowVersion.Current, ""), 
													   new SqlParameter("@PaymentReject", SqlDbType.Bit, 1,  "PaymentReject")
												};
			// DeleteString is emptied so a DeleteEnterprise name left by DeleteEnterpriseToSource
			// does not apply to this save. deleteParams itself is left as it was.
			InsertString = "InsertEnterprise";
			UpdateString = "UpdateEnterprise";
			DeleteString = "";
			SourceTable = "Enterprise";
			CmdType = CommandType.StoredProcedure;
			// The row-source values are passed in the same order as in DeleteEnterpriseToSource,
			// so both save paths give SaveData the same settings.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;

		}
		#endregion


	}
}
