/*
 * Writes guardian data back to the database in two ways. UpdateGuardianToSource and
 * DeleteGuardianToSource fill the inherited parameter arrays, set the command names, source table
 * and command type, and then hand a changed DataSet to the inherited SaveData, naming the
 * InsertGuardian, UpdateGuardian or DeleteGuardian stored procedures. The other three methods
 * bypass the DataSet and send direct SQL through DatabaseFactory.ExecuteNonQuery. One edits a
 * patient–guardian link row, one deactivates an actor record, and one removes every link for a
 * patient. SourceTable Guardian is the same table name the fetcher maps its results to.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	public class GuardianModifier : OPUSModifier
	{
		public GuardianModifier()
		{
            
		}


		public virtual DataSet UpdateGuardianToSource(DataSet updatedDataSet)
		{
			// Insert Command With variable parameter values.

			insertParams = new SqlParameter[] {
				new SqlParameter("@Patient_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Patient_ID", DataRowVersion.Current, ""),
				new SqlParameter("@FirstName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "FirstName", DataRowVersion.Current, ""),
				new SqlParameter("@LastName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, ""),
				new SqlParameter("@Sex", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "Sex", DataRowVersion.Current, ""),
				new SqlParameter("@GuardianType", SqlDbType.Int, 1, ParameterDirection.Input, false, 10, 0, "GuardianType", DataRowVersion.Current, ""),
				new SqlParameter("@Home", SqlDbType.VarChar, 30, "Home"),
				new SqlParameter("@Work", SqlDbType.VarChar, 30, "Work"),
				new SqlParameter("@Fax", SqlDbType.VarChar, 30, "Fax"),
				new SqlParameter("@Mobile", SqlDbType.VarChar, 30, "Mobile"),
				new SqlParameter("@Address1", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Address1", DataRowVersion.Current, ""),
				new SqlParameter("@Address2", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Address2", DataRowVersion.Current, ""),
				new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, ParameterDirection.Input, false, 10, 0, "PostalCode", DataRowVersion.Current, ""),
				new SqlParameter("@City", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "City", DataRowVersion.Current, ""),
				new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, ParameterDirection.Input, false, 10, 0, "MunicipalityCode", DataRowVersion.Current, ""),
				new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "AddressDiffer", DataRowVersion.Current, ""),
				new SqlParameter("@Email", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Email", DataRowVersion.Current, ""),
				new SqlParameter("@CreationType", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "CreationType", DataRowVersion.Current, ""),
				new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName"),
				new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
				new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
				new SqlParameter("@Initials", SqlDbType.VarChar, 6, ParameterDirection.Input, false, 10, 0, "Initials", DataRowVersion.Current, ""),
				new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "BirthDate", DataRowVersion.Current, ""),
				new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),
				new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"),
				new SqlParameter("@Notes", SqlDbType.VarChar, 2000, ParameterDirection.Input, false, 10, 0, "Notes", DataRowVersion.Current, ""),
				new SqlParameter("@GuardianAccess", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "GuardianAccess", DataRowVersion.Current, ""),
				new SqlParameter("@HasBeenSet", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasBeenSet", DataRowVersion.Current, ""),
				new SqlParameter("@ParentalResponsibility", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "ParentalResponsibility", DataRowVersion.Current, ""),
				new SqlParameter("@ParentRole", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "ParentRole", DataRowVersion.Current, ""),
				new SqlParameter("@HasDNumber", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasDNumber", DataRowVersion.Current, ""),
				new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasTestNumber", DataRowVersion.Current, ""),
				new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasTestNumber65", DataRowVersion.Current, "")
			};

			// Update Command with variable parameter values.

			updateParams = new SqlParameter[] {
				new SqlParameter("@GuardianID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, ""),
				new SqlParameter("@FirstName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "FirstName", DataRowVersion.Current, ""),
				new SqlParameter("@LastName", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "LastName", DataRowVersion.Current, ""),
				new SqlParameter("@Sex", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "Sex", DataRowVersion.Current, ""),
				new SqlParameter("@GuardianType", SqlDbType.Int, 1, ParameterDirection.Input, false, 10, 0, "GuardianType", DataRowVersion.Current, ""),
				new SqlParameter("@Home", SqlDbType.VarChar, 30, "Home"),
				new SqlParameter("@Work", SqlDbType.VarChar, 30, "Work"),
				new SqlParameter("@Fax", SqlDbType.VarChar, 30, "Fax"),
				new SqlParameter("@Mobile", SqlDbType.VarChar, 30, "Mobile"),
				new SqlParameter("@Address1", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Address1", DataRowVersion.Current, ""),
				new SqlParameter("@Address2", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Address2", DataRowVersion.Current, ""),
				new SqlParameter("@PostalCode", SqlDbType.VarChar, 10, ParameterDirection.Input, false, 10, 0, "PostalCode", DataRowVersion.Current, ""),
				new SqlParameter("@City", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "City", DataRowVersion.Current, ""),
				new SqlParameter("@MunicipalityCode", SqlDbType.VarChar, 4, ParameterDirection.Input, false, 10, 0, "MunicipalityCode", DataRowVersion.Current, ""),
				new SqlParameter("@AddressDiffer", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "AddressDiffer", DataRowVersion.Current, ""),
				new SqlParameter("@Email", SqlDbType.VarChar, 50, ParameterDirection.Input, false, 10, 0, "Email", DataRowVersion.Current, ""),
				new SqlParameter("@CompanyName", SqlDbType.VarChar, 50, "CompanyName"),
				new SqlParameter("@OrgNo", SqlDbType.VarChar, 50, "OrgNo"),
				new SqlParameter("@Title", SqlDbType.VarChar, 20, ParameterDirection.Input, false, 10, 0, "Title", DataRowVersion.Current, ""),
				new SqlParameter("@Initials", SqlDbType.VarChar, 6, ParameterDirection.Input, false, 10, 0, "Initials", DataRowVersion.Current, ""),
				new SqlParameter("@BirthDate", SqlDbType.SmallDateTime, 8, ParameterDirection.Input, false, 10, 0, "BirthDate", DataRowVersion.Current, ""),
				new SqlParameter("@PersonalNo", SqlDbType.VarChar, 40, "PersonalNo"),
				new SqlParameter("@Profession", SqlDbType.VarChar, 50, "Profession"),
				new SqlParameter("@Notes", SqlDbType.VarChar, 2000, ParameterDirection.Input, false, 10, 0, "Notes", DataRowVersion.Current, ""),
				new SqlParameter("@PatientID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Patient_ID", DataRowVersion.Current, ""),
				new SqlParameter("@GuardianAccess", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "GuardianAccess", DataRowVersion.Current, ""),
				new SqlParameter("@HasBeenSet", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasBeenSet", DataRowVersion.Current, ""),
				new SqlParameter("@GuardianSMS", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "GuardianSMS", DataRowVersion.Current, ""),
				new SqlParameter("@ParentalResponsibility", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "ParentalResponsibility", DataRowVersion.Current, ""),
				new SqlParameter("@ParentRole", SqlDbType.TinyInt, 1, ParameterDirection.Input, false, 10, 0, "ParentRole", DataRowVersion.Current, ""),
				new SqlParameter("@HasDNumber", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasDNumber", DataRowVersion.Current, ""),
				new SqlParameter("@HasTestNumber", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasTestNumber", DataRowVersion.Current, ""),
				new SqlParameter("@HasTestNumber65", SqlDbType.Bit, 1, ParameterDirection.Input, false, 10, 0, "HasTestNumber65", DataRowVersion.Current, "")
			};

			// These properties are assigned here, just before SaveData, because
			// DeleteGuardianToSource sets the same inherited properties to other values on this
			// instance.
			InsertString = "InsertGuardian";
			UpdateString = "UpdateGuardian";
			DeleteString = "";
			SourceTable = "Guardian";
			CmdType = CommandType.StoredProcedure;

			// The call passes FirstReturnedRecord twice and None once. With FirstReturnedRecord,
			// ADO.NET copies the first row a command returns back into the DataRow it ran for, so
			// values the procedure produces can reach the caller's DataSet.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			// The caller gets back the same DataSet object it passed in, now carrying whatever the
			// save wrote back into its rows.
			return updatedDataSet;
		}

        public virtual int UpdateParentalResponsibilityAndRole(int patientID, int guardianID, bool parentalResponsibility, int? parentRole)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ParentalResponsibility", parentalResponsibility));
            // The type is given explicitly because the value may be DBNull, from which no SQL type
            // can be inferred. The object cast lets ?? join an int? with DBNull.
            parameters.Add(new SqlParameter("@ParentRole", System.Data.SqlDbType.TinyInt) { Value = parentRole ?? (object)DBNull.Value });
            parameters.Add(new SqlParameter("@PatientID", patientID));
            parameters.Add(new SqlParameter("@GuardianID", guardianID));

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(
                @"UPDATE lnkPatientGuardian 
                  SET ParentalResponsibility = @ParentalResponsibility, ParentRole = ISNULL(@ParentRole, ParentRole) 
                  WHERE Patient_ID = @PatientID AND Guardian_ID = @GuardianID", null, parameters);
        }

        /// <summary>
        /// Deactivates rather than deletes: the MainActor row stays but gets Active = 0, and
        /// RevDate is stamped with the database server's clock through GETDATE(), not the client's.
        /// Link rows in lnkPatientGuardian are left as they are. An unknown ID matches no row.
        /// </summary>
        public virtual int SetGuardianInactive(int guardianID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@ActorID", guardianID));

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(
                @"UPDATE MainActor SET Active = 0, RevDate = GETDATE() WHERE ActorID = @ActorID", null, parameters);
        }

        /// <summary>
        /// Removes every guardian link of the patient in one statement, whatever the guardian. The
        /// guardians' MainActor rows are not touched, so they remain as actors without this link. A
        /// patient with no links matches no rows.
        /// </summary>
        public virtual int DeleteGuardians(int patientID)
        {
            List<SqlParameter> parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("@PatientID", patientID));

            return OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(
                @"DELETE FROM lnkPatientGuardian WHERE Patient_ID = @PatientID", null, parameters);
        }
        



		/// <summary>
		/// Only DeleteString names a procedure here, and only deleteParams is filled. The insert
		/// and update parameter arrays keep whatever values they already have.
		/// </summary>
		public virtual DataSet DeleteGuardianToSource(DataSet updatedDataSet)
		{
			// Delete Command with variable parameter values.
			deleteParams = new SqlParameter[2];
			// Both delete parameters read the row's Current version, which is the version ADO.NET
			// still holds for a row marked Deleted.
			deleteParams[0] = new SqlParameter("@ActorID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "ActorID", DataRowVersion.Current, "");
			// Size 8 matches an eight-byte binary value held in the row's TS_MainActor column,
			// which DeleteGuardian receives alongside the ID.
			deleteParams[1] = new SqlParameter("@TS_MainActor", SqlDbType.VarBinary, 8, ParameterDirection.Input, false, 10, 0, "TS_MainActor", DataRowVersion.Current, "");			

			InsertString = "";
			UpdateString = "";
			DeleteString = "DeleteGuardian";
			SourceTable = "Guardian";
			CmdType = CommandType.StoredProcedure;

			// The arguments are the same as in UpdateGuardianToSource, so returned-record handling
			// is unchanged between save and delete.
			SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return updatedDataSet;
		}
	}
}
