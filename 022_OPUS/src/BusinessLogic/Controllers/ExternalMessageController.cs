// For Facade.ExternalMessages, DialogueController, RemittanceController, RemittanceResponse, FileController: stores
// and reads the attachments of the external messages (remittances, responses, dialogues) in the file table, linked to
// the message's journal record; and, for OpusGlobal, the incoming messages of a patient registered for an employee
// and their outgoing replies.
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data.SqlClient;
using System.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ExternalMessageController
    {
        /// <summary>
        /// Saves the attachments as files of the message: stored ones keep their file, new ones are
        /// converted from their content. Files linked to the record but no longer attached go.
        /// </summary>
        public List<FileData> SaveAttachements(ExternalMessage message, ObservableCollection<Attachements> listOfAttachements)
        {
            var fileController = new FileController();
            message.Files = (listOfAttachements ?? new ObservableCollection<Attachements>())
                .Select(a => a.FileGuid.HasValue ? fileController.GetFileData(a.FileGuid.Value) : a.ConvertToFileData())
                .ToList();
            return fileController.SaveFileDataToFileTable(message).ToList();
        }

        /// <summary>
        /// Deletes the files linked to the journal record of a message.
        /// </summary>
        public void RemoveAttachments(int recordID)
        {
            foreach (FileData file in FacadeDB.FileManagement.GetFiles(recordID))
            {
                FacadeDB.FileManagement.DeleteFile(file, null);
            }
        }

        /// <summary>
        /// The message stored in the message central for a journal record; null when there is none.
        /// </summary>
        public ExternalMessage GetExternalMessage(int recordID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@Record_ID", recordID) };
            var ds = DatabaseFactory.ExecuteDataSet("SELECT TOP 1 * FROM MessageCentral WHERE Record_ID = @Record_ID", null, parameters);
            if (ds.Tables[0].Rows.Count == 0)
                return null;

            var row = ds.Tables[0].Rows[0];
            var message = new ExternalMessage();
            message.Record_ID = recordID;
            if (row.Table.Columns.Contains("MessageGUID"))
                message.MessageGUID = (System.Guid)row["MessageGUID"];
            if (row.Table.Columns.Contains("MessageBase64"))
                message.MessageBase64 = row["MessageBase64"].ToString();
            return message;
        }

        /// <summary>
        /// The attachments carried in the KITH xml of a base64 encoded message.
        /// </summary>
        public ObservableCollection<Attachements> GetAttachmentsFromKITHXml(string messageBase64)
        {
            return RemittanceResponse.GetAttachmentsFromKITHXml(ExternalMessage.ConvertBase64ToXml(messageBase64));
        }

        /// <summary>
        /// The receiving treater is known when the message carries an employee (as RemittanceController checks it).
        /// </summary>
        public bool CheckReceiverEmployeeExists(ExternalMessage message)
        {
            return message.Employee_ID != 0;
        }

        /// <summary>
        /// The incoming messages of a patient that are registered for an employee, one row each with the
        /// message's id as ExternalMessageID (OpusGlobal's access check for referred patients).
        /// </summary>
        public System.Data.DataSet GetRegisteredIncomingExternalMessage(int employeeActorID, int patientActorID)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@Employee_ID", employeeActorID),
                new SqlParameter("@Customer_ID", patientActorID)
            };
            return DatabaseFactory.ExecuteDataSet("SELECT MessageGUID AS ExternalMessageID FROM MessageCentral " +
                "WHERE MessageDirection IN ('I', 'Incoming') AND Employee_ID = @Employee_ID AND Customer_ID = @Customer_ID", null, parameters);
        }

        /// <summary>
        /// The number of outgoing replies to an incoming message of a patient that involve an employee.
        /// </summary>
        public int AreThereOutgoingExternalMessages(System.Guid externalMessageID, int patientActorID, int employeeID)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@ParentGUID", externalMessageID),
                new SqlParameter("@Customer_ID", patientActorID),
                new SqlParameter("@Employee_ID", employeeID)
            };
            return DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM MessageCentral WHERE MessageDirection = 'O' " +
                "AND RefToParentGUID = @ParentGUID AND Customer_ID = @Customer_ID AND Employee_ID = @Employee_ID", null, parameters);
        }
    }
}
