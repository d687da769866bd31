/*
 * Represents a treatment request message that can be written to XML and filled back from it.
 * TreatmentRequestXMLHelper handles both directions: ToXML hands it the whole object, and
 * RetrieveInformationFromXML parses XmlMessage and copies positional string arrays from the helper
 * into the patient, request, sender and receiver fields. The remaining properties turn enum and id
 * state into display text.
 */
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using System.Xml.Linq;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Properties;

namespace OPUS.BusinessLogic.Entities
{
    public class TreatmentRequest : ExternalMessage
    {
        /// <summary>
        /// Sender and MsgHeaderInfo are created here because RetrieveInformationFromXML writes into
        /// them instead of replacing them.
        /// </summary>
        public TreatmentRequest ()
        {
            Sender = new MessageRecipients();
            MsgHeaderInfo = new MessageHeaderInfo();
        }

        public string HealthHistory { get; set;}
        public string Status { get; set; }
        public string Diagnosis { get; set; }
        public string Treatment { get; set; }
        public string Teacher { get; set; }

        public string PatientID { get; set; }
        public string PatientName { get; set; }
        public string PatientSSN { get; set; }
        public string PatientStreetAddress { get; set; }
        public string PatientZip { get; set; }
        public string PatientCity { get; set; }
        public string PatientPhone { get; set; }
        public string PatientMobile { get; set; }

        public MessageRecipients Sender { get; set; }
        
        public MessageHeaderInfo MsgHeaderInfo { get; set; }

        public RemittanceStatusEnum TreatmentRequestStatus { get; set; }

       
        public string ToXML()
        {
            var helper = new TreatmentRequestXMLHelper();
            return helper.GenerateXML(this);
        }

        public void RetrieveInformationFromXML()
        {
            // With no XmlMessage nothing changes; malformed XML makes XDocument.Parse throw
            // XmlException to the caller.
            if (XmlMessage != null)
            {
                var xmlDoc = new XDocument();
                xmlDoc = XDocument.Parse(XmlMessage);

                var helper = new TreatmentRequestXMLHelper();

                var patientinfo = helper.RetrievePatientFromXML(xmlDoc);

                // The indexes are fixed positions in the helper's result, so the helper's order
                // and length must match these assignments; a shorter result throws here.
                PatientID = patientinfo[0];
                PatientName = patientinfo[1];
                PatientSSN = patientinfo[2];
                PatientStreetAddress = patientinfo[3];
                PatientZip = patientinfo[4];
                PatientCity = patientinfo[5];
                PatientPhone = patientinfo[6];
                PatientMobile = patientinfo[7];

                var treatmentrequestinfo = helper.RetrieveTreatmentRequestFromXML(xmlDoc);

                HealthHistory = treatmentrequestinfo[0];
                Status = treatmentrequestinfo[1];
                Diagnosis = treatmentrequestinfo[2];
                Treatment = treatmentrequestinfo[3];
                Teacher = treatmentrequestinfo[4];

                var senderinfo = helper.RetrieveSenderFromXML(xmlDoc);

                // Only positions 0, 2 and 4 of the sender result are used, and the receiver below
                // uses the same positions.
                Sender.InstName = senderinfo[0];
                Sender.DepartmentName = senderinfo[2];
                Sender.PersonName = senderinfo[4];

                var receiverinfo = helper.RetrieveReceiverFromXML(xmlDoc);
                var tmpReceiver = new MessageRecipients();
                tmpReceiver.InstName = receiverinfo[0];
                tmpReceiver.DepartmentName = receiverinfo[2];
                tmpReceiver.PersonName = receiverinfo[4];

                // The receiver is appended, not set, so calling this method twice leaves two
                // entries.
                MsgHeaderInfo.MessageOriginalRecipients.Add(tmpReceiver);
            }
        }



       
      
        public string IsRegistered
        {
            get
            {
                // A Record_ID above zero counts as registered and gives Swedish "Ja"; zero or a
                // negative id gives "Nej".
                if (Record_ID > 0)
                {
                    return "Ja";
                }
                return "Nej";
            }
        }

        public string MessageStatusStringRepresentation
        {
            get
            {
                // Some states come from resources and some from fixed English text. A status not
                // listed, including any new enum value, shows as an empty string.
                switch (MessageStatus)
                {
                    case MessageStatusEnum.NONE:
                        return Resources.ExternalMessageStatusEnum_NONE;
                    case MessageStatusEnum.APPREC_OK:
                        return "Message ok by AppRec";
                    case MessageStatusEnum.APPREC_REJECTED:
                        return "Message rejected by AppRec";
                    case MessageStatusEnum.NOT_SENT:
                        return Resources.ExternalMessageStatusEnum_NOT_SET;
                    case MessageStatusEnum.RECEIVED:
                        return Resources.ExternalMessageStatusEnum_RECEIVED;
                    case MessageStatusEnum.SEND_FAILURE:
                        return Resources.ExternalMessageStatusEnum_SEND_FAILURE;
                    case MessageStatusEnum.SENT:
                        return Resources.ExternalMessageStatusEnum_SENT;
                    case MessageStatusEnum.SENT_APPREC_OK:
                        return Resources.ExternalMessageStatusEnum_SENT_APPREC_OK;
                    case MessageStatusEnum.SENT_APPREC_REJECTED:
                        return Resources.ExternalMessageStatusEnum_SENT_APPREC_REJECTED;
                    case MessageStatusEnum.SENT_WAITING_FOR_APPREC:
                        return "Sent: Waiting for AppRec";
                    default:
                        return "";
                }
            }
        }

        public string MessageTypeStringRepresentation
        {
            get
            {
                // Every message type other than a treatment request shows as an empty string.
                if (MessageType == ExternalMessageTypesEnum.TREATMENT_REQUEST)
                {
                    return Resources.ExternalMessageTypeEnum_TREATMENT_REQUEST;
                }

                return "";
            }
        }

        public string TreatmentRequestStatusStringRepresentation
        {
            get
            {
                // UNREAD shows as Swedish "Oläst" and READ as "Läst"; any other status shows as
                // empty text.
                switch (TreatmentRequestStatus)
                {
                    case RemittanceStatusEnum.UNREAD:
                        return "Oläst";
                    case RemittanceStatusEnum.READ:
                        return "Läst";
                    default:
                        return "";                       

                }
            }
        }



    }
}
