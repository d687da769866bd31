// The sending members of RemittanceController, moved here unchanged from RemittanceController.cs: they send
// Remittance.ToKITHXml/ToInternalXml, which waits for 037's MessageSerializer and the handlers behind it (their XML classes are not in the first commit).
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Extensions;
using System.Linq.Expressions;
using OPUS.Main;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Coordinators;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class RemittanceController
    {
        public void SendExternalRemittance(Remittance rem, MessageHeaderInfo header)
        {
            SendToGalbemex(rem, header);
            
        }

        public void SendInternalRemittance(Remittance rem, MessageHeaderInfo header)
        {
            SendInternally(rem, header);
        }

        private void SendToGalbemex(Remittance rem, MessageHeaderInfo header)
        {


            // Update base object
            var newGUID = Guid.NewGuid();
            rem.MessageGUID = newGUID;
            rem.RefToConversationGUID = Guid.NewGuid();
            // ServReq_ID must be set before ToKITHXml so that the outgoing XML carries the same id
            // as MessageGUID.
            rem.RemittanceInfo.ServReq_ID = newGUID.ToString();

            rem.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
            rem.MessageDate = DateTime.Now;

            // When there are several recipients, the last one wins. With none, the receiver fields
            // keep whatever they already held.
            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                rem.ReceiverName = header.MessageOriginalRecipients[i].PersonName; // Man som meddelandet skickas till, på nedåtgående måste MessageRecipient ta hänsyn till pesonen som ska ta emot meddelandet per verksamhetsnivå
                rem.ReceiverTopOrganization = header.MessageOriginalRecipients[i].InstName; // Verksamhetsförlagd nivå INom inst och verksamhetsförlagd nivå
                rem.ReceiverDepartment = header.MessageOriginalRecipients[i].DepartmentName;
            }

            rem.SenderName = rem.RemittanceInfo.ReferringTreaterName; // Avseende person som message skickas ifrån
            rem.SenderTopOrganization = rem.RemittanceInfo.InstName; //Inst som message skickas ifrån, om kontaktman, så verksamhetsförlagd nivå för avsändare.

            rem.XmlMessage = rem.ToKITHXml(header);

            // Save also the base 64 encoded message
            var messageByes = Encoding.UTF8.GetBytes(rem.XmlMessage);
            rem.MessageBase64 = Convert.ToBase64String(messageByes);
            // Send failures are not rethrown. The caller has to check MessageStatus for
            // SEND_FAILURE, and ErrorMessage holds only the exception text.
            try
            {
                var service = new OPUS.DataAccess.Main.ExternalService.GalbemexExternalService();
                service.Send(rem, header);

                // Status on base object
                rem.MessageStatus = MessageStatusEnum.SENT;
                rem.RemittanceStatus = RemittanceStatusEnum.NOT_SET;
            }
            catch (Exception ex)
            {
                // Status on base object
                rem.MessageStatus = MessageStatusEnum.SEND_FAILURE;
                rem.RemittanceStatus = RemittanceStatusEnum.NOT_SET;
                rem.ErrorMessage = ex.Message;
            }
        }

        private void SendInternally(Remittance rem, MessageHeaderInfo header)
        {
            // Update base object
            var newGUID = Guid.NewGuid();
            rem.MessageGUID = newGUID;
            rem.RefToConversationGUID = Guid.NewGuid();
            rem.RemittanceInfo.ServReq_ID = newGUID.ToString();

            rem.MessageRoutingType = MessageRoutingTypeEnum.INTERNAL;
            rem.MessageStatus = MessageStatusEnum.SENT;
            rem.MessageDirection = MessageDirectionEnum.O;
            rem.MessageDate = DateTime.Now;

            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                // Service recipients do not overwrite ReceiverName, but they still set the
                // organisation and department. The last recipient in the list decides those
                // fields.
                if (!header.MessageOriginalRecipients[i].IsService)
                {
                    rem.ReceiverName = string.IsNullOrEmpty(header.MessageOriginalRecipients[i].PersonName)
                        ? header.MessageOriginalRecipients[i].DepartmentName
                        : // placeholder if message only is sent to service
                        header.MessageOriginalRecipients[i].PersonName;
                }
                    // Man som meddelandet skickas till, på nedåtgående måste MessageRecipient ta hänsyn till pesonen som ska ta emot meddelandet per verksamhetsnivå
                rem.ReceiverTopOrganization = header.MessageOriginalRecipients[i].InstName;
                    // Verksamhetsförlagd nivå INom inst och verksamhetsförlagd nivå
                rem.ReceiverDepartment = header.MessageOriginalRecipients[i].DepartmentName;
            }


            // Service remittances go out without a referring person. Clearing these fields first
            // leaves SenderName empty and keeps it out of the generated XML.
            if (rem.RemittanceInfo.IsService)
            {
                rem.RemittanceInfo.ReferringTreaterName = "";
                rem.RemittanceInfo.ReferringTreaterId = "";
                rem.RemittanceInfo.ReferringTreaterHerId = "";
            }
            rem.SenderName = rem.RemittanceInfo.ReferringTreaterName; // Avseende person som message skickas ifrån
            rem.SenderTopOrganization = rem.RemittanceInfo.InstName;
                //Inst som message skickas ifrån, om kontaktman, så verksamhetsförlagd nivå för avsändare.

            rem.XmlMessage = rem.MessageType == ExternalMessageTypesEnum.Remittance_KI ? rem.ToKiInternalXml(header) : rem.ToInternalXml(header);



            // Save also the base 64 encoded message
            var messageByes = Encoding.UTF8.GetBytes(rem.XmlMessage);
            rem.MessageBase64 = Convert.ToBase64String(messageByes);
        }
    }
}
