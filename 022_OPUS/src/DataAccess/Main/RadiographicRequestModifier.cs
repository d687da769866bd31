/*
 * Writes radiology request data: new RadiographicRequest and Journal rows that return their
 * identity values, content and status updates on HL7Message rows, and batch saves of the
 * RadiographicLocation and RadiographicExamType tables. The single-statement methods build a
 * SqlParameter list and pass SQL text to the static DatabaseFactory helpers, so they share no
 * instance state. The two table-save methods instead fill the inherited parameter arrays and
 * command strings and then call SaveData, and each of them overwrites what the other set.
 * GetNewAccessionNumber takes each number from counter settings kept in RegSetting.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
    public class RadiographicRequestModifier : OPUS.DataAccess.General.OPUSModifier
    {
        public RadiographicRequestModifier() : base() { }
        #region Public methods
        /// <summary>
        /// Save the radiographic data
        /// </summary>
        /// <param name="obr4Field_1">The OBR4 field 1</param>
        /// <param name="obr4Field_2">The OBR4 field 2</param>
        /// <param name="examDescription">The description of the examination</param>
        /// <param name="dicomModality">The DICOM modality</param>
        /// <param name="modalityCode">The modality code</param>
        /// <param name="modalityDescription">The modality description</param>
        /// <param name="scheduled">The scheduled date</param>
        /// <param name="accessionNumber">Accession number</param>
        public int SaveRadiographicRequest(int actorId, string obr4Field_1, string obr4Field_2, string examDescription, string dicomModality, string modalityCode, string modalityDescription, DateTime scheduled, string accessionNumber)
        {
            // CreatedDate is taken from DateTime.Now, which is the local clock of the machine
            // running this code, not a value from the caller or the database.
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@Actor_Id", actorId),
                new SqlParameter("@OBR4Field_1", obr4Field_1),
                new SqlParameter("@OBR4Field_2", obr4Field_2),
                new SqlParameter("@ExamDescription", examDescription),
                new SqlParameter("@DicomModality", dicomModality),
                new SqlParameter("@ModalityCode", modalityCode),
                new SqlParameter("@ModalityDescription", modalityDescription),
                new SqlParameter("@Scheduled", scheduled),
                new SqlParameter("@CreatedDate", DateTime.Now),
                new SqlParameter("@AccessionNumber", accessionNumber)
            };

            string query = "INSERT INTO RadiographicRequest (Actor_Id, OBR4Field_1, OBR4Field_2, ExamDescription, DicomModality, ModalityCode, ModalityDescription, Scheduled, CreatedDate, AccessionNumber) " +
                "VALUES (@Actor_Id, @OBR4Field_1, @OBR4Field_2, @ExamDescription, @DicomModality, @ModalityCode, @ModalityDescription, @Scheduled, @CreatedDate, @AccessionNumber); " +
                "SELECT @@IDENTITY";

            // The batch ends with SELECT @@IDENTITY. ExecuteScalar's result is returned directly,
            // so callers receive the identity value produced by this insert.
            return DatabaseFactory.ExecuteScalar(query, null, param);
        }

        /// <summary>
        /// Save the HL7 message
        /// </summary>
        /// <param name="messageId">The Id of the message</param>
        /// <param name="messageType">The type of the message</param>
        /// <param name="message">The message to add</param>
        /// <param name="status">The status code</param>
        public void SaveMessage(int messageId, int messageType, string message, int status)
        {
            // This is the same statement as HL7Modifier.SaveMessage. It fills MessageType, Message
            // and Status on an existing HL7Message row matched by Id. An unknown messageId changes
            // no row, and nothing here checks the affected count.
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@MessageId", messageId),
                new SqlParameter("@MessageType", messageType),
                new SqlParameter("@Message", message),
                new SqlParameter("@Status", status)
            };
            DatabaseFactory.ExecuteNonQuery(
                "UPDATE HL7Message SET MessageType = @MessageType, Message = @Message, Status = @Status WHERE Id = @MessageId; ",
                null, param, 30);
        }

        /// <summary>
        /// Save the journal record
        /// </summary>
        /// <param name="userId">The user id</param>
        /// <param name="actorId">The Id of the actor</param>
        /// <param name="blid">The location Id</param>
        /// <param name="elid">The department Id</param>
        /// <param name="codeX">The CodeX value</param>
        /// <param name="text">The record text</param>
        /// <param name="recordDate">The date of the record</param>
        /// <param name="messageId">The message Id</param>
        public int SaveJournalRecord(int userId, int actorId, int blid, int elid, int codeX, string text, DateTime recordDate, int messageId)
        {
            // elid is bound to BID and blid to RID. Kode, Fakturert and Status are fixed values,
            // and RefTBID links the row to messageId. Unlike HL7Modifier.SaveInitialJournalRecord,
            // CodeX comes from the caller and RefTB is left unset.
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@User_Id", userId),
                new SqlParameter("@BID", elid),
                new SqlParameter("@RID", blid),
                new SqlParameter("@PID", actorId),
                new SqlParameter("@Kode", 22110),
                new SqlParameter("@CodeX", codeX),
                new SqlParameter("@Tekst", text),
                new SqlParameter("@Dato", recordDate),
                new SqlParameter("@Fakturert", 1),
                new SqlParameter("@Status", "U"),
                new SqlParameter("@RefTBID", messageId),
            };

            string query = "INSERT INTO Journal (User_Id, BID, RID, PID, Kode, CodeX, Tekst, Dato, Fakturert, Status, RefTBID) " +
                "VALUES (@User_Id, @BID, @RID, @PID, @Kode, @CodeX, @Tekst, @Dato, @Fakturert, @Status, @RefTBID); " +
                "SELECT @@IDENTITY";

            return DatabaseFactory.ExecuteScalar(query, null, param);
        }

        /// <summary>
        /// Get new accession number
        /// </summary>
        public string GetNewAccessionNumber()
        {
            try
            {
                // The counter in Setting_ID 434 is incremented and read back inside one
                // transaction, so @NewCounter is the value this batch wrote. The prefix and start
                // number are read after the commit. Example: prefix 'RX', start 1000 and counter
                // 41 before the call give counter 42 and 'RX1042'.
                string query =
                    "BEGIN TRAN;" +
                    "UPDATE RegSetting SET SettingValue = (SELECT SettingValue + 1 FROM RegSetting WHERE Setting_ID = 434) WHERE Setting_ID = 434; " +
                    "DECLARE @NewCounter INT = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 434);" +
                    "COMMIT TRAN;" +
                    "DECLARE @Prefix VARCHAR(10) = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 432); " +
                    "DECLARE @StartNumber BIGINT = (SELECT SettingValue FROM RegSetting WHERE Setting_ID = 433); " +
                    "SELECT CONCAT(@Prefix, @StartNumber + @NewCounter) AS AccessionNumber; ";

                // CONCAT treats NULL as empty. A NULL start or counter makes the sum NULL and
                // leaves only the prefix, and @Prefix is VARCHAR(10), so a longer stored prefix is
                // cut to 10 characters. Each call uses up one counter value even if the number is
                // never stored.
                return DatabaseFactory.ExecuteDataSet(query, null, null, null, 30, CommandType.Text).Tables[0].Rows[0]["AccessionNumber"].ToString();
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Update the status of the message
        /// </summary>
        /// <param name="messageId">The message Id</param>
        /// <param name="sendDate">The date of sent</param>
        /// <param name="status">The status code</param>
        public void UpdateStatus(int messageId, DateTime sendDate, int status)
        {
            // This sets SendDate and Status on the row with Id = messageId, matching
            // HL7Modifier.UpdateInitialRecord. MessageType and Message keep their values.
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@MessageId", messageId),
                new SqlParameter("@SendDate", sendDate),
                new SqlParameter("@Status", status)
            };

            DatabaseFactory.ExecuteNonQuery(
                "UPDATE HL7Message SET SendDate = @SendDate, Status = @Status WHERE Id = @MessageId; ",
                null, param, 30);
        }
        public DataSet SaveRadiographicLocation(DataSet dataSet)
        {
            // Each parameter names a source column, so the save takes values from each DataSet
            // row's Code, Description and ID columns rather than from fixed arguments.
            this.insertParams = new List<SqlParameter>
            {
                new SqlParameter("@Code", SqlDbType.VarChar, 50, "Code"),
                new SqlParameter("@Description", SqlDbType.VarChar, 50, "Description")
            }.ToArray();

            // The update needs ID to find the row it changes, and the delete binds only ID.
            this.updateParams = new List<SqlParameter>
            {
                new SqlParameter("@ID", SqlDbType.Int, 4, "ID"),
                new SqlParameter("@Code", SqlDbType.VarChar, 50, "Code"),
                new SqlParameter("@Description", SqlDbType.VarChar, 50, "Description")
            }.ToArray();

            this.deleteParams = new List<SqlParameter>
            {
                new SqlParameter("@ID", SqlDbType.Int, 4, "ID")
            }.ToArray();

            // ID is not in the insert list, so the database assigns it. This insert selects
            // nothing, so the statement itself returns no new ID that could be copied back into
            // the row.
            this.InsertString = "INSERT INTO RadiographicLocation (Code, Description) VALUES (@Code, @Description); ";
            this.UpdateString = "UPDATE RadiographicLocation SET Code = @Code, Description = @Description WHERE ID = @ID; ";
            this.DeleteString = "DELETE FROM RadiographicLocation WHERE ID = @ID; ";
            this.CmdType = CommandType.Text;

            // All six inherited command fields are assigned just above, so this call works with
            // this table's commands and not with those left by an earlier call on the same
            // instance.
            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // Returns the same DataSet instance that was passed in, after SaveData has handled it.
            return dataSet;
        }

        public DataSet SaveRadiographicExam(DataSet dataSet)
        {
            // OBR4Field_1 is bound as Int here, DicomModality as VarChar of size 2, and the other
            // text columns as size 50.
            this.insertParams = new List<SqlParameter>
            {
                new SqlParameter("@OBR4Field_1", SqlDbType.Int, 4, "OBR4Field_1"),
                new SqlParameter("@OBR4Field_2", SqlDbType.VarChar, 50, "OBR4Field_2"),
                new SqlParameter("@Description", SqlDbType.VarChar, 50, "Description"),
                new SqlParameter("@DicomModality", SqlDbType.VarChar, 2, "DicomModality")
            }.ToArray();

            this.updateParams = new List<SqlParameter>
            {
                new SqlParameter("@ID", SqlDbType.Int, 4, "ID"),
                new SqlParameter("@OBR4Field_1", SqlDbType.Int, 4, "OBR4Field_1"),
                new SqlParameter("@OBR4Field_2", SqlDbType.VarChar, 50, "OBR4Field_2"),
                new SqlParameter("@Description", SqlDbType.VarChar, 50, "Description"),
                new SqlParameter("@DicomModality", SqlDbType.VarChar, 2, "DicomModality")
            }.ToArray();

            this.deleteParams = new List<SqlParameter>
            {
                new SqlParameter("@ID", SqlDbType.Int, 4, "ID")
            }.ToArray();

            // This follows the same pattern as SaveRadiographicLocation, aimed at
            // RadiographicExamType. The database assigns ID on insert, and ID is the key for
            // update and delete.
            this.InsertString = "INSERT INTO RadiographicExamType (OBR4Field_1, OBR4Field_2, Description, DicomModality) VALUES (@OBR4Field_1, @OBR4Field_2, @Description, @DicomModality); ";
            this.UpdateString = "UPDATE RadiographicExamType SET OBR4Field_1 = @OBR4Field_1, OBR4Field_2 = @OBR4Field_2, Description = @Description, DicomModality = @DicomModality WHERE ID = @ID; ";
            this.DeleteString = "DELETE FROM RadiographicExamType WHERE ID = @ID; ";
            this.CmdType = CommandType.Text;

            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // The caller gets back the DataSet it passed in.
            return dataSet;
        }
        #endregion
    }
}
