// The message service (028 MessageService: TransferMessage, the Navet receiver, the start's notice to Galbemex, and
// TargetSystemController's AppRec routing): an incoming message is stored in the message central as received; the Navet
// calls hand on to AnnouncementController, the service address to GalbemexExternalService. A KITH referral is imported
// into its remittance (RemittanceController.ImportRemittance, which stores it and reads its data from the KITH message).
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Text;
using System.Xml.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ExternalMessageController
    {
        /// <summary>
        /// Stores a message handed to the message service in the message central, as an incoming external message of
        /// the kind its XML shows, status RECEIVED. Returns the new message's GUID.
        /// </summary>
        public Guid ReceiveMessage(DataContracts.Message message)
        {
            if (message == null || string.IsNullOrEmpty(message.MessageBase64))
                throw new ArgumentNullException("message", "Cannot receive an empty message!");

            var em = new ExternalMessage();
            em.MessageGUID = Guid.NewGuid();
            em.MessageBase64 = message.MessageBase64;
            em.XmlMessage = message.XmlMessage ?? Encoding.UTF8.GetString(Convert.FromBase64String(message.MessageBase64));
            int pos = em.XmlMessage.IndexOf('<');
            if (pos > 0)
                em.XmlMessage = em.XmlMessage.Substring(pos);
            em.MessageType = em.GetMessageType();
            em.MessageDate = DateTime.Now;
            em.MessageStatus = MessageStatusEnum.RECEIVED;
            em.MessageDirection = MessageDirectionEnum.I;
            em.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
            em.ReceiverName = message.ReceiverName;
            em.SenderName = message.SenderName;
            em.ReceiverTopOrganization = message.ReceiverTopOrganization;
            em.SenderTopOrganization = message.SenderTopOrganization;
            Guid guid;
            if (Guid.TryParse(message.RefToParentId, out guid))
                em.RefToParentGUID = guid;
            if (Guid.TryParse(message.RefToConversationId, out guid))
                em.RefToConversationGUID = guid;
            em.ExternalMessageId = message.RefToParentId;

            // a referral becomes a remittance, read from its KITH message (the Remittance entity's name for it)
            if (em.MessageType == ExternalMessageTypesEnum.Remittance)
            {
                em.MessageType = ExternalMessageTypesEnum.REMITTANCE_KITH;
                return new RemittanceController().ImportRemittance(em);
            }

            var sql = "INSERT INTO [MessageCentral] " +
                      "(MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageBase64, MessageDate, MessageType, MessageStatus, " +
                      "MessageDirection, ReceiverName, SenderName, ReceiverTopOrganization, SenderTopOrganization, MessageRoutingType) " +
                      "VALUES " +
                      "(@MessageGUID, @RefToParentGUID, @RefToConversationGUID, @XmlMessage, @MessageBase64, @MessageDate, @MessageType, @MessageStatus, " +
                      "@MessageDirection, @ReceiverName, @SenderName, @ReceiverTopOrganization, @SenderTopOrganization, @MessageRoutingType)";
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("MessageGUID", em.MessageGUID),
                new SqlParameter("RefToParentGUID", em.RefToParentGUID.NotNull()),
                new SqlParameter("RefToConversationGUID", em.RefToConversationGUID.NotNull()),
                new SqlParameter("XmlMessage", em.XmlMessage),
                new SqlParameter("MessageBase64", em.MessageBase64),
                new SqlParameter("MessageDate", em.MessageDate),
                new SqlParameter("MessageType", em.MessageType.ToString()),
                new SqlParameter("MessageStatus", em.MessageStatus.ToString()),
                new SqlParameter("MessageDirection", em.MessageDirection.ToString()),
                new SqlParameter("ReceiverName", em.ReceiverName.NotNull()),
                new SqlParameter("SenderName", em.SenderName.NotNull()),
                new SqlParameter("ReceiverTopOrganization", em.ReceiverTopOrganization.NotNull()),
                new SqlParameter("SenderTopOrganization", em.SenderTopOrganization.NotNull()),
                new SqlParameter("MessageRoutingType", em.MessageRoutingType.ToString())
            };
            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
            return em.MessageGUID;
        }

        /// <summary>
        /// The kind of the message an AppRec answers: a HELFO settlement (original type TOM, stored in lnkBetalingEDI)
        /// or another message of the message central.
        /// </summary>
        public ExternalMessageTypesEnum GetAppRecType(XDocument xml)
        {
            var parentType = AppRecHelper.GetParentTypeFromApprec(xml);
            if (string.Equals(parentType, "TOM", StringComparison.OrdinalIgnoreCase))
                return ExternalMessageTypesEnum.APPREC_HELFO;
            return ExternalMessageTypesEnum.APPREC;
        }

        /// <summary>
        /// Tells Galbemex the address of this message service (for the announcement and release notices).
        /// </summary>
        public void SendOpusMessageServiceUrlToGalbemex(string host, string port, string username, string password, string url)
        {
            new GalbemexExternalService().SendOpusMessageServiceUrl(host, port, username, password, url);
        }

        /// <summary>
        /// Reads a Navet announcement file (moved or deceased patients) as the given user.
        /// </summary>
        public bool HandleNavetAnnouncementFile(string path, int userId)
        {
            return new AnnouncementController().HandleFile(path, AnnouncementType.Automatic, userId);
        }

        /// <summary>
        /// Writes a Navet in-file of the patients to the given path and runs the given command after.
        /// </summary>
        public void CreateInFile(string path, string orderID, string runWhenOK, string runWhenFailed)
        {
            new AnnouncementController().CreateInFile(path, orderID, runWhenOK, runWhenFailed);
        }

        /// <summary>
        /// Generates a Navet in-file and sends it to the Navet web service.
        /// </summary>
        public void SendInFileToNavet()
        {
            new AnnouncementController().SendInFileToNavet();
        }
    }
}
