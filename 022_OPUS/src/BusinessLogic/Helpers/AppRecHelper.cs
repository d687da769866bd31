/*
 * Records an incoming application receipt and marks the message it answers. SaveAppRec decodes the
 * Base64 payload to XML, takes an OK or rejected status from the first AppRec element and, for
 * rejections, an error text. It then inserts the receipt as a new MessageCentral row and updates
 * the row named by RefToParentGUID with a SENT_APPREC_ status. The order matters: status and error
 * must be set on the object before both database writes read them. The two static methods read the
 * original message's id and type from the OriginalMsgId element of a receipt document.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Xml.Linq;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Helpers
{
    [OPUS.BusinessLogic.Attributes.Helper]
    public class AppRecHelper
    {
        string AppRec_MsgType_V { get; set; }
        string AppRec_Id { get; set; }

        internal void SaveAppRec(ExternalMessage bus)
        {
            var xml = ExternalMessage.ConvertBase64ToXml(bus.MessageBase64);
            // Status is derived before the insert, so the new row stores APPREC_OK,
            // APPREC_REJECTED or NONE, and the update below maps that same value.
            bus.MessageStatus = GetApprecStatus(xml);

            if (bus.MessageStatus == MessageStatusEnum.APPREC_REJECTED)
            {
                // Only rejections set ErrorMessage; on any other status, whatever the incoming
                // object already held is written to both rows unchanged.
                bus.ErrorMessage = GetApprecErrorMessage(xml);
            }

            // CreateAppRec replaces MessageGUID with a fresh value, so after this call the object
            // carries the new receipt's id, while UpdateOriginalMessage relies on RefToParentGUID
            // instead.
            CreateAppRec(bus);
            UpdateOriginalMessage(bus);
        }

        private void CreateAppRec(ExternalMessage bus)
        {
            // Every saved receipt gets a new id whatever the caller set, and the caller's object
            // is changed in place.
            bus.MessageGUID = Guid.NewGuid();

            try
            {
                var sql = @"INSERT INTO [MessageCentral]
                               (MessageGUID
                               ,RefToParentGUID
                               ,XmlMessage
                               ,MessageBase64
                               ,MessageDate
                               ,MessageType
                               ,MessageStatus
                               ,ErrorMessage
                               ,MessageDirection
                               ,ReceiverName
                               ,SenderName
                               ,ReceiverTopOrganization
                               ,SenderTopOrganization
                               ,Business_ID
                               ,Employee_ID
                               ,Customer_ID
                               ,User_ID
                               ,MessageRoutingType
                               ,Enterprise_ID)
                         VALUES
                               (@guid
                               ,@RefToParentGUID
                               ,@XmlMessage
                               ,@MessageBase64
                               ,@MessageDate
                               ,@MessageType
                               ,@MessageStatus
                               ,@ErrorMessage
                               ,@MessageDirection
                               ,@ReceiverName
                               ,@SenderName
                               ,@ReceiverTopOrganization
                               ,@SenderTopOrganization
                               ,@Business_ID
                               ,@Employee_ID
                               ,@Customer_ID
                               ,@User_ID
                               ,@MessageRoutingType
                               ,@Enterprise_ID)";

                var parameters = new System.Collections.Generic.List<SqlParameter>();
                parameters.Add(new SqlParameter("guid", bus.MessageGUID));
                parameters.Add(new SqlParameter("RefToParentGUID", bus.RefToParentGUID.NotNull()));
                parameters.Add(new SqlParameter("XmlMessage", bus.XmlMessage.NotNull()));
                parameters.Add(new SqlParameter("MessageBase64", bus.MessageBase64.NotNull()));
                parameters.Add(new SqlParameter("MessageDate", bus.MessageDate));
                parameters.Add(new SqlParameter("MessageType", bus.MessageType.ToString()));
                parameters.Add(new SqlParameter("MessageStatus", bus.MessageStatus.ToString()));
                parameters.Add(new SqlParameter("ErrorMessage", bus.ErrorMessage.NotNull()));
                parameters.Add(new SqlParameter("MessageDirection", bus.MessageDirection.ToString()));
                parameters.Add(new SqlParameter("ReceiverName", bus.ReceiverName.NotNull()));
                parameters.Add(new SqlParameter("SenderName", bus.SenderName.NotNull()));
                parameters.Add(new SqlParameter("ReceiverTopOrganization", bus.ReceiverTopOrganization.NotNull()));
                parameters.Add(new SqlParameter("SenderTopOrganization", bus.SenderTopOrganization.NotNull()));
                // Id values of 0 are stored as NULL, so a receipt with no enterprise, business,
                // customer, employee or user leaves those columns empty rather than holding zero.
                if (bus.Enterprise_ID == 0)
                {
                    parameters.Add(new SqlParameter("Enterprise_ID", System.DBNull.Value));
                }
                else
                {
                    parameters.Add(new SqlParameter("Enterprise_ID", bus.Enterprise_ID));
                }
                if (bus.Business_ID == 0)
                {
                    parameters.Add(new SqlParameter("Business_ID", System.DBNull.Value));
                }
                else
                {
                    parameters.Add(new SqlParameter("Business_ID", bus.Business_ID));
                }
                if (bus.Customer_ID == 0)
                {
                    parameters.Add(new SqlParameter("Customer_ID", System.DBNull.Value));
                }
                else
                {
                    parameters.Add(new SqlParameter("Customer_ID", bus.Customer_ID));
                }
                if (bus.Employee_ID == 0)
                {
                    parameters.Add(new SqlParameter("Employee_ID", System.DBNull.Value));
                }
                else
                {
                    parameters.Add(new SqlParameter("Employee_ID", bus.Employee_ID));
                }
                if (bus.User_ID == 0)
                {
                    parameters.Add(new SqlParameter("User_ID", System.DBNull.Value));
                }
                else
                {
                    parameters.Add(new SqlParameter("User_ID", bus.User_ID));
                }
                parameters.Add(new SqlParameter("MessageRoutingType", bus.MessageRoutingType.ToString()));

                DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters, 30);
            }
            catch (Exception)
            {
                throw;
            }
        }

        private void UpdateOriginalMessage(ExternalMessage message)
        {
            MessageStatusEnum status;

            // APPREC_OK becomes SENT_APPREC_OK and APPREC_REJECTED becomes SENT_APPREC_REJECTED;
            // any other status, such as a receipt whose status was not recognised, sets the
            // original to NONE.
            switch (message.MessageStatus)
            {
                case MessageStatusEnum.APPREC_OK:
                    status = MessageStatusEnum.SENT_APPREC_OK;
                    break;
                case MessageStatusEnum.APPREC_REJECTED:
                    status = MessageStatusEnum.SENT_APPREC_REJECTED;
                    break;
                default:
                    status = MessageStatusEnum.NONE;
                    break;
            }

            try
            {
                var sql = @"UPDATE MessageCentral SET
                                MessageStatus=@status
                               ,ErrorMessage=@error
                                where MessageGUID=@guid;";

                var parameters = new System.Collections.Generic.List<SqlParameter>();
                parameters.Add(new SqlParameter("status", status.ToString()));
                parameters.Add(new SqlParameter("error", message.ErrorMessage.NotNull()));
                // The WHERE clause targets the original message through RefToParentGUID, not the
                // receipt row just inserted; if no row has that id, the update changes nothing.
                parameters.Add(new SqlParameter("guid", message.RefToParentGUID));

                DatabaseFactory.ExecuteNonQuery(sql.ToString(), null, parameters, 30);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Test if the apprec message is an OK or a REJECTED message
        /// </summary>
        /// <param name="xml"></param>
        private MessageStatusEnum GetApprecStatus(XDocument xml)
        {
            MessageStatusEnum status = MessageStatusEnum.NONE;
            string statusResult = null;

            try
            {
                if (xml != null)
                {
                    // Element names carry no namespace, so only unqualified AppRec elements match.
                    // Only the first one counts, and it must have a Status child with a V
                    // attribute or the member access throws.
                    statusResult = (from element in xml.Descendants("AppRec")
                                    select element.Element("Status").Attribute("V").Value).FirstOrDefault();
                }

                // A V of "1" maps to APPREC_OK and "2" to APPREC_REJECTED; a null document, no
                // AppRec element or any other code gives NONE.
                switch (statusResult)
                {
                    case "1":
                        status = MessageStatusEnum.APPREC_OK;
                        break;
                    case "2":
                        status = MessageStatusEnum.APPREC_REJECTED;
                        break;
                    default:
                        status = MessageStatusEnum.NONE;
                        break;
                }
            }
            catch (Exception)
            {
                throw;
            }

            return status;
        }

        /// <summary>
        /// Extract the error message from the APPREC_REJECTED message
        /// </summary>
        /// <param name="xml"></param>
        private string GetApprecErrorMessage(XDocument xml)
        {
            string error_V = null;
            string error_DN = null;

            try
            {
                if (xml != null)
                {
                    // Takes the first AppRec that has an Error child; missing V or DN attributes
                    // become empty strings, so error_V stays null only when no such element
                    // exists.
                    var appRec = (from e in xml.Descendants("AppRec")
                                  where e.Element("Error") != null
                                  select new
                                  {
                                      errorV = ((string)e.Element("Error").Attribute("V")) ?? "",
                                      errorDN = ((string)e.Element("Error").Attribute("DN")) ?? ""
                                  }).FirstOrDefault();
                    if (appRec != null)
                    {
                        error_V = appRec.errorV;
                        error_DN = appRec.errorDN;
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }

            if (error_V == null)
            {
                return null;
            }

            // Joins code and text, e.g. V "E1" and DN "Missing field" give "E1: Missing field"; an
            // Error without V still yields ": Missing field".
            return (error_V + ": " + error_DN);
        }

        /// <summary>
        /// Get the guid from the apprec-document
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        public static Guid GetParentGuidFromApprec(XDocument xml)
        {
            System.Guid guid = Guid.Empty;
            // Uses the Id child of the first OriginalMsgId; a missing Id child throws, while a
            // document with no OriginalMsgId gives null, which TryParse rejects.
            var guidString = (from element in xml.Descendants("OriginalMsgId")
                              select element.Element("Id").Value).FirstOrDefault();

            // A failed parse leaves Guid.Empty, so malformed or absent ids come back as Guid.Empty
            // rather than as an exception.
            Guid.TryParse(guidString, out guid);

            return guid;
        }

        /// <summary>
        /// Get the message type of the original message from the Apprec
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        public static string GetParentTypeFromApprec(XDocument xml)
        {
            // Returns the V attribute of the first OriginalMsgId's MsgType, or null when the
            // document has no OriginalMsgId; an OriginalMsgId without MsgType or V throws.
            var metType = (from element in xml.Descendants("OriginalMsgId")
                           select element.Element("MsgType").Attribute("V").Value).FirstOrDefault();

            return metType;
        }
    }
}
