/*
 * Saves dental health declarations and their related lookup and child tables to SQL Server by
 * setting up the command state inherited from OPUSModifier and then handing off to SaveData. Every
 * public method follows the same order: fill insertParams, updateParams or deleteParams, set the
 * command strings, SourceTable and CmdType, and only then call SaveData, which reads those fields.
 * The DataSet methods name stored procedures and bind each parameter to a DataRow column through
 * its source column name. The scalar methods send inline T-SQL with their values bound directly.
 * All of this lives in shared instance fields, so each call overwrites the previous setup, and any
 * field a method does not assign keeps the value left by the earlier call on the same instance.
 */
namespace OPUS.DataAccess.Dental.Health
{
    /// <summary>
    /// Covers writes to the Health, HealthField, HealthProp, Medicament, UseOfMedicament and
    /// PatientActor tables. It holds no state of its own beyond the inherited fields, which each
    /// method sets right before saving.
    /// </summary>
    public class HealthModifier : OPUS.DataAccess.General.OPUSModifier
    {
       public HealthModifier()
		{
        }

        /// <summary>
        /// Saves the Health rows of updatedDataSet through the InsertHealth and UpdateHealth
        /// procedures and returns the same DataSet object. The two FirstReturnedRecord arguments
        /// let the first record returned by a procedure be copied back into its DataRow, so values
        /// produced on the server can reach the caller. The third argument, None, maps nothing
        /// back.
        /// </summary>
        public System.Data.DataSet Update(System.Data.DataSet updatedDataSet)
		{
			// The array lengths must equal the number of slots filled below: 19 for insert and 23
			// for update. Adding a parameter without growing the array throws
			// IndexOutOfRangeException, and a slot left unfilled stays null.
			insertParams = new System.Data.SqlClient.SqlParameter[19];
			updateParams = new System.Data.SqlClient.SqlParameter[23];

			// Each parameter names a Health column as its source column with
			// DataRowVersion.Current, so the adapter copies that column's current value from every
			// row it saves. The final argument is only an initial value, which this binding
			// replaces. The insert set has no HealthID, TS_Health, Invalid or InvalidationReason;
			// those appear only in the update set.
			insertParams[0] = new System.Data.SqlClient.SqlParameter("@Patient_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Patient_ID", System.Data.DataRowVersion.Current, "");
			insertParams[1] = new System.Data.SqlClient.SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Employee_ID", System.Data.DataRowVersion.Current, "");
			insertParams[2] = new System.Data.SqlClient.SqlParameter("@User_ID", System.Data.SqlDbType.Int, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "User_ID", System.Data.DataRowVersion.Current, "");
			insertParams[3] = new System.Data.SqlClient.SqlParameter("@RegDate", System.Data.SqlDbType.SmallDateTime, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "RegDate", System.Data.DataRowVersion.Current, "");
			insertParams[4] = new System.Data.SqlClient.SqlParameter("@SignEmployee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "SignEmployee_ID", System.Data.DataRowVersion.Current, "");
			insertParams[5] = new System.Data.SqlClient.SqlParameter("@SignDate", System.Data.SqlDbType.SmallDateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "SignDate", System.Data.DataRowVersion.Current, "");
			insertParams[6] = new System.Data.SqlClient.SqlParameter("@MedicalTreatment", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "MedicalTreatment", System.Data.DataRowVersion.Current, "");
			insertParams[7] = new System.Data.SqlClient.SqlParameter("@MTNotes", System.Data.SqlDbType.VarChar, 400, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "MTNotes", System.Data.DataRowVersion.Current, "");
			insertParams[8] = new System.Data.SqlClient.SqlParameter("@StateOfHealth", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "StateOfHealth", System.Data.DataRowVersion.Current, "");
			insertParams[9] = new System.Data.SqlClient.SqlParameter("@Cave", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Cave", System.Data.DataRowVersion.Current, "");
			insertParams[10] = new System.Data.SqlClient.SqlParameter("@UseOfMedication", System.Data.SqlDbType.VarChar, 500, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "UseOfMedication", System.Data.DataRowVersion.Current, "");
			insertParams[11] = new System.Data.SqlClient.SqlParameter("@Pregnant", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Pregnant", System.Data.DataRowVersion.Current, "");
			insertParams[12] = new System.Data.SqlClient.SqlParameter("@LastTreatment", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "LastTreatment", System.Data.DataRowVersion.Current, "");
			insertParams[13] = new System.Data.SqlClient.SqlParameter("@VisitCause", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "VisitCause", System.Data.DataRowVersion.Current, "");
			insertParams[14] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Notes", System.Data.DataRowVersion.Current, "");
            insertParams[15] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 2000, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Locked", System.Data.DataRowVersion.Current, System.DBNull.Value);
            // Plain 0 here converts implicitly to the byte precision and scale arguments, with the
            // same effect as the casts written on the other lines.
            insertParams[16] = new System.Data.SqlClient.SqlParameter("@GeneralPractitionerName", System.Data.SqlDbType.VarChar, 25, System.Data.ParameterDirection.Input, true, 0, 0, "GeneralPractitionerName", System.Data.DataRowVersion.Current, "");
            insertParams[17] = new System.Data.SqlClient.SqlParameter("@GeneralPractitionerHPR", System.Data.SqlDbType.Int, 7, System.Data.ParameterDirection.Input, true, 0, 0, "GeneralPractitionerHPR", System.Data.DataRowVersion.Current, "");
            insertParams[18] = new System.Data.SqlClient.SqlParameter("@ExternalCaveDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ExternalCaveDate", System.Data.DataRowVersion.Current, System.DBNull.Value);



			// SqlClient passes stored procedure parameters by name, so each name must match an
			// UpdateHealth parameter exactly. The update set begins with the key HealthID and the
			// TS_Health value, then repeats the insert columns and adds Invalid and
			// InvalidationReason.
			updateParams[0] = new System.Data.SqlClient.SqlParameter("@HealthID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthID", System.Data.DataRowVersion.Current, "");
			// This shorter constructor sets only the type, size and source column. The parameter
			// is still bound to the row's TS_Health value, using the default Current version.
			updateParams[1] = new System.Data.SqlClient.SqlParameter("@TS_Health", System.Data.SqlDbType.VarBinary, 8, "TS_Health");
			updateParams[2] = new System.Data.SqlClient.SqlParameter("@Patient_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Patient_ID", System.Data.DataRowVersion.Current, null);
			updateParams[3] = new System.Data.SqlClient.SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Employee_ID", System.Data.DataRowVersion.Current, null);
			updateParams[4] = new System.Data.SqlClient.SqlParameter("@User_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "User_ID", System.Data.DataRowVersion.Current, null);
			updateParams[5] = new System.Data.SqlClient.SqlParameter("@RegDate", System.Data.SqlDbType.SmallDateTime, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "RegDate", System.Data.DataRowVersion.Current, null);
			updateParams[6] = new System.Data.SqlClient.SqlParameter("@SignEmployee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "SignEmployee_ID", System.Data.DataRowVersion.Current, null);
			updateParams[7] = new System.Data.SqlClient.SqlParameter("@SignDate", System.Data.SqlDbType.SmallDateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "SignDate", System.Data.DataRowVersion.Current, null);
			updateParams[8] = new System.Data.SqlClient.SqlParameter("@MedicalTreatment", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "MedicalTreatment", System.Data.DataRowVersion.Current, null);
			updateParams[9] = new System.Data.SqlClient.SqlParameter("@MTNotes", System.Data.SqlDbType.VarChar, 400, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "MTNotes", System.Data.DataRowVersion.Current, null);
			updateParams[10] = new System.Data.SqlClient.SqlParameter("@StateOfHealth", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, true, ((System.Byte)(3)), ((System.Byte)(0)), "StateOfHealth", System.Data.DataRowVersion.Current, null);
			updateParams[11] = new System.Data.SqlClient.SqlParameter("@Cave", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Cave", System.Data.DataRowVersion.Current, null);
			updateParams[12] = new System.Data.SqlClient.SqlParameter("@UseOfMedication", System.Data.SqlDbType.VarChar, 500, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "UseOfMedication", System.Data.DataRowVersion.Current, null);
			updateParams[13] = new System.Data.SqlClient.SqlParameter("@Pregnant", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Pregnant", System.Data.DataRowVersion.Current, null);
			updateParams[14] = new System.Data.SqlClient.SqlParameter("@LastTreatment", System.Data.SqlDbType.VarChar, 15, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "LastTreatment", System.Data.DataRowVersion.Current, null);
			updateParams[15] = new System.Data.SqlClient.SqlParameter("@VisitCause", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "VisitCause", System.Data.DataRowVersion.Current, null);
			updateParams[16] = new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 2000, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Notes", System.Data.DataRowVersion.Current, "");
			// Invalid and InvalidationReason are bound from the row like every other column, so
			// UpdateHealth receives whatever the DataTable holds for them. DeleteHealth(int, int,
			// string) instead sets Invalid directly in SQL.
			updateParams[17] = new System.Data.SqlClient.SqlParameter("@Invalid", System.Data.SqlDbType.Bit, 2000, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Invalid", System.Data.DataRowVersion.Current, System.DBNull.Value);
            updateParams[18] = new System.Data.SqlClient.SqlParameter("@InvalidationReason", System.Data.SqlDbType.VarChar, 200, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "InvalidationReason", System.Data.DataRowVersion.Current, System.DBNull.Value);
            updateParams[19] = new System.Data.SqlClient.SqlParameter("@Locked", System.Data.SqlDbType.Bit, 2000, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Locked", System.Data.DataRowVersion.Current, System.DBNull.Value);
            updateParams[20] = new System.Data.SqlClient.SqlParameter("@GeneralPractitionerName", System.Data.SqlDbType.VarChar, 25, System.Data.ParameterDirection.Input, true, 0, 0, "GeneralPractitionerName", System.Data.DataRowVersion.Current, "");
            updateParams[21] = new System.Data.SqlClient.SqlParameter("@GeneralPractitionerHPR", System.Data.SqlDbType.Int, 7, System.Data.ParameterDirection.Input, true, 0, 0, "GeneralPractitionerHPR", System.Data.DataRowVersion.Current, "");
            updateParams[22] = new System.Data.SqlClient.SqlParameter("@ExternalCaveDate", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ExternalCaveDate", System.Data.DataRowVersion.Current, System.DBNull.Value);

			// These are procedure names rather than SQL text, which matches the StoredProcedure
			// command type set below. DeleteString is emptied so that no procedure name from an
			// earlier call on this instance remains.
			this.InsertString = "InsertHealth";
			this.UpdateString = "UpdateHealth";
			this.DeleteString = "";
			this.SourceTable = "Health";

			this.CmdType = System.Data.CommandType.StoredProcedure;
			
            // This call must come after every field above is assigned, because SaveData reads its
            // whole command setup from them.
            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			
			return updatedDataSet;
		}

		/// <summary>
		/// Saves HealthField rows through InsertHealthField and UpdateHealthField and returns the
		/// same DataSet. Every parameter except HealthFieldID uses the four-argument constructor,
		/// so each is bound to the column of the same name with the Current version. The insert set
		/// has no HealthFieldID or TS_HealthField; the update set places both ahead of the shared
		/// columns.
		/// </summary>
		public System.Data.DataSet UpdateHealthField(System.Data.DataSet updatedDataSet)
		{
            insertParams = new System.Data.SqlClient.SqlParameter[]{
new System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.TinyInt, 1, "Priority"), 
new System.Data.SqlClient.SqlParameter("@FieldName", System.Data.SqlDbType.NVarChar, 300, "FieldName"), 
new System.Data.SqlClient.SqlParameter("@FieldNameEnglish", System.Data.SqlDbType.NVarChar, 300, "FieldNameEnglish"), 
new System.Data.SqlClient.SqlParameter("@GenCave", System.Data.SqlDbType.Bit, 1, "GenCave"), 
new System.Data.SqlClient.SqlParameter("@Code", System.Data.SqlDbType.Int, 4, "Code"), 
new System.Data.SqlClient.SqlParameter("@IsStandard", System.Data.SqlDbType.Bit, 1, "IsStandard"), 
new System.Data.SqlClient.SqlParameter("@HealthFieldType", System.Data.SqlDbType.TinyInt, 1, "HealthFieldType"), 
new System.Data.SqlClient.SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, "InUse"), 
new System.Data.SqlClient.SqlParameter("@CreationDate", System.Data.SqlDbType.SmallDateTime, 4, "CreationDate")
};

			this.updateParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthFieldID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthFieldID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@TS_HealthField", System.Data.SqlDbType.VarBinary, 8, "TS_HealthField"), 
new System.Data.SqlClient.SqlParameter("@Priority", System.Data.SqlDbType.TinyInt, 1, "Priority"), 
new System.Data.SqlClient.SqlParameter("@FieldName", System.Data.SqlDbType.NVarChar, 300, "FieldName"), 
new System.Data.SqlClient.SqlParameter("@FieldNameEnglish", System.Data.SqlDbType.NVarChar, 300, "FieldNameEnglish"), 
new System.Data.SqlClient.SqlParameter("@GenCave", System.Data.SqlDbType.Bit, 1, "GenCave"), 
new System.Data.SqlClient.SqlParameter("@Code", System.Data.SqlDbType.Int, 4, "Code"), 
new System.Data.SqlClient.SqlParameter("@IsStandard", System.Data.SqlDbType.Bit, 1, "IsStandard"), 
new System.Data.SqlClient.SqlParameter("@HealthFieldType", System.Data.SqlDbType.TinyInt, 1, "HealthFieldType"), 
new System.Data.SqlClient.SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, "InUse"), 
new System.Data.SqlClient.SqlParameter("@CreationDate", System.Data.SqlDbType.SmallDateTime, 4, "CreationDate")
};

			this.InsertString = "InsertHealthField";
			this.UpdateString = "UpdateHealthField";
			this.DeleteString = "";
			this.SourceTable = "HealthField";
			this.CmdType = System.Data.CommandType.StoredProcedure;
			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}	

		/// <summary>
		/// Saves HealthProp rows, which link a Health declaration (Health_ID) to a HealthField
		/// (HealthField_ID) and carry a bit PropValue, a small integer PropCode and a PropNB
		/// string. It is the only DataSet method here that also clears SelectString.
		/// </summary>
		public System.Data.DataSet UpdateHealthProp(System.Data.DataSet updatedDataSet)
		{
			
			insertParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@Health_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Health_ID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@PropValue", System.Data.SqlDbType.Bit, 1, "PropValue"), 
new System.Data.SqlClient.SqlParameter("@PropCode", System.Data.SqlDbType.SmallInt, 2, "PropCode"), 
new System.Data.SqlClient.SqlParameter("@PropNB", System.Data.SqlDbType.VarChar, 0, "PropNB"), 
new System.Data.SqlClient.SqlParameter("@HealthField_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthField_ID", System.Data.DataRowVersion.Current, "")};
			
			// As in the other update sets, the key HealthPropID and the TS_HealthProp value come
			// first and appear only in the update set.
			updateParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthPropID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthPropID", System.Data.DataRowVersion.Current, null), 
new System.Data.SqlClient.SqlParameter("@TS_HealthProp", System.Data.SqlDbType.VarBinary, 8, "TS_HealthProp"), 
new System.Data.SqlClient.SqlParameter("@Health_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Health_ID", System.Data.DataRowVersion.Current, null), 
new System.Data.SqlClient.SqlParameter("@PropValue", System.Data.SqlDbType.Bit, 1, "PropValue"), 
new System.Data.SqlClient.SqlParameter("@PropCode", System.Data.SqlDbType.SmallInt, 2, "PropCode"), 
new System.Data.SqlClient.SqlParameter("@PropNB", System.Data.SqlDbType.VarChar, 0, "PropNB"), 
new System.Data.SqlClient.SqlParameter("@HealthField_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthField_ID", System.Data.DataRowVersion.Current, null)};

			this.InsertString = "InsertHealthProp";
			this.UpdateString = "UpdateHealthProp";
			this.SelectString = "";
			this.DeleteString = "";
			this.SourceTable = "HealthProp";
			this.CmdType = System.Data.CommandType.StoredProcedure;
			
            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}

		/// <summary>
		/// Saves rows of the Medicament table, a name of up to 150 characters plus an Active flag,
		/// through InsertMedicament and UpdateMedicament. Unlike Health, HealthField and
		/// HealthProp, no TS_ value is passed here, and both columns are declared not nullable.
		/// </summary>
		public System.Data.DataSet UpdateMedicament(System.Data.DataSet updatedDataSet)
		{
			
			insertParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@MedicamentName", System.Data.SqlDbType.NVarChar, 150, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "MedicamentName", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Active", System.Data.DataRowVersion.Current, null)};
			
			updateParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@MedicamentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MedicamentID", System.Data.DataRowVersion.Current, null), 
new System.Data.SqlClient.SqlParameter("@MedicamentName", System.Data.SqlDbType.NVarChar, 150, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "MedicamentName", System.Data.DataRowVersion.Current, null), 
new System.Data.SqlClient.SqlParameter("@Active", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Active", System.Data.DataRowVersion.Current, null)};

			this.InsertString = "InsertMedicament";
			this.UpdateString = "UpdateMedicament";
			this.DeleteString = "";
			this.SourceTable = "Medicament";
			this.CmdType = System.Data.CommandType.StoredProcedure;

            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}


		/// <summary>
		/// Saves UseOfMedicament rows, which tie a medicament (Medicament_ID) to a declaration
		/// (Health_ID) with a Notes text of at most 20 characters. On update only Notes is sent,
		/// beside the UseOfMedicamentID key, so changes to Health_ID or Medicament_ID in an
		/// existing row do not reach the server.
		/// </summary>
		public System.Data.DataSet UpdateMedicamentList(System.Data.DataSet updatedDataSet)
		{
		
			insertParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@Health_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Health_ID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@Medicament_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Medicament_ID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 20, "Notes")};
			
			updateParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@UseOfMedicamentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "UseOfMedicamentID", System.Data.DataRowVersion.Current, null), 
new System.Data.SqlClient.SqlParameter("@Notes", System.Data.SqlDbType.VarChar, 20, "Notes")};

