/*
 * Saves row changes from DataSets for treatment text records, the material register,
 * material-to-treatment-code links, treatment lists and treatment-list links. It also copies or
 * writes material items and clears references to removed materials and lists. Most methods fill
 * the inherited insertParams, updateParams or deleteParams arrays and set InsertString,
 * UpdateString, DeleteString, SourceTable and CmdType. They then call SaveData and return the
 * DataSet they were given. These settings are inherited instance state shared across the methods,
 * so each call overwrites what the previous one left, and each method sets what it uses right
 * before its own SaveData call. Three methods instead run SQL through
 * DatabaseFactory.ExecuteNonQueryNoTrans with their own parameter lists.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Text;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Declares no fields of its own. The parameter arrays, command strings, SourceTable, CmdType
    /// and SaveData it works with are members inherited from General.OPUSModifier. Insert and
    /// update of a table are handled by one method and delete by another, so a caller saving every
    /// kind of change to a table makes two calls.
    /// </summary>
    public class RecordTextDataModifier : General.OPUSModifier
    {
        /// <summary>
        /// Does no setup. The command texts and parameter arrays are filled in by each save method
        /// just before it saves.
        /// </summary>
        public RecordTextDataModifier()
        {
        }


        /// <summary>
        /// Configures inserts and updates of the RecordTextView table through two stored
        /// procedures, runs SaveData, and returns the same DataSet instance it received. No delete
        /// procedure is named here; DeleteRecordTextViewToSource configures that case in a separate
        /// call.
        /// </summary>
        public DataSet UpdateRecordTextViewToSource(DataSet updatedDataSet)
        {
            // Both arrays hold 32 parameters, but not the same ones. The insert list carries
            // @Parent_GUID and no TS_Treatment, while the update list carries @TS_Treatment and no
            // @Parent_GUID, so every index from 0 to 31 is filled in each array. Adding a
            // parameter to one list means growing that array's size by one.
            insertParams = new SqlParameter[32];
            updateParams = new SqlParameter[32];

            // This ten-argument constructor sets name, SQL type, size, direction, nullability,
            // precision, scale, source column, DataRowVersion.Current and an empty value. The
            // source column maps each parameter to the DataRow column whose value is sent, so it
            // must name a column of RecordTextView.
            insertParams[0] = new SqlParameter("@TreatmentGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentGUID", System.Data.DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@Enterprise_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Enterprise_ID", System.Data.DataRowVersion.Current, "");
            insertParams[2] = new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Business_ID", System.Data.DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Employee_ID", System.Data.DataRowVersion.Current, "");
            insertParams[4] = new SqlParameter("@ICD10CODE", System.Data.SqlDbType.VarChar, 10, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ICD10CODE", System.Data.DataRowVersion.Current, "");
            insertParams[5] = new SqlParameter("@Material_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Material_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[6] = new SqlParameter("@TreatmentCode_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentCode_ID", System.Data.DataRowVersion.Current, "");
            insertParams[7] = new SqlParameter("@Liner_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Liner_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[8] = new SqlParameter("@TreatmentColour_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentColour_ID", System.Data.DataRowVersion.Current, "");
            insertParams[9] = new SqlParameter("@InternalCode", System.Data.SqlDbType.VarChar, 12, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "InternalCode", System.Data.DataRowVersion.Current, "");
            // The shorter four-argument form sets only name, type, size and source column.
            // Direction then stays at the ADO.NET default of Input, and the source version stays
            // at the default of Current, matching the explicit entries around it.
            insertParams[10] = new SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 3000, "Text");
            insertParams[11] = new SqlParameter("@PrintOutText", System.Data.SqlDbType.NVarChar, 300, "PrintOutText");
            insertParams[12] = new SqlParameter("@Amount", System.Data.SqlDbType.VarChar, 6, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Amount", System.Data.DataRowVersion.Current, "");
            insertParams[13] = new SqlParameter("@Measurement_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Measurement_ID", System.Data.DataRowVersion.Current, "");
            insertParams[14] = new SqlParameter("@Duration", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Duration", System.Data.DataRowVersion.Current, "");
            insertParams[15] = new SqlParameter("@Price_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Price_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[16] = new SqlParameter("@SurfaceIndex", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "SurfaceIndex", System.Data.DataRowVersion.Current, "");
            insertParams[17] = new SqlParameter("@UseInSchedular", System.Data.SqlDbType.Bit, 1, "UseInSchedular");
            insertParams[18] = new SqlParameter("@Insurance_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance_GUID");
            insertParams[19] = new SqlParameter("@Insurance2_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance2_GUID");
            insertParams[20] = new SqlParameter("@Insurance3_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance3_GUID");
            insertParams[21] = new SqlParameter("@InsuranceType", System.Data.SqlDbType.TinyInt, 1, "InsuranceType");
            insertParams[22] = new SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            insertParams[23] = new SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 80, "Name");
            insertParams[24] = new SqlParameter("@Bonding_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Bonding_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[25] = new SqlParameter("@Etch_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Etch_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[26] = new SqlParameter("@EventValue", System.Data.SqlDbType.Int, 4, "EventValue");
            insertParams[27] = new SqlParameter("@Parent_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Parent_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[28] = new SqlParameter("@Cement_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Cement_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[29] = new SqlParameter("@System_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "System_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[30] = new SqlParameter("@Irrigation_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Irrigation_GUID", System.Data.DataRowVersion.Current, "");
            insertParams[31] = new SqlParameter("@TopFilling_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "TopFilling_GUID", System.Data.DataRowVersion.Current, "");

            // All update parameters use the short form. @TS_Treatment at index 1 takes the row's
            // TS_Treatment column, the same value the delete method passes next to the GUID.
            updateParams[0] = new SqlParameter("@TreatmentGUID", System.Data.SqlDbType.UniqueIdentifier, 4, "TreatmentGUID");
            updateParams[1] = new SqlParameter("@TS_Treatment", System.Data.SqlDbType.VarBinary, 8, "TS_Treatment");
            updateParams[2] = new SqlParameter("@Enterprise_ID", System.Data.SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[3] = new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
            updateParams[4] = new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID");
            updateParams[5] = new SqlParameter("@ICD10CODE", System.Data.SqlDbType.VarChar, 10, "ICD10CODE");
            updateParams[6] = new SqlParameter("@Material_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Material_GUID");
            updateParams[7] = new SqlParameter("@TreatmentCode_ID", System.Data.SqlDbType.Int, 4, "TreatmentCode_ID");
            updateParams[8] = new SqlParameter("@Liner_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Liner_GUID");
            updateParams[9] = new SqlParameter("@TreatmentColour_ID", System.Data.SqlDbType.Int, 4, "TreatmentColour_ID");
            updateParams[10] = new SqlParameter("@InternalCode", System.Data.SqlDbType.VarChar, 12, "InternalCode");
            updateParams[11] = new SqlParameter("@Text", System.Data.SqlDbType.NVarChar, 3000, "Text");
            updateParams[12] = new SqlParameter("@PrintOutText", System.Data.SqlDbType.NVarChar, 300, "PrintOutText");
            updateParams[13] = new SqlParameter("@Amount", System.Data.SqlDbType.VarChar, 6, "Amount");
            updateParams[14] = new SqlParameter("@Measurement_ID", System.Data.SqlDbType.Int, 4, "Measurement_ID");
            updateParams[15] = new SqlParameter("@Duration", System.Data.SqlDbType.Int, 4, "Duration");
            updateParams[16] = new SqlParameter("@Price_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Price_GUID");
            updateParams[17] = new SqlParameter("@SurfaceIndex", System.Data.SqlDbType.TinyInt, 1, "SurfaceIndex");
            updateParams[18] = new SqlParameter("@UseInSchedular", System.Data.SqlDbType.Bit, 1, "UseInSchedular");
            updateParams[19] = new SqlParameter("@Insurance_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance_GUID");
            updateParams[20] = new SqlParameter("@Insurance2_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance2_GUID");
            updateParams[21] = new SqlParameter("@Insurance3_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Insurance3_GUID");
            updateParams[22] = new SqlParameter("@InsuranceType", System.Data.SqlDbType.TinyInt, 1, "InsuranceType");
            updateParams[23] = new SqlParameter("@DiagnosisCode", System.Data.SqlDbType.VarChar, 5, "DiagnosisCode");
            updateParams[24] = new SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 80, "Name");
            updateParams[25] = new SqlParameter("@Bonding_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Bonding_GUID");
            updateParams[26] = new SqlParameter("@Etch_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Etch_GUID");
            updateParams[27] = new SqlParameter("@EventValue", System.Data.SqlDbType.Int, 4, "EventValue");
            updateParams[28] = new SqlParameter("@Cement_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Cement_GUID");
            updateParams[29] = new SqlParameter("@System_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "System_GUID");
            updateParams[30] = new SqlParameter("@Irrigation_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "Irrigation_GUID");
            updateParams[31] = new SqlParameter("@TopFilling_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "TopFilling_GUID");

            // Square brackets quote the procedure names. With CmdType set to StoredProcedure,
            // these strings are procedure names, not SQL text.
            InsertString = "[InsertRecordTextView]";
            UpdateString = "[UpdateRecordTextView]";
            DeleteString = "";
            SourceTable = "RecordTextView";
            CmdType = CommandType.StoredProcedure;

            try
            {
                // The three UpdateRowSource values are for insert, update and delete, in that
                // order, as the local names in UpdateLnkTreatmentListToSource show. In ADO.NET,
                // FirstReturnedRecord copies a row returned by the command back into the saved
                // DataRow, and None reads nothing back.
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
                return updatedDataSet;

            }
            catch (SqlException ex)
            {
                // Neither handler recovers from the error. Both pass the exception on to the
                // caller, and nothing after SaveData runs.
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Configures a delete-only save of RecordTextView through the DeleteRecordTextView
        /// procedure. The method is virtual, so a subclass may replace it. Only SqlException is
        /// caught, and only to rethrow it; other exceptions pass through.
        /// </summary>
        public virtual DataSet DeleteRecordTextViewToSource(DataSet updatedDataSet)
        {

            // Two non-nullable input parameters are passed: the row's TreatmentGUID and its
            // TS_Treatment value. This is the same pair the update list carries at indexes 0 and
            // 1.
            deleteParams = new SqlParameter[2];

            deleteParams[0] = new SqlParameter("@TreatmentGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TreatmentGUID", System.Data.DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_Treatment", System.Data.SqlDbType.VarBinary, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_Treatment", System.Data.DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            // Unlike the other procedure names in this class, this one has no square brackets. As
            // a plain identifier it resolves to the same procedure.
            DeleteString = "DeleteRecordTextView";

            SourceTable = "RecordTextView";
            CmdType = CommandType.StoredProcedure;

            try
            {
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                throw ex;
            }

            return updatedDataSet;
        }


        /// <summary>
        /// Configures inserts and updates of MaterialRegister through the InsertMaterials and
        /// UpdateMaterials procedures, then returns the DataSet it was given. Only SqlException is
        /// intercepted, and it is rethrown.
        /// </summary>
        public DataSet UpdateMaterials(DataSet updatedDataSet)
        {

            // The insert list has 12 parameters and the update list has 10. @OpusRegDate and
            // @OpusArticleType exist only for insert, so an update sends no values for those two
            // columns. The update entries from ManufacturingDate on sit one index lower than in
            // the insert list.
            insertParams = new SqlParameter[12];
            updateParams = new SqlParameter[10];

            // MaterialRegisterGUID, ArticleNumber, ArticleName, PrintOutText, InUse and
            // OpusArticleType are marked non-nullable. ArticleID, the three dates, BatchID and
            // Manufacturer are marked nullable.
            insertParams[0] = new SqlParameter("@MaterialRegisterGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MaterialRegisterGUID", System.Data.DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@ArticleID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleID", System.Data.DataRowVersion.Current, "");
            insertParams[2] = new SqlParameter("@ArticleNumber", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleNumber", System.Data.DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@ArticleName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleName", System.Data.DataRowVersion.Current, "");
            insertParams[4] = new SqlParameter("@PrintOutText", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "PrintOutText", System.Data.DataRowVersion.Current, "");
            insertParams[5] = new SqlParameter("@OpusRegDate", System.Data.SqlDbType.DateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "OpusRegDate", System.Data.DataRowVersion.Current, "");
            insertParams[6] = new SqlParameter("@ManufacturingDate", System.Data.SqlDbType.DateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ManufacturingDate", System.Data.DataRowVersion.Current, "");
            insertParams[7] = new SqlParameter("@ExpireDate", System.Data.SqlDbType.DateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ExpireDate", System.Data.DataRowVersion.Current, "");
            insertParams[8] = new SqlParameter("@BatchID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "BatchID", System.Data.DataRowVersion.Current, "");
            insertParams[9] = new SqlParameter("@Manufacturer", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Manufacturer", System.Data.DataRowVersion.Current, "");
            insertParams[10] = new SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "InUse", System.Data.DataRowVersion.Current, "");
            insertParams[11] = new SqlParameter("@OpusArticleType", System.Data.SqlDbType.TinyInt, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "OpusArticleType", System.Data.DataRowVersion.Current, "");

            updateParams[0] = new SqlParameter("@MaterialRegisterGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MaterialRegisterGUID", System.Data.DataRowVersion.Current, "");
            updateParams[1] = new SqlParameter("@ArticleID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleID", System.Data.DataRowVersion.Current, "");
            updateParams[2] = new SqlParameter("@ArticleNumber", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleNumber", System.Data.DataRowVersion.Current, "");
            updateParams[3] = new SqlParameter("@ArticleName", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "ArticleName", System.Data.DataRowVersion.Current, "");
            updateParams[4] = new SqlParameter("@PrintOutText", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "PrintOutText", System.Data.DataRowVersion.Current, "");
            updateParams[5] = new SqlParameter("@ManufacturingDate", System.Data.SqlDbType.DateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ManufacturingDate", System.Data.DataRowVersion.Current, "");
            updateParams[6] = new SqlParameter("@ExpireDate", System.Data.SqlDbType.DateTime, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "ExpireDate", System.Data.DataRowVersion.Current, "");
            updateParams[7] = new SqlParameter("@BatchID", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "BatchID", System.Data.DataRowVersion.Current, "");
            updateParams[8] = new SqlParameter("@Manufacturer", System.Data.SqlDbType.VarChar, 50, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Manufacturer", System.Data.DataRowVersion.Current, "");
            updateParams[9] = new SqlParameter("@InUse", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "InUse", System.Data.DataRowVersion.Current, "");

            InsertString = "[InsertMaterials]";
            UpdateString = "[UpdateMaterials]";
            DeleteString = "";

            SourceTable = "MaterialRegister";
            CmdType = CommandType.StoredProcedure;

            try
            {
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
                return updatedDataSet;

            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Copies one MaterialRegister row per entry of materialGuids into MaterialItem with an
        /// INSERT ... SELECT. The chosen columns come from the register on the server side, and the
        /// rest come from the arguments. Each GUID gets its own command and its own base.SaveData()
        /// call, and every copy shares the same JournalID, LineNo, ColourCode, amount and
        /// measurement. An empty list runs no command.
        /// </summary>
        public void SaveMaterialItems(ArrayList materialGuids, int JournalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            // FIELDS_TO_COPY is a bit mask that chooses which of eight register columns are
            // copied. The default of 255 has all eight low bits set, so when objMaterialData is
            // null every one of those columns is copied.
            int FIELDS_TO_COPY = 255;
            if (objMaterialData != null)
            {
                // objMaterialData is turned into a string and parsed as an int. A value whose
                // ToString() is not an integer makes int.Parse throw FormatException, and one
                // beyond int range throws OverflowException, before any insert runs. For example,
                // a boxed 7 is 1, 2 and 4, which copies ArticleID, ArticleNumber and ArticleName
                // only.
                FIELDS_TO_COPY = int.Parse(objMaterialData.ToString());
            }


            for (int i = 0; i < materialGuids.Count; i++)
            {
                // The INSERT column list and the SELECT value list are built side by side. Every
                // branch below appends to both in the same order, so the nth inserted column
                // receives the nth selected value. Keep that pairing when adding a column.
                string insertString_MaterialItem = "INSERT INTO MaterialItem (";
                string selectString = "SELECT ";
                // spacer starts empty so the first appended column gets no leading comma. It
                // becomes ", " as soon as one column has been written.
                string spacer = "";

                // Bit 1 is ArticleID, 2 is ArticleNumber, 4 is ArticleName, 8 is the register
                // date, 16 is ManufacturingDate, 32 is ExpireDate, 64 is BatchID and 128 is
                // Manufacturer. For a mask of 5, only the tests for 1 and 4 pass, so both lists
                // get "ArticleID, ArticleName".
                if ((FIELDS_TO_COPY & 1) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ArticleID";
                    selectString = selectString + spacer + "ArticleID";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 2) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ArticleNumber";
                    selectString = selectString + spacer + "ArticleNumber";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 4) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ArticleName";
                    selectString = selectString + spacer + "ArticleName";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 8) != 0)
                {
                    // This is the only branch where the two lists use different names.
                    // MaterialItem's OpusArticleRegDate column is filled from MaterialRegister's
                    // OpusRegDate.
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "OpusArticleRegDate";
                    selectString = selectString + spacer + "OpusRegDate";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 16) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ManufacturingDate";
                    selectString = selectString + spacer + "ManufacturingDate";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 32) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ExpireDate";
                    selectString = selectString + spacer + "ExpireDate";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 64) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "BatchID";
                    selectString = selectString + spacer + "BatchID";
                    spacer = ", ";
                }
                if ((FIELDS_TO_COPY & 128) != 0)
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "Manufacturer";
                    selectString = selectString + spacer + "Manufacturer";
                    spacer = ", ";
                }
                // ColourCode is the one optional column taken from an argument instead of the
                // register. When it is not the empty string, the @ColourCode parameter is selected
                // as a constant. The @ColourCode parameter is still added below when this column
                // is skipped.
                if (ColourCode != "")
                {
                    insertString_MaterialItem = insertString_MaterialItem + spacer + "ColourCode";
                    selectString = selectString + spacer + "@ColourCode";
                }

                // The fixed tail is added after the optional columns. DentalRecord_ID and [LineNo]
                // get @JournalID and @LinjeNr, PrintOutText and OpusArticleType are copied from
                // the register row, and Amount and Measurement come from the arguments. [LineNo]
                // is bracketed because LINENO is a Transact-SQL keyword.
                insertString_MaterialItem += ", DentalRecord_ID,  [LineNo], PrintOutText, OpusArticleType, Amount, Measurement) ";
                // The WHERE clause picks the register row by @MaterialGUID. If no row has that
                // GUID, the SELECT yields nothing and no MaterialItem row is inserted, and the
                // statement itself raises no error.
                selectString += ", @JournalID, @LinjeNr, PrintOutText, OpusArticleType, @Amount, @Measurement FROM MaterialRegister WHERE MaterialRegisterGUID = @MaterialGUID";

                // A fresh array of value-based parameters is made on each pass. They carry values
                // directly instead of source columns. materialGuids[i] is passed as object, so
                // ADO.NET infers its SQL type from whatever the ArrayList holds.
                insertParams = new SqlParameter[6];
                insertParams[0] = new SqlParameter("@MaterialGUID", materialGuids[i]);
                insertParams[1] = new SqlParameter("@JournalID", JournalID);
                insertParams[2] = new SqlParameter("@LinjeNr", LineNo);
                insertParams[3] = new SqlParameter("@ColourCode", ColourCode);
                insertParams[4] = new SqlParameter("@Amount", amount);
                insertParams[5] = new SqlParameter("@Measurement", measurement);

                // With a mask of 5 and an empty ColourCode, the command reads "INSERT INTO
                // MaterialItem (ArticleID, ArticleName, DentalRecord_ID,  [LineNo], PrintOutText,
                // OpusArticleType, Amount, Measurement) SELECT ArticleID, ArticleName, @JournalID,
                // @LinjeNr, PrintOutText, OpusArticleType, @Amount, @Measurement FROM
                // MaterialRegister WHERE MaterialRegisterGUID = @MaterialGUID".
                InsertString = insertString_MaterialItem + selectString;
                // Emptying the other two command strings keeps text left by an earlier call on
                // this instance out of this save.
                UpdateString = "";
                DeleteString = "";

                // CommandType.Text runs the built statement as SQL text. The parameterless
                // base.SaveData() overload is called, and SourceTable is not set here.
                CmdType = CommandType.Text;
                base.SaveData();
            }

        }
        /// <summary>
        /// This method is used when an old journal is updated, the journal was created before the fix for creating the connection
        /// between the material used and the material from the materialregister
        /// </summary>
        internal void SaveMaterialItemsWithoutConnectionToMaterialRegister(Guid guid, int journalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData)
        {
            if (objMaterialData != null)
            {
                int.Parse(objMaterialData.ToString());
            }

            // Inserts one MaterialItem row with VALUES instead of copying from MaterialRegister.
            // The given guid becomes the new row's MaterialItemGUID, whereas in SaveMaterialItems
            // the GUIDs only select register rows. OpusArticleType is fixed at 1, and ColourCode
            // is stored even when empty. The row goes through
            // DatabaseFactory.ExecuteNonQueryNoTrans with its own list, so the inherited command
            // fields and parameter arrays are not changed by this method.
            string insertString_MaterialItem = "INSERT INTO MaterialItem (MaterialItemGUID, DentalRecord_ID, OpusArticleType, [LineNo], ColourCode, Amount, Measurement) ";
            insertString_MaterialItem += "VALUES(@MaterialItemGUID, @DentalRecord_ID, @OpusArticleType, @LineNo, @ColourCode, @Amount, @Measurement)";

            var pars = new List<SqlParameter>();
            pars.Add(new SqlParameter("@MaterialItemGUID", guid));
            pars.Add(new SqlParameter("@DentalRecord_ID", journalID));
            pars.Add(new SqlParameter("@OpusArticleType", 1));
            pars.Add(new SqlParameter("@LineNo", LineNo));
            pars.Add(new SqlParameter("@ColourCode", ColourCode));
            pars.Add(new SqlParameter("@Amount", amount));
            pars.Add(new SqlParameter("@Measurement", measurement));

            DatabaseFactory.ExecuteNonQueryNoTrans(insertString_MaterialItem, pars);
        }

        /// <summary>
        /// Clears references to removed materials from Treatment. For each row of the DataSet's
        /// first table, it checks Liner_GUID, Bonding_GUID, Etch_GUID and Cement_GUID. For each
        /// value found in materialGuids, it queues an UPDATE that sets that column to NULL on every
        /// Treatment row holding the same GUID. The first table must have all four columns, holding
        /// Guid or DBNull, or the DataRow indexer or the cast throws.
        /// </summary>
        public void ResetTreatmentMaterials(List<Guid> materialGuids, DataSet ds)
        {
            // All statements collect in one StringBuilder and are sent together as a single text
            // batch. If two rows hold the same removed material, the same statement is queued
            // twice, and the second finds nothing left to change.
            StringBuilder sb = new StringBuilder();

            //Check All Treatments and if it contains the deleted material, then remove the deleted material
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                // The DBNull check comes first because casting DBNull.Value to Guid throws
                // InvalidCastException.
                if (row["Liner_GUID"] != DBNull.Value)
                {
                    Guid lineguid = (System.Guid)row["Liner_GUID"];
                    // List<Guid>.Contains scans the list, so the work grows with both the row
                    // count and the number of removed GUIDs.
                    if (materialGuids.Contains(lineguid))
                    {
                        sb.AppendLine("UPDATE Treatment SET Liner_GUID = NULL WHERE Liner_GUID = '" + lineguid.ToString() + "';");
                    }
                }
                if (row["Bonding_GUID"] != DBNull.Value)
                {
                    Guid bonGuid = (System.Guid)row["Bonding_GUID"];
                    if (materialGuids.Contains(bonGuid))
                    {
                        sb.AppendLine("UPDATE Treatment SET Bonding_GUID = NULL WHERE Bonding_GUID = '" + bonGuid.ToString() + "';");
                    }
                }
                if (row["Etch_GUID"] != DBNull.Value)
                {
                    Guid etchGuid = (System.Guid)row["Etch_GUID"];
                    if (materialGuids.Contains(etchGuid))
                    {
                        sb.AppendLine("UPDATE Treatment SET Etch_GUID = NULL WHERE Etch_GUID = '" + etchGuid.ToString() + "';");
                    }
                }
                if (row["Cement_GUID"] != DBNull.Value)
                {
                    Guid cemGuid = (System.Guid)row["Cement_GUID"];
                    if (materialGuids.Contains(cemGuid))
                    {
                        sb.AppendLine("UPDATE Treatment SET Cement_GUID = NULL WHERE Cement_GUID = '" + cemGuid.ToString() + "';");
                    }
                }
            }

            // Nothing is sent when no column matched. The batch goes in UpdateString with CmdType
            // Text, and the other two strings are emptied so no leftover text runs with it.
            if (sb.Length > 0)
            {
                InsertString = "";
                UpdateString = sb.ToString();
                DeleteString = "";

                CmdType = System.Data.CommandType.Text;
                base.SaveData();
            }
        }

        /// <summary>
        /// Configures inserts of lnkMaterialTreatmentCode rows, each pairing a
        /// MaterialRegister_GUID with a TreatmentCode_ID, through InsertlnkMaterialTreatmentCode.
        /// It uses the single-argument SaveData overload, so no UpdateRowSource values are chosen
        /// here.
        /// </summary>
        public DataSet UpdateLnkMaterialTreatmentCode(DataSet dsToUpdate)
        {
            insertParams = new SqlParameter[2];

            insertParams[0] = new SqlParameter("@MaterialRegister_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, "MaterialRegister_GUID");
            insertParams[1] = new SqlParameter("@TreatmentCode_ID", System.Data.SqlDbType.Int, 4, "TreatmentCode_ID");

            InsertString = "[InsertlnkMaterialTreatmentCode]";
            UpdateString = "";
            DeleteString = "";

            SourceTable = "lnkMaterialTreatmentCode";
            CmdType = CommandType.StoredProcedure;

            try
            {
                SaveData(dsToUpdate);
                return dsToUpdate;
            }
            catch (SqlException ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Configures a delete-only save on MaterialRegister through the DeleteMaterials procedure,
        /// passing each row's MaterialRegisterGUID and TS_Material. No material type is checked
        /// here; the parameters apply to any MaterialRegister row.
        /// </summary>
        public DataSet DeleteMaterialsBonding(DataSet dsToDelete)
        {
            deleteParams = new SqlParameter[2];

            deleteParams[0] = new SqlParameter("@MaterialRegisterGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MaterialRegisterGUID", System.Data.DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_Material", System.Data.SqlDbType.VarBinary, 8, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TS_Material", System.Data.DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeleteMaterials";

            SourceTable = "MaterialRegister";
            CmdType = CommandType.StoredProcedure;

            try
            {
                SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                throw ex;
            }

            return dsToDelete;
        }

        /// <summary>
        /// Configures deletes of lnkMaterialTreatmentCode rows through
        /// DeletelnkMaterialTreatmentCode. The pair MaterialRegister_GUID and TreatmentCode_ID is
        /// passed as the key, both as non-nullable inputs, and no version column is sent.
        /// </summary>
        public DataSet DeletelnkMaterialTreatmentCode(DataSet dsToDelete)
        {
            deleteParams = new SqlParameter[2];

            deleteParams[0] = new SqlParameter("@MaterialRegister_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "MaterialRegister_GUID", System.Data.DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TreatmentCode_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TreatmentCode_ID", System.Data.DataRowVersion.Current, "");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletelnkMaterialTreatmentCode";

            SourceTable = "lnkMaterialTreatmentCode";
            CmdType = CommandType.StoredProcedure;

            try
            {
                SaveData(dsToDelete, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
                return dsToDelete;
            }
            catch (SqlException sqlEx)
            {
                throw sqlEx;
            }
        }

        #region TreatmentList
        /// <summary>
        /// Saves inserted and modified TreatmentList rows with inline SQL instead of procedures.
        /// Both statements end with a SELECT of the row's TS_TreatmentList. FirstReturnedRecord is
        /// passed for insert and update so that returned value can be copied into the DataRow,
        /// where later updates and deletes read it.
        /// </summary>
        public DataSet UpdateTreatmentListToSource(DataSet updatedDataSet)
        {

            try
            {
                // Parameter setup sits inside the try block. A failure while building the commands
                // therefore reaches the generic handler below and has its message traced before it
                // is rethrown.
                insertParams = new SqlParameter[5];
                insertParams[0] = new SqlParameter("@TreatmentListGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentListGUID", System.Data.DataRowVersion.Current, "");
                insertParams[1] = new SqlParameter("@Enterprise_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Enterprise_ID", System.Data.DataRowVersion.Current, "");
                insertParams[2] = new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Business_ID", System.Data.DataRowVersion.Current, "");
                insertParams[3] = new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, true, ((System.Byte)(0)), ((System.Byte)(0)), "Employee_ID", System.Data.DataRowVersion.Current, "");
                insertParams[4] = new SqlParameter("@ListName", System.Data.SqlDbType.NVarChar, 20, "ListName");

                InsertString = "insert into [TreatmentList]( [TreatmentListGUID], [Enterprise_ID], [Business_ID], [Employee_ID], [ListName])\n";
                InsertString += "values(@TreatmentListGUID, @Enterprise_ID, @Business_ID, @Employee_ID, @ListName)\n";
                InsertString += "Select TS_TreatmentList from  TreatmentList where [TreatmentListGUID] = @TreatmentListGUID";

                updateParams = new SqlParameter[6];
                updateParams[0] = new SqlParameter("@TreatmentListGUID", System.Data.SqlDbType.UniqueIdentifier, 4, "TreatmentListGUID");
                // TS_TreatmentList is typed Timestamp, the rowversion type. It appears in the
                // WHERE clause, so the update matches only while the row still carries the value
                // loaded into the DataSet. If another save changed the row first, zero rows match.
                updateParams[1] = new SqlParameter("@TS_TreatmentList", System.Data.SqlDbType.Timestamp, 8, "TS_TreatmentList");
                updateParams[2] = new SqlParameter("@Enterprise_ID", System.Data.SqlDbType.Int, 4, "Enterprise_ID");
                updateParams[3] = new SqlParameter("@Business_ID", System.Data.SqlDbType.Int, 4, "Business_ID");
                updateParams[4] = new SqlParameter("@Employee_ID", System.Data.SqlDbType.Int, 4, "Employee_ID");
                updateParams[5] = new SqlParameter("@ListName", System.Data.SqlDbType.NVarChar, 20, "ListName");

                // The update sets the three scope IDs and the name, but never TreatmentListGUID,
                // which only locates the row.
                UpdateString = "update [TreatmentList]\n";
                UpdateString += "set [Enterprise_ID] = @Enterprise_ID, [Business_ID] = @Business_ID, [Employee_ID] = @Employee_ID, [ListName] = @ListName\n";
                UpdateString += "where [TreatmentListGUID] = @TreatmentListGUID and [TS_TreatmentList] = @TS_TreatmentList \n";
                // The SELECT filters by GUID alone, so it returns the row's current
                // TS_TreatmentList whether or not the UPDATE matched.
                UpdateString += "Select TS_TreatmentList from TreatmentList where [TreatmentListGUID] = @TreatmentListGUID";

                DeleteString = "";

                SourceTable = "TreatmentList";
                CmdType = CommandType.Text;

                // Delete is given None and DeleteString is empty. TreatmentList deletes go through
                // DeleteTreatmentListToSource.
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                // Writes the message, the HRESULT in ErrorCode, the failing line within the batch
                // and the server error number to the trace listeners, then rethrows.
                Trace.WriteLine(ex.Message);
                Trace.WriteLine("Errorcode: " + ex.ErrorCode);
                Trace.WriteLine("Linenumber: " + ex.LineNumber);
                Trace.WriteLine("Errornumber: " + ex.Number);
                throw ex;
            }
            catch (Exception ex)
            {
                // Any other exception gets only its message traced before it is rethrown.
                Trace.WriteLine(ex.Message);
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes TreatmentList rows with an inline DELETE keyed by GUID and TS_TreatmentList. A
        /// row changed since it was loaded is not removed: its version no longer equals the
        /// parameter, so zero rows match. Only SqlException is caught, traced and rethrown.
        /// </summary>
        public DataSet DeleteTreatmentListToSource(DataSet updatedDataSet)
        {

            InsertString = "";
            UpdateString = "";

            // Declare by passing a parameter object array.
            // Initialize the input parameter.
            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@TreatmentListGUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TreatmentListGUID", System.Data.DataRowVersion.Current, "");
            // The short constructor leaves @TS_TreatmentList as an input reading the Current row
            // version. This matches the explicit settings on @TreatmentListGUID above.
            deleteParams[1] = new SqlParameter("@TS_TreatmentList", System.Data.SqlDbType.Timestamp, 8, "TS_TreatmentList");

            DeleteString = "delete from [TreatmentList]\n";
            DeleteString += "where [TreatmentListGUID] = @TreatmentListGUID and TS_TreatmentList = @TS_TreatmentList";

            SourceTable = "TreatmentList";
            CmdType = CommandType.Text;

            try
            {
                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                Trace.WriteLine(ex.Message);
                Trace.WriteLine("Errorcode: " + ex.ErrorCode);
                Trace.WriteLine("Linenumber: " + ex.LineNumber);
                Trace.WriteLine("Errornumber: " + ex.Number);
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Saves new and changed LnkTreatmentList rows, each linking a treatment list to a
        /// treatment with a decimal Priority. Neither statement returns a row, so None is passed
        /// for all three UpdateRowSource arguments and nothing is copied back into the DataSet.
        /// </summary>
        public DataSet UpdateLnkTreatmentListToSource(DataSet updatedDataSet)
        {

            try
            {
                UpdateRowSource insertRowSource = UpdateRowSource.None;
                insertParams = new SqlParameter[3];
                insertParams[0] = new SqlParameter("@TreatmentList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentList_GUID", System.Data.DataRowVersion.Current, "");
                insertParams[1] = new SqlParameter("@Treatment_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Treatment_GUID", System.Data.DataRowVersion.Current, "");
                insertParams[2] = new SqlParameter("@Priority", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Priority", System.Data.DataRowVersion.Current, "");
                InsertString = "insert into [LnkTreatmentList]( [TreatmentList_GUID], [Treatment_GUID], [Priority])\n";
                InsertString += "values(@TreatmentList_GUID, @Treatment_GUID, @Priority);\n";

                UpdateRowSource updatedRowSource = UpdateRowSource.None;

                updateParams = new SqlParameter[3];
                updateParams[0] = new SqlParameter("@TreatmentList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "TreatmentList_GUID", System.Data.DataRowVersion.Current, "");
                updateParams[1] = new SqlParameter("@Treatment_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Treatment_GUID", System.Data.DataRowVersion.Current, "");
                updateParams[2] = new SqlParameter("@Priority", System.Data.SqlDbType.Decimal, 9, System.Data.ParameterDirection.Input, false, ((System.Byte)(0)), ((System.Byte)(0)), "Priority", System.Data.DataRowVersion.Current, "");
                // An update can change only Priority. The two GUIDs form the key in the WHERE
                // clause, so moving a treatment to another list takes a delete and an insert, not
                // an update.
                UpdateString = "update [LnkTreatmentList]\n";
                UpdateString += "set [Priority] = @Priority\n";
                UpdateString += "where [TreatmentList_GUID] = @TreatmentList_GUID and [Treatment_GUID] = @Treatment_GUID";

                UpdateRowSource deleteRowSope = UpdateRowSource.None;
                DeleteString = "";

                SourceTable = "LnkTreatmentList";
                CmdType = CommandType.Text;

                SaveData(updatedDataSet, insertRowSource, updatedRowSource, deleteRowSope);
            }
            catch (SqlException ex)
            {
                Trace.WriteLine(ex.Message);
                Trace.WriteLine("Errorcode: " + ex.ErrorCode);
                Trace.WriteLine("Linenumber: " + ex.LineNumber);
                Trace.WriteLine("Errornumber: " + ex.Number);
                throw ex;
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.Message);
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Deletes LnkTreatmentList rows by the TreatmentList_GUID and Treatment_GUID pair. There
        /// is no version check, so a link is removed whatever its current Priority. Only
        /// SqlException is caught, traced and rethrown.
        /// </summary>
        public DataSet DeleteLnkTreatmentListToSource(DataSet updatedDataSet)
        {

            try
            {
                InsertString = "";
                UpdateString = "";

                // Declare by passing a parameter object array.
                // Initialize the input parameter.
                deleteParams = new SqlParameter[2];
                deleteParams[0] = new SqlParameter("@TreatmentList_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "TreatmentList_GUID", System.Data.DataRowVersion.Current, "");
                deleteParams[1] = new SqlParameter("@Treatment_GUID", System.Data.SqlDbType.UniqueIdentifier, 4, System.Data.ParameterDirection.Input, false, ((System.Byte)(10)), ((System.Byte)(0)), "Treatment_GUID", System.Data.DataRowVersion.Current, "");


                // The key pair is the same one the update statement in
                // UpdateLnkTreatmentListToSource uses to find a link row.
                DeleteString = "delete from [LnkTreatmentList]\n";
                DeleteString += "where [TreatmentList_GUID] = @TreatmentList_GUID and [Treatment_GUID] = @Treatment_GUID";

                SourceTable = "LnkTreatmentList";
                CmdType = CommandType.Text;

                SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            }
            catch (SqlException ex)
            {
                Trace.WriteLine(ex.Message);
                Trace.WriteLine("Errorcode: " + ex.ErrorCode);
                Trace.WriteLine("Linenumber: " + ex.LineNumber);
                Trace.WriteLine("Errornumber: " + ex.Number);
                throw ex;
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Removes every lnkTreatmentMakroTreatmentList row that points at the given list, in one
        /// statement. It runs through DatabaseFactory.ExecuteNonQueryNoTrans, not SaveData, so no
        /// DataSet or inherited state is involved. A GUID with no links deletes nothing.
        /// </summary>
        public void DeleteLinkBetweenTreatmentListAndMacro(Guid treatmentListGuid)
        {
            string strSql = "DELETE FROM lnkTreatmentMakroTreatmentList WHERE TreatmentList_GUID = @TreatmentList_GUID";

            var pars = new List<SqlParameter>
            {
                new SqlParameter("@TreatmentList_GUID", treatmentListGuid),
            };

            DatabaseFactory.ExecuteNonQueryNoTrans(strSql, pars);
        }

        /// <summary>
        /// Replaces the given list's GUID in RegSetting rows with Setting_ID 162 by a fixed GUID
        /// literal. It uses three statements, one each for rows whose Enterprise_ID, Business_ID or
        /// Employee_ID is not null. A row with none of the three set is left unchanged. A row with
        /// more than one set is changed by the first statement that matches it, and the later ones
        /// no longer find the GUID in its SettingValue.
        /// </summary>
        public void DeleteTreatmentListInSettings(Guid treatmentListGuid)
        {
            string strSql = "UPDATE RegSetting " +
                "SET SettingValue = '00000000-0000-0000-0000-000000000000' " +
                "WHERE Setting_ID = 162 " +
                "AND Enterprise_ID IS NOT NULL " +
                "AND SettingValue = @TreatmentListGUID";

            var pars = new List<SqlParameter>
            {
                new SqlParameter("@TreatmentListGUID", treatmentListGuid),
            };

            // Each of the three statements gets its own list and its own SqlParameter object. An
            // ADO.NET SqlParameter may belong to only one SqlParameterCollection at a time.
            DatabaseFactory.ExecuteNonQueryNoTrans(strSql, pars);


            strSql = "UPDATE RegSetting " +
                "SET SettingValue = '00000000-0000-0000-0000-000000000000' " +
                "WHERE Setting_ID = 162 " +
                "AND Business_ID IS NOT NULL " +
                "AND SettingValue = @TreatmentListGUID";

            pars = new List<SqlParameter>
            {
                new SqlParameter("@TreatmentListGUID", treatmentListGuid),
            };

            // This runs after the enterprise-level statement, so only rows still holding the GUID
            // are affected.
            DatabaseFactory.ExecuteNonQueryNoTrans(strSql, pars);


            strSql = "UPDATE RegSetting " +
                "SET SettingValue = '00000000-0000-0000-0000-000000000000' " +
                "WHERE Setting_ID = 162 " +
                "AND Employee_ID IS NOT NULL " +
                "AND SettingValue = @TreatmentListGUID";

            pars = new List<SqlParameter>
            {
                new SqlParameter("@TreatmentListGUID", treatmentListGuid),
            };

            // The employee-level statement runs last. After it, no RegSetting row with Setting_ID
            // 162 and a non-null scope ID still has this GUID as its SettingValue.
            DatabaseFactory.ExecuteNonQueryNoTrans(strSql, pars);
        }
        #endregion
    }
}
