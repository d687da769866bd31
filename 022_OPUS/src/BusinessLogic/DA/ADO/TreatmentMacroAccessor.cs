/*
 * Reads and saves the link rows that tie a treatment macro to single treatments and to treatment
 * lists. The two save methods each load the inherited command fields (parameter arrays, SQL text,
 * source table and command type) and then call SaveData. Those fields are shared state, so every
 * save must set them before that call. The read methods build SQL text with the GUID inlined and
 * pass it to DatabaseFactory. The login info given at construction is stored on the base class.
 */
using System;
using System.Data.SqlClient;
using System.Data;
using OPUS.DataAccess.Main;
using System.Text;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.DA.ADO
{
	internal class TreatmentMacroAccessor : MainModifier
	{
		internal TreatmentMacroAccessor(OPUS.General.LoginInfo logininfo) 
		{
			LoginInfo = logininfo;
		}

		/// <summary>
		/// Saves the added, deleted and changed rows of the first table in dsToUpdate to
		/// lnkTreatmentMakroTreatment, then returns the same DataSet.
		/// </summary>
		internal DataSet UpdateMacroTreatment(DataSet dsToUpdate)
		{
			// The sourceColumn argument on each parameter lets the adapter take the value from the
			// row column of the same name.
			insertParams = new SqlParameter[4];
			insertParams[0] = new SqlParameter("@TreatmentMakro_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentMakro_GUID");
			insertParams[1] = new SqlParameter("@Treatment_GUID", SqlDbType.UniqueIdentifier, 0, "Treatment_GUID");
			insertParams[2] = new SqlParameter("@Priority", SqlDbType.Int, 9, "Priority");
			// Number is VarChar(2) and nullable; the "" value is replaced by the row's Current
			// value when the command runs.
			insertParams[3] = new SqlParameter("@Number", SqlDbType.VarChar, 2, ParameterDirection.Input, true, 0, 0, "Number", DataRowVersion.Current, "");


			deleteParams = new SqlParameter[1];
			deleteParams[0] = new SqlParameter("@lnkTreatmentMakroTreatmentGUID", SqlDbType.UniqueIdentifier, 0, "lnkTreatmentMakroTreatmentGUID");

			updateParams = new SqlParameter[2];
			updateParams[0] = new SqlParameter("@Number", SqlDbType.VarChar, 2, ParameterDirection.Input, true, 0, 0, "Number", DataRowVersion.Current, "");
			updateParams[1] = new SqlParameter("@lnkTreatmentMakroTreatmentGUID", SqlDbType.UniqueIdentifier, 0, "lnkTreatmentMakroTreatmentGUID");

			// OUTPUT returns the key the database generated for the inserted row as a one-row
			// result; with FirstReturnedRecord, an ADO.NET adapter copies that value into the
			// row's matching column.
			InsertString = "INSERT INTO lnkTreatmentMakroTreatment (TreatmentMakro_GUID,Treatment_GUID, Priority, Number) OUTPUT inserted.lnkTreatmentMakroTreatmentGUID  VALUES (@TreatmentMakro_GUID, @Treatment_GUID,  @Priority, @Number) ";
			DeleteString = "DELETE FROM lnkTreatmentMakroTreatment WHERE lnkTreatmentMakroTreatmentGUID = @lnkTreatmentMakroTreatmentGUID ";
			// Only Number is changed; the macro, treatment and priority stay as they were
			// inserted.
			UpdateString = "UPDATE lnkTreatmentMakroTreatment SET Number = @Number WHERE lnkTreatmentMakroTreatmentGUID = @lnkTreatmentMakroTreatmentGUID ";
			// Only the first table is saved, and a DataSet with no tables throws here.
			SourceTable = dsToUpdate.Tables[0].TableName;
			CmdType = CommandType.Text;
			SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			// Marks every remaining row Unchanged and drops deleted rows, so saving the same
			// DataSet again sends nothing.
			dsToUpdate.AcceptChanges();
			return dsToUpdate;
		}

		/// <summary>
		/// Follows the same flow as UpdateMacroTreatment, for links between a macro and treatment
		/// lists; these rows have no key column of their own.
		/// </summary>
		internal DataSet UpdateMacroTreatmentList(DataSet dsToUpdate)
		{
			insertParams = new SqlParameter[4];
			insertParams[0] = new SqlParameter("@TreatmentList_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentList_GUID");
			insertParams[1] = new SqlParameter("@TreatmentMakro_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentMakro_GUID");
			insertParams[2] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, "TreatmentCode_ID");
            insertParams[3] = new SqlParameter("@Priority", SqlDbType.Int, 9, "Priority");

			updateParams = new SqlParameter[4];
			updateParams[0] = new SqlParameter("@TreatmentList_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentList_GUID");
			updateParams[1] = new SqlParameter("@TreatmentMakro_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentMakro_GUID");
            updateParams[2] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, "TreatmentCode_ID");
			updateParams[3] = new SqlParameter("@Priority", SqlDbType.Int, 9, "Priority");

			deleteParams = new SqlParameter[3];
			deleteParams[0] = new SqlParameter("@TreatmentList_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentList_GUID");
			deleteParams[1] = new SqlParameter("@TreatmentMakro_GUID", SqlDbType.UniqueIdentifier, 0, "TreatmentMakro_GUID");
			deleteParams[2] = new SqlParameter("@TreatmentCode_ID", SqlDbType.Int, 4, "TreatmentCode_ID");

            InsertString = "INSERT INTO lnkTreatmentMakroTreatmentList (TreatmentList_GUID,TreatmentMakro_GUID, TreatmentCode_ID, Priority) VALUES (@TreatmentList_GUID, @TreatmentMakro_GUID, @TreatmentCode_ID, @Priority) ";
            DeleteString = "DELETE FROM lnkTreatmentMakroTreatmentList WHERE TreatmentList_GUID = @TreatmentList_GUID AND TreatmentMakro_GUID = @TreatmentMakro_GUID AND TreatmentCode_ID = @TreatmentCode_ID ";
            // Rows are found by list and macro GUID alone, so TreatmentCode_ID can be rewritten
            // here; delete also matches on the code.
            UpdateString = "UPDATE lnkTreatmentMakroTreatmentList SET TreatmentCode_ID = @TreatmentCode_ID, Priority = @Priority WHERE TreatmentList_GUID = @TreatmentList_GUID AND TreatmentMakro_GUID = @TreatmentMakro_GUID";
			
            SourceTable = dsToUpdate.Tables[0].TableName;
			CmdType = CommandType.Text;
			SaveData(dsToUpdate, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			dsToUpdate.AcceptChanges();
			return dsToUpdate;
		}

		/// <summary>
		/// The LEFT OUTER JOIN keeps link rows whose treatment has no match, with nulls in the
		/// Treatment columns.
		/// </summary>
		internal DataSet GetTreatmentsByMacro(Guid treatmentMacroGUID)
		{
			StringBuilder qs = new StringBuilder();
			qs.Append("SELECT lnkTreatmentMakroTreatment.lnkTreatmentMakroTreatmentGUID, lnkTreatmentMakroTreatment.TreatmentMakro_GUID, lnkTreatmentMakroTreatment.Treatment_GUID, ");
			qs.Append("lnkTreatmentMakroTreatment.Priority, lnkTreatmentMakroTreatment.Number, Treatment.ICD10CODE,  Treatment.Name, Treatment.InternalCode, Treatment.Text, Treatment.DiagnosisCode, TreatmentCode_ID, Priority ");
			qs.Append("FROM lnkTreatmentMakroTreatment LEFT OUTER JOIN Treatment ");
			// Guid.ToString() gives the 36-character hyphenated form, which SQL Server converts
			// from the quoted literal.
			qs.Append("ON lnkTreatmentMakroTreatment.Treatment_GUID = Treatment.TreatmentGUID WHERE lnkTreatmentMakroTreatment.TreatmentMakro_GUID = '" + treatmentMacroGUID.ToString() + "' ");
			return DatabaseFactory.ExecuteDataSet(qs.ToString(), null, null, null, 30, CommandType.Text);
		}

		internal DataSet GetTreatmentListsByMacro(Guid treatmentMacroGUID)
		{
			// Adds each linked list's ListName; a list missing from TreatmentList yields a null
			// name.
			return DatabaseFactory.ExecuteDataSet(
				"SELECT   lnkTreatmentMakroTreatmentList.TreatmentList_GUID, lnkTreatmentMakroTreatmentList.TreatmentMakro_GUID, lnkTreatmentMakroTreatmentList.TreatmentCode_ID, lnkTreatmentMakroTreatmentList.Priority,  TreatmentList.ListName " +
				"                  FROM         lnkTreatmentMakroTreatmentList LEFT OUTER JOIN " +
				"                  TreatmentList ON lnkTreatmentMakroTreatmentList.TreatmentList_GUID = TreatmentList.TreatmentListGUID WHERE lnkTreatmentMakroTreatmentList.TreatmentMakro_GUID = '" + treatmentMacroGUID.ToString() + "' ",
				null, null, null, 30, CommandType.Text);
		}

		/// <summary>
		/// Finds the macros linked to one list under one treatment group, along with their
		/// priority.
		/// </summary>
		internal DataSet GetMacrosByTreatmentGroup(Guid treatmentListGuid, TreatmentGroupEnum treatmentGroup)
		{
            StringBuilder qs = new StringBuilder();
            qs.Append("SELECT TreatmentMakro_GUID, Priority ");
            qs.Append("FROM lnkTreatmentMakroTreatmentList ");
            qs.Append("WHERE TreatmentCode_ID = ");
            // The enum is written as its integer value so that it compares against
            // TreatmentCode_ID.
            qs.Append((int)treatmentGroup);
            qs.Append("AND TreatmentList_GUID = '");
            qs.Append(treatmentListGuid.ToString());
            qs.Append("'");

            return DatabaseFactory.ExecuteDataSet(qs.ToString(), null, null, null, 30, CommandType.Text); 


		}

		internal int GetTreatmentCodeIDTreatmentGUID(Guid treatmentMacroGUID)
		{
			// Looks the GUID up as a Treatment key and returns that row's TreatmentCode_ID as an
			// int.
			return DatabaseFactory.ExecuteScalarNoTrans("SELECT TreatmentCode_ID from treatment where TreatmentGUID = '" + treatmentMacroGUID.ToString() + "' ", null);
		}
	}
}