			this.InsertString = "InsertUseOfMedicament";
			this.UpdateString = "UpdateUseOfMedicament";
			this.DeleteString = "";
			this.SourceTable = "UseOfMedicament";
            this.CmdType = System.Data.CommandType.StoredProcedure;

            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}
				

		/// <summary>
		/// Update the "NBHealth" field in the "PatientActor" table
		/// </summary>
		public void UpdateNBHealth(int patientID)
		{
			// Stores on PatientActor whether the patient's latest valid declaration has Cave set.
			// The patient ID feeds a single parameter, @DentalActorID, which the script compares
			// with both Health.Patient_ID and PatientActor.ActorID.
			insertParams = new System.Data.SqlClient.SqlParameter[] { new System.Data.SqlClient.SqlParameter("@DentalActorID", patientID) };
			// The script takes Cave from the valid row (Invalid = 0) with the highest HealthID and
			// turns a missing result into 0 with ISNULL. It then updates PatientActor and inserts
			// a row only when @@ROWCOUNT shows that nothing was updated. Example: Health rows 7
			// (Invalid 0, Cave 1) and 9 (Invalid 1, Cave 0) give NBHealth 1, because row 9 is
			// skipped. With no valid rows the SELECT assigns nothing, so @NBHealth stays NULL and
			// is stored as 0.
			this.InsertString = "\r\nDECLARE @NBHealth bit;\r\n\r\n--Cave from the latest valid health declaration\r\nSELECT TOP(1) @NBHealth = Cave\r\nFROM Health\r\nWHERE Invalid = 0\r\nAND Patient_ID = @DentalActorID\r\nORDER BY HealthID DESC;\r\n\r\nSET @NBHealth = ISNULL(@NBHealth, 0);\r\n\r\nUPDATE PatientActor\r\nSET NBHealth = @NBHealth\r\nWHERE ActorID = @DentalActorID;\r\n\r\nIF @@ROWCOUNT = 0\r\n\u00A0\u00A0\u00A0\u00A0INSERT INTO PatientActor(ActorID, NBHealth)\r\n\u00A0\u00A0\u00A0\u00A0VALUES(@DentalActorID, @NBHealth);\r\n";
			this.UpdateString = "";
			this.DeleteString = "";
			this.SourceTable = "PatientActor";

			// CommandType is Text because InsertString holds a whole T-SQL batch rather than a
			// procedure name. This call uses the SaveData overload that takes no DataSet.
			this.CmdType = System.Data.CommandType.Text;
			SaveData();
		}

