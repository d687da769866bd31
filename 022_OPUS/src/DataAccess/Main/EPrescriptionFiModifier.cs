/*
 * Records e-prescription links, health and journal sync rows, and coded-item reference data
 * through the command machinery inherited from OPUSModifier. Each method follows one pattern: it
 * fills the inherited parameter arrays, puts SQL text or a stored-procedure name into
 * InsertString, UpdateString or DeleteString, blanks any it does not use, sets SourceTable and
 * CmdType, then calls SaveData. This setup lives in instance fields, so one call must reach
 * SaveData before another method reconfigures the same object. The single-row methods build
 * parameterised text commands from their arguments and return SaveData's int. The ...ToSource
 * methods bind parameters to DataSet columns, run stored procedures through the DataSet overload
 * of SaveData and hand back the DataSet they were given.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.Entities.EprescriptionFi;

namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Holds no fields of its own. Every method writes into members inherited from OPUSModifier, so
    /// whatever a call leaves there stays until the next method on the same instance overwrites it.
    /// </summary>
    public class EPrescriptionFiModifier : OPUS.DataAccess.General.OPUSModifier
    {
        /// <summary>
        /// Stores one EPrescriptionFi row linking a sent prescription version to journal row
        /// journalId. Rows written here are what SetOldVersionsAsHiddenInJournal later groups by
        /// EraId.
        /// </summary>
        public int InsertIntoEPrescriptionFi(SentPrescription prescription, int journalId)
        {
            StringBuilder strSql = new StringBuilder();
            // Values are given directly rather than bound to columns, so each parameter's SQL type
            // is inferred from the .NET type of the property passed in.
            insertParams = new SqlParameter[7];
            insertParams[0] = new SqlParameter("@Journal_ID", journalId);
            insertParams[1] = new SqlParameter("@CreationTime", prescription.CreationDate);
            // The prescription's PrescriptionId is stored in the EraId column. All versions of one
            // prescription share it, which lets older versions be found later.
            insertParams[2] = new SqlParameter("@EraId", prescription.PrescriptionId);
            insertParams[3] = new SqlParameter("@Version", prescription.PrescriptionVersion);
            insertParams[4] = new SqlParameter("@VersionId", prescription.PrescriptionVersionId);
            insertParams[5] = new SqlParameter("@Invalidated", prescription.IsInvalidated);
            insertParams[6] = new SqlParameter("@Narcotic", prescription.IsNarcotic);

            strSql.AppendLine("INSERT INTO EPrescriptionFi (Journal_ID, CreationTime, EraId, Version, VersionId, Invalidated, Narcotic) ");
            strSql.AppendLine("VALUES ");
            strSql.AppendLine("(@Journal_ID, @CreationTime, @EraId, @Version, @VersionId, @Invalidated, @Narcotic); ");

            // Only the insert text is filled in; the update and delete strings are set empty for
            // this call.
            InsertString = strSql.ToString();
            UpdateString = "";
            DeleteString = "";
            SourceTable = "EPrescriptionFi";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Hides every other journal entry that carries a version of the same prescription.
        /// Example: if EraId rows exist for journals 10, 11 and 12 and latestJournalId is 12, then
        /// Journal rows 10 and 11 get Skjult = 1 and 12 is left as it is. Because the latest id is
        /// excluded by the subquery, this works whether or not the newest EPrescriptionFi row has
        /// been inserted yet.
        /// </summary>
        internal int SetOldVersionsAsHiddenInJournal(SentPrescription sentPrescription, int latestJournalId)
        {
            StringBuilder strSql = new StringBuilder();
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@EraId", sentPrescription.PrescriptionId);
            updateParams[1] = new SqlParameter("@Journal_ID", latestJournalId);


            // The WHERE clause reaches Journal through EPrescriptionFi, so journals with no
            // EPrescriptionFi row for this EraId are never touched.
            strSql.AppendLine("UPDATE Journal SET Skjult = 1 WHERE ID IN " );
            strSql.AppendLine("    (SELECT Journal_ID FROM EPrescriptionFi WHERE EraId = @EraId AND Journal_ID <> @Journal_ID);");

            InsertString = "";
            UpdateString = strSql.ToString();
            DeleteString = "";
            // SourceTable names Journal here, not EPrescriptionFi, because Journal is the table
            // the UPDATE changes.
            SourceTable = "Journal";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        //********************* CODED ITEM FI ********************
        public virtual DataSet UpdateCodedItemFiToSource(System.Data.DataSet updatedDataSet)
        {
            // The four-argument SqlParameter constructor binds each parameter to a DataSet column
            // by name (the last argument), so values are read per row rather than set here. With
            // SQL Server, a string longer than the declared size, such as a Code over 20
            // characters, is cut to that size when sent.
            this.insertParams = new SqlParameter[9];
            // Insert parameters leave out CodedItemID; the update and delete sets below use it to
            // identify the existing row.
            this.insertParams[0] = new SqlParameter("@CodedSystemType", System.Data.SqlDbType.Int, 4, "CodedSystemType");
            this.insertParams[1] = new SqlParameter("@Code", System.Data.SqlDbType.NVarChar, 20, "Code");
            this.insertParams[2] = new SqlParameter("@Status", System.Data.SqlDbType.Int, 4, "Status");
            this.insertParams[3] = new SqlParameter("@ShortNameFi", System.Data.SqlDbType.NVarChar, 50, "ShortNameFi");
            this.insertParams[4] = new SqlParameter("@ShortNameSv", System.Data.SqlDbType.NVarChar, 50, "ShortNameSv");
            this.insertParams[5] = new SqlParameter("@LongNameFi", System.Data.SqlDbType.NVarChar, 255, "LongNameFi");
            this.insertParams[6] = new SqlParameter("@LongNameSv", System.Data.SqlDbType.NVarChar, 255, "LongNameSv");
            this.insertParams[7] = new SqlParameter("@ParentCode", System.Data.SqlDbType.NVarChar, 20, "ParentCode");
            this.insertParams[8] = new SqlParameter("@HasChildren", System.Data.SqlDbType.Bit, 1, "HasChildren");

            this.updateParams = new SqlParameter[10];
            this.updateParams[0] = new SqlParameter("@CodedItemID", System.Data.SqlDbType.Int, 4, "CodedItemID");
            this.updateParams[1] = new SqlParameter("@CodedSystemType", System.Data.SqlDbType.Int, 4, "CodedSystemType");
            this.updateParams[2] = new SqlParameter("@Code", System.Data.SqlDbType.NVarChar, 20, "Code");
            this.updateParams[3] = new SqlParameter("@Status", System.Data.SqlDbType.Int, 4, "Status");
            this.updateParams[4] = new SqlParameter("@ShortNameFi", System.Data.SqlDbType.NVarChar, 50, "ShortNameFi");
            this.updateParams[5] = new SqlParameter("@ShortNameSv", System.Data.SqlDbType.NVarChar, 50, "ShortNameSv");
            this.updateParams[6] = new SqlParameter("@LongNameFi", System.Data.SqlDbType.NVarChar, 255, "LongNameFi");
            this.updateParams[7] = new SqlParameter("@LongNameSv", System.Data.SqlDbType.NVarChar, 255, "LongNameSv");
            this.updateParams[8] = new SqlParameter("@ParentCode", System.Data.SqlDbType.NVarChar, 20, "ParentCode");
            this.updateParams[9] = new SqlParameter("@HasChildren", System.Data.SqlDbType.Bit, 1, "HasChildren");

            // Deleting needs only the key column, so one parameter is enough.
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@CodedItemID", System.Data.SqlDbType.Int, 4, "CodedItemID");

            this.InsertString = "InsertCodedItemFi";
            this.UpdateString = "UpdateCodedItemFi";
            this.DeleteString = "DeleteCodedItemFi";
            this.SourceTable = "CodedItemFi";
            this.CmdType = CommandType.StoredProcedure;

            // The three UpdateRowSource arguments ask for FirstReturnedRecord twice and None once.
            // With FirstReturnedRecord, ADO.NET copies the first row a command returns back into
            // the DataRow, which lets values set on the server reach the DataSet. SaveData's own
            // return value is discarded.
            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            // The same DataSet object passed in is returned, so the caller already holds any
            // changes made to it.
            return updatedDataSet;
        }

        //********************* LNK CODED ITEM FLAG FI ********************
        public virtual DataSet UpdateLnkCodedItemFlagFiToSource(System.Data.DataSet updatedDataSet)
        {
            // Link rows are identified by the pair CodedItem_ID and Flag_ID; both are bound for
            // insert and delete alike.
            this.insertParams = new SqlParameter[2];
            this.insertParams[0] = new SqlParameter("@CodedItem_ID", System.Data.SqlDbType.Int, 4, "CodedItem_ID");
            this.insertParams[1] = new SqlParameter("@Flag_ID", System.Data.SqlDbType.Int, 4, "Flag_ID");

            this.deleteParams = new SqlParameter[2];
            this.deleteParams[0] = new SqlParameter("@CodedItem_ID", System.Data.SqlDbType.Int, 4, "CodedItem_ID");
            this.deleteParams[1] = new SqlParameter("@Flag_ID", System.Data.SqlDbType.Int, 4, "Flag_ID");

            this.InsertString = "InsertLnkCodedItemFlagFi";
            // No update command is configured for link rows; only insert and delete text is
            // supplied.
            this.UpdateString = "";
            this.DeleteString = "DeleteLnkCodedItemFlagFi";
            this.SourceTable = "LnkCodedItemFlagFi";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        //********************* CODED ITEM FLAG FI ********************
        public virtual DataSet UpdateCodedItemFlagFiToSource(System.Data.DataSet updatedDataSet)
        {
            // A flag is inserted by Name alone and deleted by FlagID alone. Like the other
            // ...ToSource methods, there is no update command here.
            this.insertParams = new SqlParameter[1];
            this.insertParams[0] = new SqlParameter("@Name", System.Data.SqlDbType.NVarChar, 60, "Name");

            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@FlagID", System.Data.SqlDbType.Int, 4, "FlagID");

            this.InsertString = "InsertCodedItemFlagFi";
            this.UpdateString = "";
            this.DeleteString = "DeleteCodedItemFlagFi";
            this.SourceTable = "CodedItemFlagFi";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        //********************* CODED ITEM RELATED CODE FI ********************
        public virtual DataSet UpdateCodedItemRelatedCodeFiToSource(System.Data.DataSet updatedDataSet)
        {
            // Related codes are identified by CodedItem_ID plus RelatedCode, so deleting one code
            // leaves the item's other related codes in place.
            this.insertParams = new SqlParameter[2];
            this.insertParams[0] = new SqlParameter("@CodedItem_ID", System.Data.SqlDbType.Int, 4, "CodedItem_ID");
            this.insertParams[1] = new SqlParameter("@RelatedCode", System.Data.SqlDbType.NVarChar, 20, "RelatedCode");

            this.deleteParams = new SqlParameter[2];
            this.deleteParams[0] = new SqlParameter("@CodedItem_ID", System.Data.SqlDbType.Int, 4, "CodedItem_ID");
            this.deleteParams[1] = new SqlParameter("@RelatedCode", System.Data.SqlDbType.NVarChar, 20, "RelatedCode");

            this.InsertString = "InsertCodedItemRelatedCodeFi";
            this.UpdateString = "";
            this.DeleteString = "DeleteCodedItemRelatedCodeFi";
            this.SourceTable = "CodedItemRelatedCodeFi";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        //********************* CODED SYSTEM VERSION FI ********************
        public virtual DataSet UpdateCodedSystemVersionFiToSource(System.Data.DataSet updatedDataSet)
        {
            // Follows the same shape as UpdateCodedItemFiToSource: insert without the key, update
            // and delete keyed on CodedSystemVersionID.
            this.insertParams = new SqlParameter[3];
            this.insertParams[0] = new SqlParameter("@CodedSystemType", System.Data.SqlDbType.Int, 4, "CodedSystemType");
            this.insertParams[1] = new SqlParameter("@Version", System.Data.SqlDbType.NVarChar, 100, "Version");
            this.insertParams[2] = new SqlParameter("@IsUpdate", System.Data.SqlDbType.Bit, 1, "IsUpdate");

            this.updateParams = new SqlParameter[4];
            this.updateParams[0] = new SqlParameter("@CodedSystemVersionID", System.Data.SqlDbType.Int, 4, "CodedSystemVersionID");
            this.updateParams[1] = new SqlParameter("@CodedSystemType", System.Data.SqlDbType.Int, 4, "CodedSystemType");
            this.updateParams[2] = new SqlParameter("@Version", System.Data.SqlDbType.NVarChar, 100, "Version");
            this.updateParams[3] = new SqlParameter("@IsUpdate", System.Data.SqlDbType.Bit, 1, "IsUpdate");

            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@CodedSystemVersionID", System.Data.SqlDbType.Int, 4, "CodedSystemVersionID");

            this.InsertString = "InsertCodedSystemVersionFi";
            this.UpdateString = "UpdateCodedSystemVersionFi";
            this.DeleteString = "DeleteCodedSystemVersionFi";
            this.SourceTable = "CodedSystemVersionFi";
            this.CmdType = CommandType.StoredProcedure;

            this.SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }

        /// <summary>
        /// Inserts a HealthEArchiveFi row carrying only Health_ID; Entry_OID and ServiceEvent_OID
        /// get whatever the table defaults to until ConfirmAddHealthSchemeToEArchive fills them in.
        /// </summary>
        internal int AddHealthSchemeToEArchive(int healthID)
        {
            StringBuilder strSql = new StringBuilder();
            insertParams = new SqlParameter[1];
            insertParams[0] = new SqlParameter("@Health_ID", healthID);

            strSql.AppendLine("INSERT INTO HealthEArchiveFi (Health_ID) ");
            strSql.AppendLine("VALUES ");
            strSql.AppendLine("(@Health_ID); ");

            InsertString = strSql.ToString();
            UpdateString = "";
            DeleteString = "";
            SourceTable = "HealthEArchiveFi";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Same insert as the one-argument overload, but it stores both identifiers at once, so no
        /// later confirm step is needed for this row.
        /// </summary>
        internal int AddHealthSchemeToEArchive(int healthID, string entryOid, string serviceEventOid)
        {
            StringBuilder strSql = new StringBuilder();
            insertParams = new SqlParameter[3];
            insertParams[0] = new SqlParameter("@Health_ID", healthID);
            insertParams[1] = new SqlParameter("@Entry_OID", entryOid);
            insertParams[2] = new SqlParameter("@ServiceEvent_OID", serviceEventOid);

            strSql.AppendLine("INSERT INTO HealthEArchiveFi (Health_ID, Entry_OID, ServiceEvent_OID) ");
            strSql.AppendLine("VALUES ");
            strSql.AppendLine("(@Health_ID, @Entry_OID, @ServiceEvent_OID); ");

            InsertString = strSql.ToString();
            UpdateString = "";
            DeleteString = "";
            SourceTable = "HealthEArchiveFi";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Updates an existing row only: if no HealthEArchiveFi row has this Health_ID, the UPDATE
        /// matches nothing and no row is created.
        /// </summary>
        internal int ConfirmAddHealthSchemeToEArchive(int healthID, string entryOid, string serviceEventOid)
        {
            this.updateParams = new SqlParameter[3];
            this.updateParams[0] = new SqlParameter("@Health_ID", healthID);
            this.updateParams[1] = new SqlParameter("@Entry_OID", entryOid);
            this.updateParams[2] = new SqlParameter("@ServiceEvent_OID", serviceEventOid);

            string strSql = "UPDATE HealthEArchiveFi SET Entry_OID = @Entry_OID, ServiceEvent_OID = @ServiceEvent_OID WHERE Health_ID = @Health_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "HealthEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Stores isUpdated as given, so false is written as 0. StalsaNixRowIsUpdatedFlag instead
        /// writes NULL for false on journal rows.
        /// </summary>
        internal int SetHealthSchemeIsUpdatedFlag(int healthID, bool isUpdated)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Health_ID", healthID);
            this.updateParams[1] = new SqlParameter("@IsUpdated", isUpdated);

            string strSql = "UPDATE HealthEArchiveFi SET IsUpdated = @IsUpdated WHERE Health_ID = @Health_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "HealthEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Marks the health row while keeping it; DeleteHealthRowFromEArchive removes it instead.
        /// </summary>
        internal int SetHealthSchemeIsDeletedFlag(int healthID, bool isDeleted)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Health_ID", healthID);
            this.updateParams[1] = new SqlParameter("@IsDeleted", isDeleted);

            string strSql = "UPDATE HealthEArchiveFi SET IsDeleted = @IsDeleted WHERE Health_ID = @Health_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "HealthEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Adds one JournalEArchiveFi row with its status and OID values filled in. toothNo and
        /// surface are stored as given here, including 0, whereas UpdateJournalData turns 0 into
        /// NULL.
        /// </summary>
        internal int AddJournalRowToSyncTable(int journalId, int pid, int opusCode, int toothNo, int surface, Guid treatmentGuid, string statusId, string serviceEventOid, string specificOid)
        {
            StringBuilder strSql = new StringBuilder();
            insertParams = new SqlParameter[9];
            insertParams[0] = new SqlParameter("@Journal_ID", journalId);
            insertParams[1] = new SqlParameter("@PID", pid);
            insertParams[2] = new SqlParameter("@OpusCode", opusCode);
            insertParams[3] = new SqlParameter("@ToothNo", toothNo);
            insertParams[4] = new SqlParameter("@Surface", surface);
            insertParams[5] = new SqlParameter("@TreatmentGuid", treatmentGuid);
            insertParams[6] = new SqlParameter("@Status_ID", statusId);
            insertParams[7] = new SqlParameter("@ServiceEvent_OID", serviceEventOid);
            insertParams[8] = new SqlParameter("@Specific_OID", specificOid);

            // convert to NULL if .Empty
            if (treatmentGuid == Guid.Empty)
            {
                // A parameter whose Value is a .NET null is not sent as SQL NULL; DBNull.Value is,
                // which is why the empty cases are replaced with it.
                insertParams[5].Value = System.DBNull.Value;
            }
            // Blank text counts as missing too: "", null and whitespace-only values all become
            // NULL, so the column never holds an empty string from this path.
            if (string.IsNullOrWhiteSpace(specificOid))
            {
                insertParams[8].Value = System.DBNull.Value;
            }

            strSql.AppendLine("INSERT INTO JournalEArchiveFi (Journal_ID, PID, OpusCode, ToothNo, Surface, TreatmentGuid, Status_ID, ServiceEvent_OID, Specific_OID) ");
            strSql.AppendLine("VALUES ");
            strSql.AppendLine("(@Journal_ID, @PID, @OpusCode, @ToothNo, @Surface, @TreatmentGuid, @Status_ID, @ServiceEvent_OID, @Specific_OID); ");

            InsertString = strSql.ToString();
            UpdateString = "";
            DeleteString = "";
            SourceTable = "JournalEArchiveFi";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Adds a JournalEArchiveFi row for a treatment-plan entry. Status_ID, ServiceEvent_OID and
        /// Specific_OID are left out of the column list, so they take the table defaults.
        /// </summary>
        internal int AddJournalRowToSyncTable(int journalId, int pid, int opusCode, int toothNo, int surface, Guid treatmentGuid, short treatmentPlanStatus)
        {
            StringBuilder strSql = new StringBuilder();
            insertParams = new SqlParameter[7];
            insertParams[0] = new SqlParameter("@Journal_ID", journalId);
            insertParams[1] = new SqlParameter("@PID", pid);
            insertParams[2] = new SqlParameter("@OpusCode", opusCode);
            insertParams[3] = new SqlParameter("@ToothNo", toothNo);
            insertParams[4] = new SqlParameter("@Surface", surface);
            insertParams[5] = new SqlParameter("@TreatmentGuid", treatmentGuid);
            insertParams[6] = new SqlParameter("@TreatmentPlanStatus", treatmentPlanStatus);

            // convert to NULL if .Empty
            if (treatmentGuid == Guid.Empty)
            {
                // A row stored with a NULL TreatmentGuid can never be matched by the equality test
                // in SetExecutedTreatmentPlanReadyForSync, because SQL equality with NULL is never
                // true.
                insertParams[5].Value = System.DBNull.Value;
            }
            // -1 means no plan status. Example: treatmentPlanStatus -1 stores NULL, while 1 stores
            // 1, a value SetExecutedTreatmentPlanReadyForSync can later turn into 0.
            if (treatmentPlanStatus == -1)
            {
                insertParams[6].Value = System.DBNull.Value;
            }

            strSql.AppendLine("INSERT INTO JournalEArchiveFi (Journal_ID, PID, OpusCode, ToothNo, Surface, TreatmentGuid, TreatmentPlanStatus) ");
            strSql.AppendLine("VALUES ");
            strSql.AppendLine("(@Journal_ID, @PID, @OpusCode, @ToothNo, @Surface, @TreatmentGuid, @TreatmentPlanStatus); ");

            InsertString = strSql.ToString();
            UpdateString = "";
            DeleteString = "";
            SourceTable = "JournalEArchiveFi";
            CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Overwrites all three sync columns on the row for journalId. Blank specificOid becomes
        /// NULL, the same rule the first AddJournalRowToSyncTable overload applies, so a value is
        /// stored in the same form whether it is inserted or updated.
        /// </summary>
        internal int UpdateJournalRowInSyncTable(int journalId, string statusId, string serviceEventOid, string specificOid)
        {
            this.updateParams = new SqlParameter[4];
            this.updateParams[0] = new SqlParameter("@Journal_ID", journalId);
            this.updateParams[1] = new SqlParameter("@Status_ID", statusId);
            this.updateParams[2] = new SqlParameter("@ServiceEvent_OID", serviceEventOid);
            this.updateParams[3] = new SqlParameter("@Specific_OID", specificOid);

            if (string.IsNullOrWhiteSpace(specificOid))
            {
                this.updateParams[3].Value = System.DBNull.Value;
            }

            string strSql = "UPDATE JournalEArchiveFi SET Status_ID = @Status_ID, ServiceEvent_OID = @ServiceEvent_OID, Specific_OID = @Specific_OID WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Only true is stored as a value; false is stored as NULL, not 0. Example: isUpdated false
        /// leaves IsUpdated NULL for that journal row.
        /// </summary>
        internal int StalsaNixRowIsUpdatedFlag(int journalId, bool isUpdated)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Journal_ID", journalId);
            this.updateParams[1] = new SqlParameter("@IsUpdated", isUpdated);

            if (!isUpdated)
            {
                this.updateParams[1].Value = System.DBNull.Value;
            }

            string strSql = "UPDATE JournalEArchiveFi SET IsUpdated = @IsUpdated WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Rewrites the code, tooth and surface of an existing sync row. Zero tooth or surface is
        /// stored as NULL, while opusCode is always stored as given. Example: (55, 1234, 0, 3) sets
        /// OpusCode 1234, ToothNo NULL and Surface 3 on the row with Journal_ID 55.
        /// </summary>
        internal int UpdateJournalData(int journalId, int opusCode, int toothNo, int surface)
        {
            this.updateParams = new SqlParameter[4];
            this.updateParams[0] = new SqlParameter("@Journal_ID", journalId);
            this.updateParams[1] = new SqlParameter("@OpusCode", opusCode);
            this.updateParams[2] = new SqlParameter("@ToothNo", toothNo);
            this.updateParams[3] = new SqlParameter("@Surface", surface);

            if (toothNo == 0)
            {
                this.updateParams[2].Value = System.DBNull.Value;
            }
            if (surface == 0)
            {
                this.updateParams[3].Value = System.DBNull.Value;
            }

            string strSql = "UPDATE JournalEArchiveFi SET OpusCode = @OpusCode, ToothNo = @ToothNo, Surface = @Surface WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Removes the sync row outright. StalsaNixRowIsDeletedFlag instead keeps the row and
        /// marks it.
        /// </summary>
        internal int DeleteJournalRowFromEArchive(int journalId)
        {
            // Only deleteParams and DeleteString are set for this call; the insert and update
            // strings are blanked.
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@Journal_ID", journalId);

            string strSql = "DELETE FROM JournalEArchiveFi WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = strSql;
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Unlike StalsaNixRowIsUpdatedFlag, false is stored as 0 here, not as NULL.
        /// </summary>
        internal int StalsaNixRowIsDeletedFlag(int journalId, bool isDeleted)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Journal_ID", journalId);
            this.updateParams[1] = new SqlParameter("@IsDeleted", isDeleted);

            string strSql = "UPDATE JournalEArchiveFi SET IsDeleted = @IsDeleted WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Keyed by Status_ID rather than Journal_ID, so every sync row sharing that status id gets
        /// the same Entry_OID. Example: three rows with one status id are all updated by a single
        /// call.
        /// </summary>
        internal int SetEntryOid(string statusId, string entryOid)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Status_ID", statusId);
            this.updateParams[1] = new SqlParameter("@Entry_OID", entryOid);
            string strSql = "UPDATE JournalEArchiveFi SET Entry_OID = @Entry_OID WHERE Status_ID = @Status_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Changes only Specific_OID for one journal row; blank input is stored as NULL, matching
        /// the insert and update paths.
        /// </summary>
        internal int SetSpecificOid(int journalId, string specificOid)
        {
            this.updateParams = new SqlParameter[2];
            this.updateParams[0] = new SqlParameter("@Journal_ID", journalId);
            this.updateParams[1] = new SqlParameter("@Specific_OID", specificOid);

            if (string.IsNullOrWhiteSpace(specificOid))
            {
                this.updateParams[1].Value = System.DBNull.Value;
            }

            string strSql = "UPDATE JournalEArchiveFi SET Specific_OID = @Specific_OID WHERE Journal_ID = @Journal_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Clears status and OID links for every row with this status id. Entry_OID and the
        /// IsUpdated and IsDeleted flags are left as they are. Once cleared, these rows no longer
        /// carry the status id, so a later SetEntryOid for it will not reach them.
        /// </summary>
        internal int ClearSyncDataForStatusId(string statusId)
        {
            this.updateParams = new SqlParameter[1];
            this.updateParams[0] = new SqlParameter("@Status_ID", statusId);

            string strSql = "UPDATE JournalEArchiveFi SET Status_ID = NULL, ServiceEvent_OID = NULL, Specific_OID = NULL WHERE Status_ID = @Status_ID ";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Removes the health row outright, whereas SetHealthSchemeIsDeletedFlag keeps it and marks
        /// it.
        /// </summary>
        internal int DeleteHealthRowFromEArchive(int healthID)
        {
            this.deleteParams = new SqlParameter[1];
            this.deleteParams[0] = new SqlParameter("@Health_ID", healthID);

            string strSql = "DELETE FROM HealthEArchiveFi WHERE Health_ID = @Health_ID ";

            this.InsertString = "";
            this.UpdateString = "";
            this.DeleteString = strSql;
            this.SourceTable = "HealthEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }

        /// <summary>
        /// Moves rows for this treatment from plan status 1 to 0; rows with NULL or any other
        /// status are untouched. A repeated call finds no rows still at 1 and changes nothing.
        /// </summary>
        internal int SetExecutedTreatmentPlanReadyForSync(Guid treatmentGuid)
        {
            this.updateParams = new SqlParameter[1];
            this.updateParams[0] = new SqlParameter("@TreatmentGuid", treatmentGuid);

            string strSql = "UPDATE JournalEArchiveFi SET TreatmentPlanStatus = 0 WHERE TreatmentGuid = @TreatmentGuid AND TreatmentPlanStatus = 1";

            this.InsertString = "";
            this.UpdateString = strSql;
            this.DeleteString = "";
            this.SourceTable = "JournalEArchiveFi";
            this.CmdType = CommandType.Text;

            return this.SaveData();
        }
    }
}
