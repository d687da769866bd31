/*
 * Saves SV3 prescription forms (FiSv3Form) and their treatment rows (FiSv3Treatment) from a data
 * set through the inherited SaveData. Both methods follow the same steps. They build insert,
 * update and delete parameter arrays bound to data set column names, write the three SQL
 * statements, then call SaveData and return the same data set. Each insert ends with a SELECT of
 * the new row by @@IDENTITY, so the stored row, including its generated ID, comes back with the
 * insert. Treatments point to their form through FiSv3Form_ID.
 */
using System.Data;
using System.Data.SqlClient;


namespace OPUS.DataAccess.Dental
{
    public class Sv3FinlandModifier : General.OPUSModifier 
    {
        #region Methods

    	/// <summary>
        /// Stores to/updates/deletes from the database the FI Sv3 Form and treatment codes, using the parameters designated
        /// </summary>
        /// <param name="updatedDataSetToUse">The updated data set to use.</param>
        /// <returns>the new version of the DataSet</returns>
        public DataSet InsertSv3FormFi(DataSet updatedDataSetToUse)
        {
            // Each parameter's last argument names the DataRow column its value is read from, so
            // the table passed in needs columns with exactly these names. FiSv3FormID is left out
            // because the database generates it, as the @@IDENTITY select below relies on.
            insertParams = new SqlParameter[7];
            insertParams[0] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
            insertParams[1] = new SqlParameter("@PrescriptionDate", SqlDbType.SmallDateTime, 4, "PrescriptionDate");
            insertParams[2] = new SqlParameter("@PrescriptionType", SqlDbType.TinyInt, 1, "PrescriptionType");
            insertParams[3] = new SqlParameter("@PrescribingEmployeeName", SqlDbType.NVarChar, 60, "PrescribingEmployeeName");
            insertParams[4] = new SqlParameter("@PrescribingEmployeeIdNo", SqlDbType.NVarChar, 20, "PrescribingEmployeeIdNo");
            insertParams[5] = new SqlParameter("@PrescriptionLocation", SqlDbType.NVarChar, 100, "PrescriptionLocation");
            insertParams[6] = new SqlParameter("@PrescriptionGivenInPrivateHealthcare", SqlDbType.Bit, 1, "PrescriptionGivenInPrivateHealthcare");

            // These repeat the seven insert parameters as new objects and add the key. A
            // SqlParameter can sit in only one parameter collection at a time, so the arrays share
            // no instances.
            updateParams = new SqlParameter[8];
            updateParams[0] = new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID");
            updateParams[1] = new SqlParameter("@PrescriptionDate", SqlDbType.SmallDateTime, 4, "PrescriptionDate");
            updateParams[2] = new SqlParameter("@PrescriptionType", SqlDbType.TinyInt, 1, "PrescriptionType");
            updateParams[3] = new SqlParameter("@PrescribingEmployeeName", SqlDbType.NVarChar, 60, "PrescribingEmployeeName");
            updateParams[4] = new SqlParameter("@PrescribingEmployeeIdNo", SqlDbType.NVarChar, 20, "PrescribingEmployeeIdNo");
            updateParams[5] = new SqlParameter("@PrescriptionLocation", SqlDbType.NVarChar, 100, "PrescriptionLocation");
            updateParams[6] = new SqlParameter("@PrescriptionGivenInPrivateHealthcare", SqlDbType.Bit, 1, "PrescriptionGivenInPrivateHealthcare");
            // The key picks the row to update. Every other column is overwritten from the row's
            // values, so a column that is DBNull in the DataRow is written as NULL.
            updateParams[7] = new SqlParameter("@FiSv3FormID", SqlDbType.Int, 6, "FiSv3FormID");

            deleteParams = new SqlParameter[1];
            // Deletes match on the key alone, so FiSv3FormID is the only value a removed row has
            // to supply.
            deleteParams[0] = new SqlParameter("@FiSv3FormID", SqlDbType.Int, 6, "FiSv3FormID");

            InsertString = "INSERT INTO FiSv3Form (";
            InsertString += "Patient_ID, PrescriptionDate, PrescriptionType, PrescribingEmployeeName, PrescribingEmployeeIdNo, PrescriptionLocation, PrescriptionGivenInPrivateHealthcare) ";
            InsertString += " VALUES (";
            InsertString += "@Patient_ID, @PrescriptionDate, @PrescriptionType, @PrescribingEmployeeName, @PrescribingEmployeeIdNo, @PrescriptionLocation, @PrescriptionGivenInPrivateHealthcare); ";
            // @@IDENTITY is the last identity value made in this session, here the new form's
            // FiSv3FormID. Selecting that row returns the saved values so they can be taken back
            // into the DataRow.
            InsertString += "SELECT * FROM FiSv3Form WHERE FiSv3FormID = @@IDENTITY ";

            UpdateString = "UPDATE FiSv3Form SET ";
            UpdateString += "Patient_ID = @Patient_ID, PrescriptionDate = @PrescriptionDate, PrescriptionType = @PrescriptionType, PrescribingEmployeeName = @PrescribingEmployeeName, ";
            UpdateString += "PrescribingEmployeeIdNo = @PrescribingEmployeeIdNo, PrescriptionLocation = @PrescriptionLocation, PrescriptionGivenInPrivateHealthcare = @PrescriptionGivenInPrivateHealthcare ";
            UpdateString += "WHERE FiSv3FormID = @FiSv3FormID; ";

            DeleteString = "DELETE FROM FiSv3Form WHERE FiSv3FormID = @FiSv3FormID; ";

            // Text marks the strings above as plain SQL batches rather than stored procedure
            // names.
            CmdType = CommandType.Text;
            SourceTable = "";        

            // The same data set object is returned, holding whatever SaveData wrote back into it.
            SaveData(updatedDataSetToUse, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None );
            return updatedDataSetToUse;
        }