		/// <summary>
		/// Sets up deletion of UseOfMedicament rows through DeleteUseOfMedicament, keyed only by
		/// UseOfMedicamentID, and returns the same DataSet. InsertString and UpdateString are not
		/// assigned here, so they still hold whatever the previous call on this instance left.
		/// </summary>
		public System.Data.DataSet DeleteMedicamentList(System.Data.DataSet updatedDataSet)
		{
		
			deleteParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@UseOfMedicamentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "UseOfMedicamentID", System.Data.DataRowVersion.Current, "")};
			this.DeleteString = "DeleteUseOfMedicament";
			this.SourceTable = "UseOfMedicament";
			this.CmdType = System.Data.CommandType.StoredProcedure;

            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}


		/// <summary>
		/// Deletes Health rows through the DeleteHealth procedure, passing HealthID and the
		/// TS_Health value. The insert and update strings are emptied so that only the delete
		/// procedure is named. The method is virtual, so a derived modifier can replace it.
		/// DeleteHealth(int, int, string) below does not call it and only flags a row as invalid.
		/// </summary>
		public virtual System.Data.DataSet Delete(System.Data.DataSet updatedDataSet)
		{
			deleteParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@TS_Health", System.Data.SqlDbType.VarBinary, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_Health", System.Data.DataRowVersion.Current, "")};
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeleteHealth";
			this.SourceTable = "Health";
			
			this.CmdType = System.Data.CommandType.StoredProcedure;
			SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		
		}

		/// <summary>
		/// Deletes Medicament rows through DeleteMedicament using MedicamentID alone, with no TS_
		/// value, matching UpdateMedicament, which sends none either.
		/// </summary>
		public virtual System.Data.DataSet DeleteMedicament(System.Data.DataSet updatedDataSet)
		{
			deleteParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@MedicamentID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MedicamentID", System.Data.DataRowVersion.Current, "")};
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeleteMedicament";
			this.SourceTable = "Medicament";
			this.CmdType = System.Data.CommandType.StoredProcedure;

            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}

		/// <summary>
		/// Deletes HealthField rows through DeleteHealthField, passing HealthFieldID and
		/// TS_HealthField, the same pair that UpdateHealthField(DataSet) sends on update.
		/// </summary>
		public virtual System.Data.DataSet DeleteHealthField(System.Data.DataSet updatedDataSet)
		{
		
			deleteParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthFieldID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthFieldID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@TS_HealthField", System.Data.SqlDbType.VarBinary, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_HealthField", System.Data.DataRowVersion.Current, "")};
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeleteHealthField";
			this.SourceTable = "HealthField";
			this.CmdType = System.Data.CommandType.StoredProcedure;
			
            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}

		/// <summary>
		/// Deletes HealthProp rows through DeleteHealthProp, passing HealthPropID and
		/// TS_HealthProp, the same pair that UpdateHealthProp sends on update.
		/// </summary>
		public virtual System.Data.DataSet DeleteHealthProp(System.Data.DataSet updatedDataSet)
		{
			deleteParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthPropID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthPropID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@TS_HealthProp", System.Data.SqlDbType.VarBinary, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_HealthProp", System.Data.DataRowVersion.Current, "")};
			this.InsertString = "";
			this.UpdateString = "";
			this.DeleteString = "DeleteHealthProp";
			this.SourceTable = "HealthProp";
			this.CmdType = System.Data.CommandType.StoredProcedure;
			
            SaveData(updatedDataSet, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return updatedDataSet;
		}
		/// <summary>
		/// Inserts one HealthField row from plain values using inline parameterized SQL and returns
		/// SaveData's result unchanged. FieldNameEnglish is not part of this INSERT, although it is
		/// part of the InsertHealthField procedure's parameter set. CmdType, UpdateString and
		/// DeleteString are not assigned, so they keep the values from the previous call on this
		/// instance.
		/// </summary>
		public int InsertHealthFieldToSource(string FieldName, byte Priority, bool GenCave, int Code, bool IsStandard, bool InUse, string CreationDate, byte HealthFieldType)
		{
			// The three flags are sent as bytes 0 or 1, and SqlParameter infers TinyInt from a
			// byte value. The DataSet methods declare these same columns as Bit.
			byte GenCaveInt = 0;
			byte IsStandardInt = 0;
			byte InUseInt = 0;
			if (GenCave == true)
				GenCaveInt = 1;
			if (IsStandard == true)
				IsStandardInt = 1;
			if (InUse == true)
				InUseInt = 1;            
			// The statement is split across two strings and closed with the parenthesis added
			// below. Values are sent only as parameters and are never spliced into the text.
			string sql_1 = "INSERT INTO HealthField (FieldName, Priority, GenCave, Code, IsStandard, InUse, CreationDate, HealthFieldType) VALUES(";
            string sql_2 = "@FieldName,@Priority,@GenCave,@Code,@IsStandard,@InUse,@CreationDate,@HealthFieldType";
			// A null FieldName becomes an empty string, but a null CreationDate throws
			// NullReferenceException at ToString() before anything is sent. CreationDate stays a
			// string parameter, inferred as NVarChar, so the server must be able to convert its
			// format to the column's date type; the DataSet methods declare that column as
			// SmallDateTime.
			insertParams = new System.Data.SqlClient.SqlParameter[]{new System.Data.SqlClient.SqlParameter("@FieldName", FieldName ?? ""), new System.Data.SqlClient.SqlParameter("@Priority", Priority), new System.Data.SqlClient.SqlParameter("@GenCave", GenCaveInt), new System.Data.SqlClient.SqlParameter("@Code", Code), new System.Data.SqlClient.SqlParameter("@IsStandard", IsStandardInt), new System.Data.SqlClient.SqlParameter("@InUse", InUseInt), new System.Data.SqlClient.SqlParameter("@CreationDate", CreationDate.ToString()), new System.Data.SqlClient.SqlParameter("@HealthFieldType", HealthFieldType)};
			this.InsertString = sql_1 + sql_2 + ")";
			return SaveData();
		}

		/// <summary>
		/// This overload changes only GenCave on existing HealthField rows, through
		/// UpdateHealthFieldGenCave, and also stores dsToSave in the inherited DataSetToUse before
		/// saving. Only updateParams is replaced, so insertParams and deleteParams keep their
		/// earlier contents, while the emptied insert and delete strings name no procedure.
		/// </summary>
		public System.Data.DataSet UpdateHealthField(System.Data.DataSet dsToSave, int employeeID)
		{
			DataSetToUse = dsToSave;
			updateParams = new System.Data.SqlClient.SqlParameter[] {
new System.Data.SqlClient.SqlParameter("@HealthFieldID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "HealthFieldID", System.Data.DataRowVersion.Current, ""), 
new System.Data.SqlClient.SqlParameter("@GenCave", System.Data.SqlDbType.Bit, 1, "GenCave")};
																																		
			this.InsertString = "";
			this.UpdateString = "UpdateHealthFieldGenCave";
			this.DeleteString = "";
			this.SourceTable = "HealthField";
			this.CmdType = System.Data.CommandType.StoredProcedure;
			SaveData(dsToSave, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.FirstReturnedRecord, System.Data.UpdateRowSource.None);
			return dsToSave;
		}

		/// <summary>
		/// Signs one declaration: it records the signing employee, stamps SignDate with the
		/// server's GETDATE() rather than a client clock, and sets Locked to 1. It returns true
		/// whenever SaveData() returns anything other than 0.
		/// </summary>
		public bool SignHealth(int healthID, int signEmployeeID)
		{
			// No DataSet is involved here, so these parameters carry their values directly instead
			// of being bound to a source column. Their types are inferred from the int arguments.
			updateParams = new System.Data.SqlClient.SqlParameter[]{new System.Data.SqlClient.SqlParameter("@HealthID", healthID), new System.Data.SqlClient.SqlParameter("@signEmployee_ID", signEmployeeID)};
			this.InsertString = "";
            this.UpdateString = "UPDATE Health Set signEmployee_ID = @signEmployee_ID, SignDate = GETDATE(),  Locked = 1 WHERE HealthID = @HealthID";
			this.DeleteString = "";
			this.SourceTable = "Health";
			this.CmdType = System.Data.CommandType.Text;
			if (SaveData() != 0)
				return true;
			return false;
		}

		/// <summary>
		/// Adds a HealthProp row linking a declaration to a field, unless a row already exists for
		/// that Health_ID and HealthField_ID pair. The IF COUNT(*) = 0 guard makes a repeated call
		/// insert nothing. PropNB is left out of the INSERT. The method returns true when
		/// SaveData() returns a nonzero value.
		/// </summary>
		public bool AddHealthPropField(int healthID, int healthFieldID, bool propValue, short propCode)
		{
			// The bool propValue is inferred as Bit and the short propCode as SmallInt, matching
			// the types that UpdateHealthProp declares for these columns.
			insertParams = new System.Data.SqlClient.SqlParameter[]{new System.Data.SqlClient.SqlParameter("@Health_ID", healthID), new System.Data.SqlClient.SqlParameter("@HealthField_ID", healthFieldID), new System.Data.SqlClient.SqlParameter("@PropValue", propValue), new System.Data.SqlClient.SqlParameter("@PropCode", propCode)};
            this.InsertString = "IF ((SELECT COUNT(*) FROM HealthProp WHERE Health_ID = @Health_ID AND HealthField_ID = @HealthField_ID) = 0) \n";
			this.InsertString += "INSERT INTO HealthProp ([Health_ID],[HealthField_ID],[PropValue],[PropCode]) VALUES (@Health_ID,@HealthField_ID,@PropValue,@PropCode) ";
			this.UpdateString = "";
			this.DeleteString = "";
			this.SourceTable = "HealthProp";
			this.CmdType = System.Data.CommandType.Text;
			if (SaveData() != 0)
				return true;
			return false;
		}
        /// <summary>
        /// Delete a declaration
        /// used to set invalid flag ot 1
        /// </summary>
        public bool DeleteHealth(int healthID, int employeeID, string reason)
        {
            // Nothing is removed. The row is kept with Invalid set to 1, Employee_ID is replaced
            // by the acting employee, and the existing notes text is overwritten by reason.
            // UpdateNBHealth reads only rows with Invalid = 0, so a flagged declaration no longer
            // counts when NBHealth is next recomputed. The method returns true when SaveData()
            // returns nonzero.
            updateParams = new System.Data.SqlClient.SqlParameter[] { new System.Data.SqlClient.SqlParameter("@HealthID", healthID), new System.Data.SqlClient.SqlParameter("@Employee_ID", employeeID), new System.Data.SqlClient.SqlParameter("@reason",reason) };
			this.InsertString = "";
            this.UpdateString = "UPDATE Health Set Invalid = 1, Employee_ID = @Employee_ID, notes = @reason WHERE HealthID = @HealthID";
            this.DeleteString = "";
            this.SourceTable = "Health";
            this.CmdType = System.Data.CommandType.Text;
            if (SaveData() != 0)
                return true;
            return false;
        }
    }
}
