// For 006's frmRemittanceResponse: a response is saved, sent, cancelled and given its status in the message central as
// RemittanceController does it for a referral; its findings and treatments are read from the patient's journal since the
// referral was registered (code 22150, as frmRemittance writes it).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class RemittanceResponseController
    {
        /// <summary>
        /// Save new remittance response (its status in RemittanceResponseStatus, by name)
        /// </summary>
        /// <returns>MessageGUID</returns>
        public Guid CreateRemittanceResponse(RemittanceResponse message)
        {
            string sql = @"INSERT INTO [MessageCentral]
                               (MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageBase64, MessageDate, MessageType,
                                MessageStatus, MessageDirection, ReceiverName, SenderName, ReceiverTopOrganization, SenderTopOrganization,
                                RemittanceResponseStatus, Record_ID, Business_ID, Customer_ID, Employee_ID, User_ID, MessageRoutingType,
                                Enterprise_ID, ExternalMessageId)
                         VALUES
                               (@guid, @RefToParentGUID, @RefToConversationGUID, @XmlMessage, @MessageBase64, @MessageDate, @MessageType,
                                @MessageStatus, @MessageDirection, @ReceiverName, @SenderName, @ReceiverTopOrganization, @SenderTopOrganization,
                                @RemittanceResponseStatus, @Record_ID, @Business_ID, @Customer_ID, @Employee_ID, @User_ID, @MessageRoutingType,
                                @Enterprise_ID, @guid)";
            DatabaseFactory.ExecuteNonQuery(sql, null, ResponseParameters(message));
            return message.MessageGUID;
        }

        /// <summary>
        /// The columns of a response as CreateRemittance writes a referral's (zero ids as NULL).
        /// </summary>
        private static List<SqlParameter> ResponseParameters(RemittanceResponse message)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("guid", message.MessageGUID),
                new SqlParameter("RefToParentGUID", message.RefToParentGUID.NotNull()),
                new SqlParameter("RefToConversationGUID", message.RefToConversationGUID.NotNull()),
                new SqlParameter("XmlMessage", message.XmlMessage.NotNull()),
                new SqlParameter("MessageBase64", message.MessageBase64.NotNull()),
                new SqlParameter("MessageDate", message.MessageDate),
                new SqlParameter("MessageType", message.MessageType.ToString()),
                new SqlParameter("MessageStatus", message.MessageStatus.ToString()),
                new SqlParameter("MessageDirection", message.MessageDirection.ToString()),
                new SqlParameter("ReceiverName", message.ReceiverName.NotNull()),
                new SqlParameter("SenderName", message.SenderName.NotNull()),
                new SqlParameter("ReceiverTopOrganization", message.ReceiverTopOrganization.NotNull()),
                new SqlParameter("SenderTopOrganization", message.SenderTopOrganization.NotNull()),
                new SqlParameter("RemittanceResponseStatus", message.Status.ToString()),
                new SqlParameter("MessageRoutingType", message.MessageRoutingType.ToString())
            };
            parameters.Add(new SqlParameter("Enterprise_ID", message.Enterprise_ID == 0 ? DBNull.Value : message.Enterprise_ID));
            parameters.Add(new SqlParameter("Business_ID", message.Business_ID == 0 ? DBNull.Value : message.Business_ID));
            parameters.Add(new SqlParameter("Customer_ID", message.Customer_ID == 0 ? DBNull.Value : message.Customer_ID));
            parameters.Add(new SqlParameter("Employee_ID", message.Employee_ID == 0 ? DBNull.Value : message.Employee_ID));
            parameters.Add(new SqlParameter("User_ID", message.User_ID == 0 ? DBNull.Value : message.User_ID));
            parameters.Add(new SqlParameter("Record_ID", message.Record_ID == 0 ? DBNull.Value : message.Record_ID));
            return parameters;
        }

        /// <summary>
        /// Sends a response by the routing of the referral it answers: an external referral through Galbemex (a failure is
        /// kept in MessageStatus and ErrorMessage, as for a referral), any other is delivered in this database. The sent
        /// message is stored in the message central and returned.
        /// </summary>
        public RemittanceResponse SendRemittanceResponse(RemittanceResponse response, MessageHeaderInfo header, MessageRoutingTypeEnum routingType)
        {
            response.MessageRoutingType = routingType;
            response.MessageDirection = MessageDirectionEnum.O;
            response.MessageDate = DateTime.Now;
            response.MessageType = _isSwedishRemittance ? ExternalMessageTypesEnum.RemittanceResponse_KI : ExternalMessageTypesEnum.REMITTANCE_RESPONSE;
            if (response.RefToConversationGUID == null && response.RefToParentGUID != null)
                response.RefToConversationGUID = response.RefToParentGUID;

            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                response.ReceiverName = header.MessageOriginalRecipients[i].PersonName;
                response.ReceiverTopOrganization = header.MessageOriginalRecipients[i].InstName;
            }
            response.SenderName = response.RemittanceInfo.ReferringTreaterName;
            response.SenderTopOrganization = response.RemittanceInfo.InstName;

            response.XmlMessage = _isSwedishRemittance ? response.ToKiXml(header) : response.ToKITHXml(header);
            response.MessageBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(response.XmlMessage));

            response.MessageStatus = MessageStatusEnum.SENT;
            if (routingType == MessageRoutingTypeEnum.EXTERNAL)
            {
                try
                {
                    new OPUS.DataAccess.Main.ExternalService.GalbemexExternalService().Send(response, header);
                }
                catch (Exception ex)
                {
                    response.MessageStatus = MessageStatusEnum.SEND_FAILURE;
                    response.ErrorMessage = ex.Message;
                }
            }

            CreateRemittanceResponse(response);
            return response;
        }

        /// <summary>
        /// The response status of a message (the referral a response answers or cancels).
        /// </summary>
        public void SetRemittanceResponseStatus(RemittanceResponseStatusEnum status, Guid messageGUID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("guid", messageGUID), new SqlParameter("status", status.ToString()) };
            DatabaseFactory.ExecuteNonQuery("UPDATE MessageCentral SET RemittanceResponseStatus = @status WHERE MessageGUID = @guid", null, parameters);
        }

        /// <summary>
        /// A response of the conversation cancelled: its status.
        /// </summary>
        public void CancelRemittanceResponse(RemittanceResponseStatusEnum status, Guid messageGUID)
        {
            SetRemittanceResponseStatus(status, messageGUID);
        }

        public void SaveAttachements(RemittanceResponse response, ObservableCollection<Attachements> listOfAttachements)
        {
            response.RemittanceInfo.HasAttachments = true;
            new ExternalMessageController().SaveAttachements(response, listOfAttachements);
        }

        public void RemoveAttachments(RemittanceResponse response)
        {
            new ExternalMessageController().RemoveAttachments(response.Record_ID);
        }

        /// <summary>
        /// A response saved by the logged-in treater is sent in the name of the active clinic and treater.
        /// </summary>
        public void SetSenderToActive(RemittanceResponse response)
        {
            response.Enterprise_ID = Helpers.OpusInformation.ActiveEnterprice_ActorID;
            response.Business_ID = Helpers.OpusInformation.ActiveBusiness_ActorID;
            response.Employee_ID = Helpers.OpusInformation.ActiveEmployee_ActorID;
            response.User_ID = Helpers.OpusInformation.ActiveUser_UserID;
        }

        /// <summary>
        /// The date the referral was registered in the journal (code 22150): that of the row given, else the patient's last
        /// one; "" when none.
        /// </summary>
        public string GetDateOfLastRemittance(int patientActorID, int recordID)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@PID", patientActorID), new SqlParameter("@ID", recordID) };
            DataTable t = DatabaseFactory.ExecuteDataSet(
                "SELECT TOP 1 Dato FROM Journal WHERE PID = @PID AND Kode = 22150 AND Skjult = 0 AND (@ID <= 0 OR ID = @ID) ORDER BY Dato DESC",
                null, parameters).Tables[0];
            if (t.Rows.Count == 0 || t.Rows[0]["Dato"] == DBNull.Value) return "";
            return Convert.ToDateTime(t.Rows[0]["Dato"]).ToString("yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The patient's diagnoses in the journal since the referral, by date: rows whose treatment code is of the diagnosis
        /// kind (TreatmentCode.Type, as 070's predefined codes set it).
        /// </summary>
        public DataSet GetDiagnosisFromRecordsByActorID(int recordID, int patientActorID, string fromDate)
        {
            return RecordsSince(OPUS.Main.eTreatmentCodeType.DiagnosisTreatment, recordID, patientActorID, fromDate);
        }

        /// <summary>
        /// The patient's treatments in the journal since the referral: rows whose treatment code is of the completed-treatment
        /// kind.
        /// </summary>
        public DataSet GetTreatmentsFromRecordsByActorID(int recordID, int patientActorID, string fromDate)
        {
            return RecordsSince(OPUS.Main.eTreatmentCodeType.CompletedTreatment, recordID, patientActorID, fromDate);
        }

        private static DataSet RecordsSince(OPUS.Main.eTreatmentCodeType codeType, int recordID, int patientActorID, string fromDate)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@PID", patientActorID),
                new SqlParameter("@ID", recordID),
                new SqlParameter("@FromDate", DateTime.Parse(fromDate, System.Globalization.CultureInfo.InvariantCulture)),
                new SqlParameter("@Type", (int)codeType)
            };
            return DatabaseFactory.ExecuteDataSet(
                "SELECT Dato, Kode, Tekst, Tann, FL1, FL2, FL3, FL4, FL5 FROM Journal WHERE PID = @PID AND ID <> @ID AND Skjult = 0 AND Dato >= @FromDate AND " +
                "Kode IN (SELECT TreatmentCodeID FROM TreatmentCode WHERE [Type] = @Type) ORDER BY Dato, Kode", null, parameters);
        }
    }
}