    	/// <summary>
        /// Stores to/updates/deletes from the database the SV3 Treatment,for FI laws.
        /// </summary>
        /// <param name="updatedDataSetToUse">The updated data set to use.</param>
        /// <returns>the new version of the DataSet</returns>
        public DataSet InsertSv3TreatmentFi(DataSet updatedDataSetToUse)
        {
            // Takes eleven insert values. FiSv3Form_ID and Journal_ID are inserted as given, so
            // they must already hold the IDs of the form and the Journal row this treatment
            // belongs to.
            insertParams = new SqlParameter[11];
            insertParams[0] = new SqlParameter("@FiSv3Form_ID", SqlDbType.Int, 4, "FiSv3Form_ID");
            insertParams[1] = new SqlParameter("@KelaCode", SqlDbType.NVarChar, 10, "KelaCode");
            insertParams[2] = new SqlParameter("@KelaTreatmentName", SqlDbType.NVarChar, 100, "KelaTreatmentName");
            insertParams[3] = new SqlParameter("@Journal_ID", SqlDbType.Int, 4, "Journal_ID");
            insertParams[4] = new SqlParameter("@VisitDate", SqlDbType.SmallDateTime, 4, "VisitDate");
            insertParams[5] = new SqlParameter("@ExaminationProvider", SqlDbType.NVarChar, 100, "ExaminationProvider");
            insertParams[6] = new SqlParameter("@ExaminationDate", SqlDbType.SmallDateTime, 4, "ExaminationDate");
            insertParams[7] = new SqlParameter("@ExaminationLocation", SqlDbType.NVarChar, 100, "ExaminationLocation");
            insertParams[8] = new SqlParameter("@AnalyzingUnitName", SqlDbType.NVarChar, 100, "AnalyzingUnitName");
            insertParams[9] = new SqlParameter("@AnalyzingUnitIsPublicProvider", SqlDbType.Bit, 1, "AnalyzingUnitIsPublicProvider");
            // AnalyzingUnitSfNumber is limited to 5 characters, the shortest text parameter here;
            // KelaCode allows 10.
            insertParams[10] = new SqlParameter("@AnalyzingUnitSfNumber", SqlDbType.NVarChar, 5, "AnalyzingUnitSfNumber");

            updateParams = new SqlParameter[12];
            updateParams[0] = new SqlParameter("@FiSv3Form_ID", SqlDbType.Int, 4, "FiSv3Form_ID");
            updateParams[1] = new SqlParameter("@KelaCode", SqlDbType.NVarChar, 10, "KelaCode");
            updateParams[2] = new SqlParameter("@KelaTreatmentName", SqlDbType.NVarChar, 100, "KelaTreatmentName");
            updateParams[3] = new SqlParameter("@Journal_ID", SqlDbType.Int, 4, "Journal_ID");
            updateParams[4] = new SqlParameter("@VisitDate", SqlDbType.SmallDateTime, 4, "VisitDate");
            updateParams[5] = new SqlParameter("@ExaminationProvider", SqlDbType.NVarChar, 100, "ExaminationProvider");
            updateParams[6] = new SqlParameter("@ExaminationDate", SqlDbType.SmallDateTime, 4, "ExaminationDate");
            updateParams[7] = new SqlParameter("@ExaminationLocation", SqlDbType.NVarChar, 100, "ExaminationLocation");
            updateParams[8] = new SqlParameter("@AnalyzingUnitName", SqlDbType.NVarChar, 100, "AnalyzingUnitName");
            updateParams[9] = new SqlParameter("@AnalyzingUnitIsPublicProvider", SqlDbType.Bit, 1, "AnalyzingUnitIsPublicProvider");
            updateParams[10] = new SqlParameter("@AnalyzingUnitSfNumber", SqlDbType.NVarChar, 5, "AnalyzingUnitSfNumber");
            // The update parameters repeat the insert set as new objects, with the row's own
            // FiSv3TreatmentID added last to pick the row.
            updateParams[11] = new SqlParameter("@FiSv3TreatmentID", SqlDbType.Int, 6, "FiSv3TreatmentID");

            deleteParams = new SqlParameter[1];
            deleteParams[0] = new SqlParameter("@FiSv3TreatmentID", SqlDbType.Int, 6, "FiSv3TreatmentID");

            InsertString = "INSERT INTO FiSv3Treatment (";
            InsertString += "FiSv3Form_ID, KelaCode, KelaTreatmentName, Journal_ID, VisitDate, ExaminationProvider, ExaminationDate, ExaminationLocation, AnalyzingUnitName, AnalyzingUnitIsPublicProvider, AnalyzingUnitSfNumber) ";
            InsertString += " VALUES (";
            InsertString += "@FiSv3Form_ID, @KelaCode, @KelaTreatmentName, @Journal_ID, @VisitDate, @ExaminationProvider, @ExaminationDate, @ExaminationLocation, @AnalyzingUnitName, @AnalyzingUnitIsPublicProvider, @AnalyzingUnitSfNumber); ";
            // As with forms, the row with the new FiSv3TreatmentID from @@IDENTITY is selected
            // back, so the generated key can reach the data set.
            InsertString += "SELECT * FROM FiSv3Treatment WHERE FiSv3TreatmentID = @@IDENTITY; ";

            UpdateString = "UPDATE FiSv3Treatment SET ";
            UpdateString += "FiSv3Form_ID = @FiSv3Form_ID, KelaCode = @KelaCode, KelaTreatmentName = @KelaTreatmentName, Journal_ID = @Journal_ID, ";
            UpdateString += "VisitDate = @VisitDate, ExaminationProvider = @ExaminationProvider, ExaminationDate = @ExaminationDate, ExaminationLocation = @ExaminationLocation, ";
            UpdateString += "AnalyzingUnitName = @AnalyzingUnitName, AnalyzingUnitIsPublicProvider = @AnalyzingUnitIsPublicProvider, AnalyzingUnitSfNumber = @AnalyzingUnitSfNumber ";
            // Every column, FiSv3Form_ID included, is rewritten, so updating a treatment can also
            // move it to another form.
            UpdateString += "WHERE FiSv3TreatmentID = @FiSv3TreatmentID; ";

            // Deleting a treatment touches only its own row, matched by FiSv3TreatmentID.
            DeleteString = "DELETE FROM FiSv3Treatment WHERE FiSv3TreatmentID = @FiSv3TreatmentID; ";

            CmdType = CommandType.Text;
            SourceTable = "";

            // Pass a data set whose table carries the FiSv3Treatment columns above; saving the
            // form is a separate call.
            SaveData(updatedDataSetToUse, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSetToUse;
        }

        #endregion 
        
    } // end of class Sv3FinlandModifier
} // end of namespace OPUS.DataAccess.Dental
