using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.DataAccess.Main
{
    public class HL7Modifier : OPUS.DataAccess.General.OPUSModifier
    {
        public HL7Modifier() : base() { }
        #region Public methods
        /// <summary>
        /// Saves the initial data
        /// </summary>
        /// <param name="firstname">The firstname</param>
        /// <param name="lastname">The lastname</param>
        /// <param name="ssn">The ssn of the person</param>
        /// <param name="birthDate">The birthday</param>
        /// <param name="sex">The sex</param>
        public int SaveInitialRecord(int actorId, string firstname, string lastname, string ssn, DateTime birthDate, int sex, DateTime createdDate)
        {
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@Actor_Id", actorId),
                new SqlParameter("@Firstname", firstname),
                new SqlParameter("@Lastname", lastname),
                new SqlParameter("@SSN", ssn),
                new SqlParameter("@BirthDate", birthDate),
                new SqlParameter("@Sex", sex),
                new SqlParameter("@CreatedDate", createdDate)
            };

            string query = "INSERT INTO HL7Message (Actor_Id, Firstname, Lastname, BirthDate, SSN, Sex, CreatedDate) " +
                "VALUES (@Actor_Id, @Firstname, @Lastname, @BirthDate, @SSN, @Sex, @CreatedDate); " +
                "SELECT @@IDENTITY";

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
        /// Save the initital journal record
        /// </summary>
        /// <param name="userId">The user id</param>
        /// <param name="actorId">The Id of the actor</param>
        /// <param name="blid">The location Id</param>
        /// <param name="elid">The department Id</param>
        /// <param name="text">The record text</param>
        /// <param name="recordDate">The date of the record</param>
        /// <param name="messageId">The message Id</param>
        /// <param name="requestId">The Id of the external request</param>
        public int SaveInitialJournalRecord(int userId, int actorId, int blid, int elid, string text, DateTime recordDate, int messageId, int requestId)
        {
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@User_Id", userId),
                new SqlParameter("@BID", elid),
                new SqlParameter("@RID", blid),
                new SqlParameter("@PID", actorId),
                new SqlParameter("@Kode", 22110),
                new SqlParameter("@Tekst", text),
                new SqlParameter("@Dato", recordDate),
                new SqlParameter("@Fakturert", 1),
                new SqlParameter("@Status", "U"),
                new SqlParameter("@RefTBID", messageId),
                new SqlParameter("@RefTB", requestId)
            };

            string query = "INSERT INTO Journal (User_Id, BID, RID, PID, Kode, Tekst, Dato, Fakturert, Status, RefTBID, RefTB, CodeX) " +
                "VALUES (@User_Id, @BID, @RID, @PID, @Kode, @Tekst, @Dato, @Fakturert, @Status, @RefTBID, @RefTB, 0); " +
                "SELECT @@IDENTITY";

            return DatabaseFactory.ExecuteScalar(query, null, param);
        }

        /// <summary>
        /// Update the initial journal record
        /// </summary>
        /// <param name="id">The id of the journal record</param>
        /// <param name="text">The text to update</param>
        public void UpdateJournalRecord(int id, string text)
        {
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@Id", id),
                new SqlParameter("@Text", text)
            };

            DatabaseFactory.ExecuteNonQuery(
                "UPDATE Journal SET Tekst = @Text WHERE Id = @Id; ",
                null, param, 30);
        }

        /// <summary>
        /// Update the initial status and date of message
        /// </summary>
        /// <param name="messageId">The Id of the message</param>
        /// <param name="sendDate">The date when the message was sent</param>
        /// <param name="status">The new status</param>
        public void UpdateInitialRecord(int messageId, DateTime sendDate, int status)
        {
            List<SqlParameter> param = new List<SqlParameter>
            {
                new SqlParameter("@MessageId", messageId),
                new SqlParameter("@SendDate", sendDate),
                new SqlParameter("@Status", status)
            };

            DatabaseFactory.ExecuteNonQuery("UPDATE HL7Message SET SendDate = @SendDate, Status = @Status WHERE Id = @MessageId; ",
                null, param, 30);
        }
        #endregion
    }
}
