/*
 * Records and reads dialogue messages in the MessageCentral table. Incoming messages are decoded
 * from their Base64 XML and filled with sender and receiver names, a parent link and a
 * conversation reference. They also get employee, business, enterprise and customer ids, found
 * through other controllers, and are then inserted under a fresh GUID. Outgoing messages are built
 * as XML, stamped as sent and stored under their own message id. They are then either stored again
 * as an incoming internal copy or handed to an external service. Read methods map rows back to
 * entities, optionally re-parsing the XML and filtering by service, and further methods supply
 * fixed code lists for dialogue forms.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using OPUS.BusinessLogic.DA;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Entities;
using System.Xml.Linq;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.BusinessLogic.Properties;
using System.Collections.ObjectModel;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class DialogueController
    {

        /// <summary>
        /// Stores a message arriving from outside as an unread, external dialogue. GetDataFromXml
        /// must run before CreateDialogue, because the insert writes the names, parent link,
        /// conversation reference and ids that it derives from the payload. The row key is a random
        /// GUID assigned afterwards and unrelated to the message's own id, which is kept in
        /// ExternalMessageId instead.
        /// </summary>
        internal void ImportDialogue(ExternalMessage bus)
        {
            Dialogue dialogue = new Dialogue(bus) { 
                MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL,
                DialogueStatus = DialogueStatusEnum.UNREAD
            };
            dialogue = GetDataFromXml(dialogue);

            dialogue.MessageGUID = Guid.NewGuid();
            CreateDialogue(dialogue);
        }

        /// <summary>
        /// Stores the receiving side of a message sent between users of this system. Besides the
        /// routing and unread status of the external import, it fixes direction to incoming and
        /// status to received. SendDialogue calls it right after ExportDialogue has stored the
        /// sending side, so one internal send gives two rows: the outgoing row keyed by the message
        /// id and this incoming row keyed by a fresh GUID.
        /// </summary>
        internal void ImportInternalDialogue(ExternalMessage bus)
        {
            Dialogue dialogue = new Dialogue(bus) 
            {
                MessageRoutingType = MessageRoutingTypeEnum.INTERNAL,
                DialogueStatus = DialogueStatusEnum.UNREAD,
                MessageDirection = MessageDirectionEnum.I,
                MessageStatus = MessageStatusEnum.RECEIVED 
            };
            dialogue = GetDataFromXml(dialogue);
            dialogue.MessageGUID = Guid.NewGuid();
            CreateDialogue(dialogue);
        }


        /// <summary>
        /// When sending from OPUS
        /// </summary>
        /// <param name="dialogue"></param>
        internal Dialogue ExportDialogue(Dialogue dialogue)
        {
            // Stamps the dialogue as outgoing, read and sent at the local time, then inserts it.
            // The row is keyed by the payload's MsgId parsed as a GUID, which lets a later reply
            // find this row, because GetOriginalDialogueGUID looks up MessageCentral by a
            // MessageGUID equal to the reply's RefToParent. Guid.Parse throws when
            // GetExternalMessageId returns null or text that is not a GUID, and then nothing is
            // stored.
            dialogue.MessageDirection = MessageDirectionEnum.O;
            dialogue.MessageDate = DateTime.Now;
            dialogue.DialogueStatus = DialogueStatusEnum.READ;
            dialogue.MessageStatus = MessageStatusEnum.SENT;
            dialogue.MessageGUID = Guid.Parse(GetExternalMessageId(dialogue)); 

            CreateDialogue(dialogue);

            return dialogue;
        }

        /// <summary>
        /// Fills an entity from its own Base64 payload in place: each helper receives and returns
        /// the same object, so the return value is the argument itself. The decoded document is
        /// parsed once here and shared by the name, parent and id steps, while the conversation and
        /// message id steps decode the Base64 text again on their own. Several steps query the
        /// database through other controllers, and FromDataSetToList also calls this to re-read
        /// stored rows.
        /// </summary>
        private Dialogue GetDataFromXml(Dialogue dialogue)
        {
            // Convert from base 64
            var xml = dialogue.ConvertBase64ToXml();

            // get from xml and save it as string in string properties in the entity class
            dialogue.FromXmlToString(dialogue);

            // Get names and organisations from xml and put them into local properties
            dialogue = GetReceiverSenderFromXML(xml, dialogue);

            // Find the parent and if found set RefToParentGUID
            dialogue = ConnectDialogueToParent(xml, dialogue);
            // Throws ArgumentOutOfRangeException when the receiver has no Organisation at all,
            // because the enterprise lookup inside takes the first organisation unconditionally;
            // an import then fails before anything is inserted.
            dialogue = GetIDFromXML(xml, dialogue);

            // Null when the payload has no ConversationRef, or when its RefToConversation is
            // missing or not GUID text.
            dialogue.RefToConversationGUID = GetRefToConversation(dialogue);
            // Null when the payload has no MsgInfo element; with several MsgInfo elements the last
            // one wins.
            dialogue.ExternalMessageId = GetExternalMessageId(dialogue);
            
            return dialogue;
        }

        /// <summary>
        /// Trying to get the Receiving and Sending persons and organisrations
        /// </summary>
        /// <param name="xml"></param>
        /// <param name="item"></param>
        /// <returns></returns>
        private Dialogue GetReceiverSenderFromXML(XDocument xml, Dialogue item)
        {
            // Only an Organisation that is a direct child of Receiver counts, and the first one in
            // document order is used; the result is null when there is none. If that first
            // Organisation has no OrganisationName element, reading .Value throws a
            // NullReferenceException.
            item.ReceiverTopOrganization = (from receiver in xml.Descendants("Organisation")
                                   where receiver.Parent.Name == "Receiver"
                           select receiver.Element("OrganisationName").Value ?? "").FirstOrDefault();

            // Takes the first HealthcareProfessional at any depth under any Receiver, in document
            // order. The string cast turns a missing name element into null and the ?? into an
            // empty string, so the anonymous pair is null only when no such professional exists.
            var receiverName = xml.Descendants("Receiver")
                         .SelectMany(x => x.Descendants("HealthcareProfessional"))
                         .Select(s => new {
                             FamilyName = ((string)s.Element("FamilyName")) ?? "",
                             GivenName = ((string)s.Element("GivenName")) ?? ""
                         }).FirstOrDefault();
                         
            if (receiverName != null)
            {
                // Formats as "Family, Given". A professional with neither name yields ", ", which
                // is not empty, so the organisation fallback below does not apply to it.
                item.ReceiverName = receiverName.FamilyName + ", " + receiverName.GivenName;
            }
            
            // if we don't find the name of an employee to be our view user, we populate it with the organization instead
            if (string.IsNullOrEmpty(item.ReceiverName))
            {
                // Applies only when no professional was found and no name was already on the
                // entity. The result can still be null when the receiver has no direct
                // Organisation either.
                item.ReceiverName = item.ReceiverTopOrganization;
            }

            // Mirrors the receiver logic for the Sender element: a direct-child Organisation for
            // the organisation name, the first HealthcareProfessional at any depth for the person,
            // and the organisation name as fallback when no person name results.
            item.SenderTopOrganization = (from sender in xml.Descendants("Organisation")
                                          where sender.Parent.Name == "Sender"
                                  select sender.Element("OrganisationName").Value ?? "").FirstOrDefault();

            var senderName = xml.Descendants("Sender")
                         .SelectMany(x => x.Descendants("HealthcareProfessional"))
                         .Select(s => new {
                             FamilyName = ((string)s.Element("FamilyName")) ?? "",
                             GivenName = ((string)s.Element("GivenName")) ?? ""
                         }).FirstOrDefault();

            if (senderName != null)
            {
                item.SenderName = senderName.FamilyName + ", " + senderName.GivenName;
            }
            
            // if we don't find a name of an employee to populate
            if (string.IsNullOrEmpty(item.SenderName))
            {
                item.SenderName = item.SenderTopOrganization;
            }

            return item;
        }

        /// <summary>
        /// Links a reply to the stored message it answers. The RefToParent text of the first
        /// ConversationRef is looked up as a MessageGUID in MessageCentral. RefToParentGUID is set
        /// only when such a row exists, so a reference to a message this database never stored
        /// leaves the field as it was. A missing element casts to null and the ?? turns that into
        /// an empty string, which skips the lookup, as does a payload with no ConversationRef.
        /// </summary>
        private Dialogue ConnectDialogueToParent(XDocument xml, Dialogue item)
        {
            var parentGuid = (from parent in xml.Descendants("ConversationRef")
                              select (string)parent.Element("RefToParent") ?? "").FirstOrDefault();

            if (!string.IsNullOrEmpty(parentGuid))
            {
                var orignalGuid = GetOriginalDialogueGUID(parentGuid);
                if (orignalGuid != Guid.Empty)
                {
                    item.RefToParentGUID = orignalGuid;
                }
            }

            return item;
        }

        /// <summary>
        /// Resolves local ids for the employee, business, enterprise and customer named in the
        /// payload, each through another controller, and writes them onto the entity. The employee
        /// comes from the first receiver professional's Id and TypeId V, the business from the
        /// second receiver organisation entry, and the enterprise from the first entry's Id. The
        /// customer comes from the patient's birth date and personal number. Lookup results are
        /// stored as returned, and CreateDialogue later writes a zero as NULL.
        /// </summary>
        private Dialogue GetIDFromXML(XDocument xml, Dialogue item)
        {
            var employeeResult = GetReceiverEmployeeIDandTYPEFromXml(xml);
            // Employee_ID is left untouched when the receiver lists no professional.
            if (employeeResult.Count > 0)
            {
                EmployeeController empControl = new EmployeeController();
                item.Employee_ID = empControl.GetEmployeeActorIdByEmployeeTypeId(
                    employeeResult.ElementAt(0).Key,
                    employeeResult.ElementAt(0).Value);
            }

            var orgResult = GetAllOrganisationsFromXml(xml);


            var businessControler = new BusinessController();

            // Business is resolved only when at least two receiver organisations exist. The second
            // dictionary entry is used, with its Id as the first argument and its TypeId V value
            // as the second.
            if (orgResult.Count > 1)
            {
                item.Business_ID = businessControler.GetBusinessIdByBusinessTypeId(orgResult.ElementAt(1).Key,
                                                                                   orgResult.ElementAt(1).Value);
            }

            var enterpriseControler = new EnterpriseController();
            // Uses the first organisation's Id alone; with no receiver Organisation, ElementAt(0)
            // throws ArgumentOutOfRangeException.
            item.Enterprise_ID = enterpriseControler.GetEnterpriseIdByOrganisationNumber(orgResult.ElementAt(0).Key);

            var birthDate = "";
            var personalNoOnHealthCareNumber = "";
            // Both values come from the first Patient element's Ident, and a Patient without
            // Ident, Id or TypeId V throws. With no Patient at all both are null, the switch
            // matches no case and the customer lookup receives two empty strings.
            var healthCareNumber = (from id in xml.Descendants("Patient")
                                    select id.Element("Ident").Element("Id").Value).FirstOrDefault();

            var patientIdType = (from id in xml.Descendants("Patient")
                                 select (id.Element("Ident").Element("TypeId").Attribute("V").Value)).FirstOrDefault();

            // Derives a birth date string in year-month-day form and the digits that follow it,
            // the two keys of the customer lookup. FNR reads the first six digits as DDMMYY, SEF
            // reads the first eight as YYYYMMDD, and HNR and DNR use the patient's DateOfBirth
            // element first. Any id type not listed leaves both keys empty.
            switch (patientIdType)
            {
                case "FNR": // Fødselsnummer
                    // An Id beginning DDMMYY gives "19YY-MM-DD", always with the 19 prefix. The
                    // personal number is everything from the seventh character on, and an Id
                    // shorter than six characters makes Substring throw.
                    birthDate = "19" + healthCareNumber.Substring(4, 2) + "-";            // YEAR
                    birthDate += healthCareNumber.Substring(2, 2) + "-";                  // MONTH
                    birthDate += healthCareNumber.Substring(0, 2);                        // DATE

                    personalNoOnHealthCareNumber = healthCareNumber.Substring(6);

                    break;

                case "SEF": // Samhandlingsnummer
                    // An Id beginning YYYYMMDD gives "YYYY-MM-DD" with the year taken whole, and
                    // the personal number is everything after the eighth character.
                    birthDate = healthCareNumber.Substring(0, 4) + "-";             // YEAR
                    birthDate += healthCareNumber.Substring(4, 2) + "-";            // MONTH
                    birthDate += healthCareNumber.Substring(6, 2);                  // DATE
                    personalNoOnHealthCareNumber = healthCareNumber.Substring(8);

                    break;
                case "HNR":
                case "DNR":
                    // Takes DateOfBirth as written in the message. A Patient without that element
                    // throws here, because .Value is read on a null element.
                    birthDate = (from id in xml.Descendants("Patient")
                                 select (id.Element("DateOfBirth").Value)).FirstOrDefault();


                    // Runs when DateOfBirth exists but is empty: the date is rebuilt from the Id
                    // after lowering one digit, and the personal number stays empty. When a date
                    // is stated, it is passed on unchanged in whatever format the message used,
                    // and the personal number is the Id from its seventh character.
                    if (string.IsNullOrEmpty(birthDate))
                    {
                        switch (patientIdType)
                        {
                            case "DNR": // Ikke registrert: D-nummer

                                // The first digit is lowered by 4 and written back, so a leading 5
                                // becomes 1 and the digit pair 51 is then read as day 11.
                                var tempCharDay = int.Parse(healthCareNumber[0].ToString()) - 4;
                                healthCareNumber = healthCareNumber.Remove(0, 1);
                                healthCareNumber = healthCareNumber.Insert(0, tempCharDay.ToString());
                                break;

                            case "HNR": //Ikke registrert: H-nummer

                                // The third digit, the first of the month pair, is lowered by 4,
                                // so month digits 43 are then read as month 03.
                                var tempCharMonth = int.Parse(healthCareNumber[2].ToString()) - 4;
                                healthCareNumber = healthCareNumber.Remove(2, 1);
                                healthCareNumber = healthCareNumber.Insert(2, tempCharMonth.ToString());

                                break;
                        }

                        // Same DDMMYY reading and 19 prefix as the FNR case, applied to the
                        // adjusted Id.
                        birthDate = "19" + healthCareNumber.Substring(4, 2) + "-";            // YEAR
                        birthDate += healthCareNumber.Substring(2, 2) + "-";                  // MONTH
                        birthDate += healthCareNumber.Substring(0, 2);    
                    }
                    else
                    {
                        personalNoOnHealthCareNumber = healthCareNumber.Substring(6);
                    }


                    break;
            }

            // Both strings are passed even when empty, as they are for a missing Patient or an
            // unrecognised id type.
            CustomerController customerController = new CustomerController();
            item.Customer_ID = customerController.GetCustomerIdByBirthDateAndPersonalNo(birthDate,personalNoOnHealthCareNumber);
            
            return item;
        }

        /// <summary>
        /// Returns the Ident Id of the Organisation directly under the first Receiver, or null when
        /// there is no Receiver. A first Receiver without an Organisation, Ident or Id child throws
        /// a NullReferenceException.
        /// </summary>
        public static string GetReceiverOrganisationIDFromXml(XDocument xml)
        {
            var healthCareNumber = (from id in xml.Descendants("Receiver")
                                    select id.Element("Organisation").Element("Ident").Element("Id").Value).FirstOrDefault();
            
            return healthCareNumber;
        }

        /// <summary>
        /// Maps each Organisation at any depth under any Receiver, in document order, from its
        /// Ident Id to its Ident TypeId V attribute. GetIDFromXML treats the first entry as the
        /// enterprise and the second as the business. ToDictionary throws ArgumentException when
        /// two organisations share an Id, and an organisation lacking Ident, Id, TypeId or V
        /// throws. No receiver organisation gives an empty dictionary.
        /// </summary>
        public static Dictionary<string, string> GetAllOrganisationsFromXml(XDocument xml)
        {
            return (from e in xml.Descendants("Receiver").Descendants("Organisation")
                    select e).ToDictionary(e => e.Element("Ident").Element("Id").Value,
                                           e => e.Element("Ident").Element("TypeId").Attribute("V").Value);
        }

        /// <summary>
        /// Takes the Ident Id of the first HealthcareProfessional whose grandparent is Receiver,
        /// such as one inside an Organisation under Receiver. Returns null when none matches.
        /// </summary>
        public static string GetReceiverEmployeeIDFromXml(XDocument xml)
        {
            var healthCareNumber = (from id in xml.Descendants("HealthcareProfessional")
                                    where id.Parent.Parent.Name == "Receiver"
                                    select id.Element("Ident").Element("Id").Value).FirstOrDefault();

            return healthCareNumber;
        }

        /// <summary>
        /// Uses the same mapping as GetAllOrganisationsFromXml, applied to professionals at any
        /// depth under Receiver rather than only grandchildren. Its first entry can therefore
        /// differ from the result of GetReceiverEmployeeIDFromXml when a professional sits at
        /// another depth. Duplicate Ids throw ArgumentException.
        /// </summary>
        public static Dictionary<string, string> GetReceiverEmployeeIDandTYPEFromXml(XDocument xml)
        {
            return (from e in xml.Descendants("Receiver").Descendants("HealthcareProfessional")
                    select e).ToDictionary(e => e.Element("Ident").Element("Id").Value,
                                           e => e.Element("Ident").Element("TypeId").Attribute("V").Value);
        }

        /// <summary>
        /// Applies the same grandparent rule as GetReceiverEmployeeIDFromXml but returns the TypeId
        /// V value instead of the Id. A matched professional without TypeId or V throws.
        /// </summary>
        public static string GetReceiverEmployeeIDTypeFromXml(XDocument xml)
        {
            var healthCareNumberType = (from id in xml.Descendants("HealthcareProfessional")
                                        where id.Parent.Parent.Name == "Receiver"
                                        select id.Element("Ident").Element("TypeId").Attribute("V").Value).FirstOrDefault();

            return healthCareNumberType;
        }

        /// <summary>
        /// Finds the RefToParentGUID and checks if it match with a record on MessageSent
        /// </summary>
        /// <param name="parentGUID"></param>
        /// <returns></returns>
        private Guid GetOriginalDialogueGUID(string parentGUID)
        {
            // Returns the stored MessageGUID when a row with that key exists, otherwise
            // Guid.Empty, which ConnectDialogueToParent treats as no parent. Only rows whose key
            // equals the referenced text are found, and rows stored by ExportDialogue qualify
            // because their key is the message id.
            string sql = @"SELECT MessageGUID from MessageCentral where MessageGUID = @ParentGUID";

            List<SqlParameter> parameters = new List<SqlParameter>();

            parameters.Add(new SqlParameter("ParentGUID", parentGUID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, parameters: parameters);

            if (ds.Tables[0].Rows.Count > 0)
            {
                return (Guid)ds.Tables[0].Rows[0]["MessageGUID"];
            }
            else
            {
                return Guid.Empty;
            }
        }

        public Dialogue GetDialogue(Guid guid)
        {
            string sql = @"SELECT * FROM MessageCentral WHERE MessageGUID = @MessageGUID;";
            var parameters = new List<SqlParameter>
			{

				new SqlParameter("MessageGUID", guid)
			};

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, parameters: parameters);

            // FirstOrDefault yields null when no row matches. No search criteria are passed, so
            // FromDataSetToList keeps every row.
            return FromDataSetToList(ds).FirstOrDefault();
        }

        public Dialogue GetDialogueByRecordId(int recordID)
        {
            // When several rows share the Record_ID, the first row the database returns is used,
            // since no ORDER BY is given.
            string sql = @"SELECT * FROM MessageCentral WHERE Record_ID = @Record_ID";
            var parameters = new List<SqlParameter>
			{

				new SqlParameter("Record_ID", recordID)
			};

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, parameters: parameters);

            return FromDataSetToList(ds).FirstOrDefault();
        }

        /// <summary>
        /// Gets the dialogue list by searchCriteria
        /// </summary>
        /// <param name="gsc"></param>
        /// <returns></returns>
        public List<Dialogue> GetDialogueByGlobal(GlobalSearchCriteria gsc)
        {

            // Only the four dialogue message types are read. The trailing space lets the filter's
            // AND clauses, or the ORDER BY, follow directly.
            string sql = @"SELECT * FROM MessageCentral WHERE MessageType IN ('DIALOGUE_QUESTION', 'DIALOGUE_RESPONSE', 'DIALOGUE_UPDATE', 'DIALOGUE_NOTE') ";
            List<SqlParameter> sqlParams;
            // ConstructFilter returns AND clauses that each end in a line break, with parameters
            // matching them one for one. With no criteria set the text is empty, and the query
            // reads all dialogue rows newest first.
            string filter = ConstructFilter(gsc, out sqlParams);
            string sqlEnd = "ORDER BY MessageDate Desc;";

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql + filter + sqlEnd, null, sqlParams);
            
            // Passing the criteria lets FromDataSetToList apply the service filter in memory after
            // the SQL filter has run.
            return FromDataSetToList(ds, gsc);
        }


        public List<Dialogue> GetDialogueByConversationGUID(Guid messageGUID,Guid conversationGUID)
        {
            // Returns the other messages of a conversation: rows sharing the conversation GUID,
            // minus the one whose key is messageGUID. No order is imposed, so rows come back in
            // database order.
            string sql = @"SELECT * FROM MessageCentral WHERE RefToConversationGUID = @RefToConversationGUID AND MessageGUID <> @MessageGUID;";
            var parameters = new List<SqlParameter>
			{

				new SqlParameter("RefToConversationGUID", conversationGUID),
				new SqlParameter("MessageGUID", messageGUID)
			};

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, parameters: parameters);
            
            return FromDataSetToList(ds);
        }

        /// <summary>
        /// Inserts one row and returns the entity's MessageGUID unchanged. The caller must have set
        /// the key, as ImportDialogue and ExportDialogue do, because the insert does not generate
        /// one. Enums are stored as their member names. An id of zero and an empty
        /// ExternalMessageId are written as NULL, and FromDataSetToList leaves NULL or non-positive
        /// ids at zero, so zero means no link in both directions.
        /// </summary>
        public Guid CreateDialogue(Dialogue dialogue)
        {
            var sql = "INSERT INTO [MessageCentral] " +
                      "(MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageBase64, MessageDate, MessageType, MessageStatus, "+
                      "MessageDirection, ReceiverName, SenderName, ReceiverTopOrganization, SenderTopOrganization, DialogueStatus, MessageRoutingType, "+
                      "User_ID, Business_ID, Employee_ID, Customer_ID, Enterprise_ID, ExternalMessageId, HasAttachments, Record_ID) " +
                      "VALUES" +
                      "(@MessageGUID, @RefToParentGUID, @RefToConversationGUID, @XmlMessage, @MessageBase64, @MessageDate, @MessageType, @MessageStatus, " +
                      "@MessageDirection, @ReceiverName, @SenderName, @ReceiverTopOrganization, @SenderTopOrganization, @DialogueStatus, @MessageRoutingType, " +
                      "@User_ID, @Business_ID, @Employee_ID, @Customer_ID, @Enterprise_ID, @ExternalMessageId, @HasAttachments, @Record_ID) ";

            var paramList = new List<SqlParameter>();

            paramList.Add(new SqlParameter("MessageGUID",dialogue.MessageGUID));
            paramList.Add(new SqlParameter("RefToParentGUID", dialogue.RefToParentGUID.NotNull()));
            paramList.Add(new SqlParameter("RefToConversationGUID", dialogue.RefToConversationGUID.NotNull()));
            paramList.Add(new SqlParameter("XmlMessage", dialogue.XmlMessage));
            paramList.Add(new SqlParameter("MessageBase64", dialogue.MessageBase64));
            paramList.Add(new SqlParameter("MessageDate", dialogue.MessageDate));
            paramList.Add(new SqlParameter("MessageType", dialogue.MessageType.ToString()));
            paramList.Add(new SqlParameter("MessageStatus", dialogue.MessageStatus.ToString()));
            paramList.Add(new SqlParameter("MessageDirection", dialogue.MessageDirection.ToString()));
            paramList.Add(new SqlParameter("ReceiverName", dialogue.ReceiverName.NotNull()));
            paramList.Add(new SqlParameter("SenderName", dialogue.SenderName.NotNull()));
            paramList.Add(new SqlParameter("ReceiverTopOrganization", dialogue.ReceiverTopOrganization.NotNull()));
            paramList.Add(new SqlParameter("SenderTopOrganization", dialogue.SenderTopOrganization.NotNull()));
            paramList.Add(new SqlParameter("DialogueStatus", dialogue.DialogueStatus.ToString()));
            paramList.Add(new SqlParameter("MessageRoutingType", dialogue.MessageRoutingType.ToString()));
           
            
            // A zero id means not resolved and is written as NULL rather than as 0.
            if (dialogue.Business_ID == 0)
                paramList.Add(new SqlParameter("Business_ID", DBNull.Value));
            else
                paramList.Add(new SqlParameter("Business_ID", dialogue.Business_ID));

            if (dialogue.Customer_ID == 0)
                paramList.Add(new SqlParameter("Customer_ID", DBNull.Value));
            else
                paramList.Add(new SqlParameter("Customer_ID", dialogue.Customer_ID));

            if (dialogue.Employee_ID == 0)
                paramList.Add(new SqlParameter("Employee_ID", DBNull.Value));
            else
                paramList.Add(new SqlParameter("Employee_ID", dialogue.Employee_ID));

            if (dialogue.User_ID == 0)
                paramList.Add(new SqlParameter("User_ID", DBNull.Value));
            else
                paramList.Add(new SqlParameter("User_ID", dialogue.User_ID));

            if (dialogue.Enterprise_ID == 0)
                paramList.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
            else
                paramList.Add(new SqlParameter("Enterprise_ID", dialogue.Enterprise_ID));

            if (string.IsNullOrEmpty(dialogue.ExternalMessageId))
                paramList.Add(new SqlParameter("ExternalMessageId", DBNull.Value));
            else
                paramList.Add(new SqlParameter("ExternalMessageId", dialogue.ExternalMessageId));

            // A null HasAttachments is written as NULL, so the stored value keeps the difference
            // between false and not set.
            if (dialogue.HasAttachments.HasValue)
            {
                paramList.Add(new SqlParameter("HasAttachments", dialogue.HasAttachments.Value));
            }
            else
            {
                paramList.Add(new SqlParameter("HasAttachments", DBNull.Value));
            }
            
            if (dialogue.Record_ID == 0)
            {
                paramList.Add(new SqlParameter("Record_ID", DBNull.Value));
            }
            else
            {
                paramList.Add(new SqlParameter("Record_ID", dialogue.Record_ID));
            }

            DatabaseFactory.ExecuteNonQuery(sql, null, paramList);
            

            return dialogue.MessageGUID;
        }

        /// <summary>
        /// Overwrites the status, id, name, attachment and payload columns of the row keyed by
        /// MessageGUID with the entity's current values. MessageDate, MessageType,
        /// MessageDirection, MessageRoutingType, both GUID references, ExternalMessageId and
        /// ErrorMessage are not touched. A zero id or null HasAttachments clears the stored value,
        /// so an entity missing a value erases the stored one.
        /// </summary>
        public void UpdateDialogue(Dialogue dialogue)
        {
            var sql = "UPDATE MessageCentral SET " +
                      "MessageStatus=@MessageStatus, DialogueStatus=@DialogueStatus, " +
                      "User_ID=@User_ID, Business_ID=@Business_ID, Employee_ID=@Employee_ID, " +
                      "Customer_ID=@Customer_ID, Enterprise_ID=@Enterprise_ID, Record_ID=@Record_ID, " +
                      "ReceiverName=@ReceiverName, SenderName=@SenderName, ReceiverTopOrganization=@ReceiverTopOrganization, SenderTopOrganization=@SenderTopOrganization, " +
                      "HasAttachments=@HasAttachments, XmlMessage=@XmlMessage, MessageBase64=@MessageBase64 WHERE MessageGUID=@MessageGUID";
            
            var paramsList = new List<SqlParameter>();
            paramsList.Add(new SqlParameter("XmlMessage", dialogue.XmlMessage.NotNull()));
            paramsList.Add(new SqlParameter("MessageBase64", dialogue.MessageBase64.NotNull()));
            paramsList.Add(new SqlParameter("MessageGUID", dialogue.MessageGUID));
            paramsList.Add(new SqlParameter("MessageStatus", dialogue.MessageStatus.ToString()));
            paramsList.Add(new SqlParameter("DialogueStatus", dialogue.DialogueStatus.ToString()));
            paramsList.Add(new SqlParameter("ReceiverName", dialogue.ReceiverName.NotNull()));
            paramsList.Add(new SqlParameter("SenderName", dialogue.SenderName.NotNull()));
            paramsList.Add(new SqlParameter("ReceiverTopOrganization", dialogue.ReceiverTopOrganization.NotNull()));
            paramsList.Add(new SqlParameter("SenderTopOrganization", dialogue.SenderTopOrganization.NotNull()));

            if (dialogue.User_ID == 0)
                paramsList.Add(new SqlParameter("User_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("User_ID", dialogue.User_ID));

            if (dialogue.Business_ID == 0)
                paramsList.Add(new SqlParameter("Business_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("Business_ID", dialogue.Business_ID));

            if (dialogue.Employee_ID == 0)
                paramsList.Add(new SqlParameter("Employee_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("Employee_ID", dialogue.Employee_ID));

            if (dialogue.Customer_ID == 0)
                paramsList.Add(new SqlParameter("Customer_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("Customer_ID", dialogue.Customer_ID));

            if (dialogue.Enterprise_ID == 0)
                paramsList.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("Enterprise_ID", dialogue.Enterprise_ID));

            if (dialogue.Record_ID == 0)
                paramsList.Add(new SqlParameter("Record_ID", DBNull.Value));
            else
                paramsList.Add(new SqlParameter("Record_ID", dialogue.Record_ID));

            if (dialogue.HasAttachments.HasValue)
            {
                paramsList.Add(new SqlParameter("HasAttachments", dialogue.HasAttachments.Value));
            }
            else
            {
                paramsList.Add(new SqlParameter("HasAttachments", DBNull.Value));
            }


            DatabaseFactory.ExecuteNonQuery(sql, null, paramsList);
        }

        public void UpdateDialogueRefToConversation(Dialogue dialogue)
        {
            try
            {
                // Sets only the conversation reference of the row keyed by MessageGUID. The GUID
                // is passed as text, and a null RefToConversationGUID becomes an empty string.
                // Every exception is caught and dropped, so the caller cannot tell whether the row
                // changed.
                var sql = "UPDATE MessageCentral SET " +
                    "RefToConversationGUID=@RefToConversationGUID WHERE MessageGUID=@MessageGUID";

                List<SqlParameter> paramsList = new List<SqlParameter>();
                paramsList.Add(new SqlParameter("MessageGUID", dialogue.MessageGUID));
                paramsList.Add(new SqlParameter("RefToConversationGUID", dialogue.RefToConversationGUID.ToString()));


                DatabaseFactory.ExecuteNonQuery(sql, null, paramsList);

            }
            catch (Exception)
            {

            }
        }

        /// <summary>
        /// A method that sets the Journal to cancelled and returns a dataset containing all values needed when writing Journalnotaan
        /// </summary>
        /// <param name="recordID"></param>
        /// <returns></returns>
        public DataSet CancelDialogueInJournal(int recordID)
        {
            // The journal row is read first, so the returned DataSet holds its OrgKode, Kode,
            // Fakturert, Hon and Tekst values as they were before the update below.
            string sql = "SELECT " +
                         "OrgKode, Kode, Fakturert, Hon, Tekst " +
                         "FROM Journal where ID = @RecordID";

            var paramList = new List<SqlParameter>();

            paramList.Add(new SqlParameter("RecordID", recordID));

            DataSet ds = DatabaseFactory.ExecuteDataSet(sql, parameters: paramList);

            // With no matching row nothing is updated, and the DataSet returned holds an empty
            // table.
            if (ds.Tables[0].Rows.Count > 0)
            {
                // Prefixes the existing text with a resource string, so cancelling the same record
                // twice adds the prefix twice.
                var tempTekst = Resources.RemittanceCancel_Text + ds.Tables[0].Rows[0]["Tekst"].ToString();
                var remittanceType = 0;

                string updateSQL = @"UPDATE Journal SET
                                OrgKode=@OrgKode
                               ,Kode=@Kode
                               ,Fakturert=@Fakturert
                               ,Hon=@Hon
                               ,Tekst=@Tekst 
                                where ID=@RecordID;";
                paramList = new List<SqlParameter>();
                // OrgKode and Hon are cleared to NULL, Kode is set to 0 and Fakturert to -1; the
                // text keeps its old content behind the prefix.
                paramList.Add(new SqlParameter("OrgKode", DBNull.Value));
                paramList.Add(new SqlParameter("Kode", remittanceType));
                paramList.Add(new SqlParameter("Fakturert", -1));
                paramList.Add(new SqlParameter("Hon", DBNull.Value));
                paramList.Add(new SqlParameter("Tekst", tempTekst));
                paramList.Add(new SqlParameter("RecordID", recordID));
                DatabaseFactory.ExecuteNonQuery(updateSQL, null, paramList);
            }

            return ds;
        }

        public void SetMessageStatus(Dialogue dialogue, Guid guid)
        {
            try
            {
                // Writes the status and error text from the entity onto the row keyed by the guid
                // argument, not by dialogue.MessageGUID, so the two may differ. The catch rethrows
                // unchanged, so callers see any database exception.
                string sql = "UPDATE MessageCentral SET MessageStatus=@MessageStatus, ErrorMessage=@ErrorMessage WHERE MessageGUID=@MessageGUID;";
                var paramsList = new List<SqlParameter>();
                paramsList.Add(new SqlParameter("MessageGUID", guid));
                paramsList.Add(new SqlParameter("MessageStatus", dialogue.MessageStatus.ToString()));
                paramsList.Add(new SqlParameter("ErrorMessage", dialogue.ErrorMessage));
                DatabaseFactory.ExecuteNonQuery(sql, null, paramsList);
            }
            catch (Exception)
            {
                throw;
            }
        }

        public void SetDialogStatus(DialogueStatusEnum status, Guid guid)
        {
            // Stores the status by member name, the same form that CreateDialogue writes and
            // FromDataSetToList parses.
            string sql = "UPDATE MessageCentral SET DialogueStatus=@DialogueStatus WHERE MessageGUID=@MessageGUID;";
            var paramsList = new List<SqlParameter>();
            paramsList.Add(new SqlParameter("MessageGUID", guid));
            paramsList.Add(new SqlParameter("DialogueStatus", status.ToString()));
            DatabaseFactory.ExecuteNonQuery(sql, null, paramsList);
        }

        public Dialogue SendToGalbemex(Dialogue dialogue, MessageHeaderInfo header)
        {
            // Hands the entity to the external service and records the outcome on the entity only.
            // Success gives SENT and READ. Any exception gives SEND_FAILURE and NOT_SET, with the
            // exception message in ErrorMessage. SetMessageStatus is the method here that can
            // write MessageStatus and ErrorMessage to a stored row. The returned object is the one
            // received.
            try
            {
                var xml = new GalbemexExternalService();
                xml.Send(dialogue, header); 
                dialogue.MessageStatus = MessageStatusEnum.SENT;
                dialogue.DialogueStatus = DialogueStatusEnum.READ;
            }
            catch (Exception e)
            {
                dialogue.MessageStatus = MessageStatusEnum.SEND_FAILURE;
                dialogue.DialogueStatus = DialogueStatusEnum.NOT_SET;
                dialogue.ErrorMessage = e.Message;
            }
            return dialogue;
        }

        private List<Dialogue> FromDataSetToList(DataSet ds, GlobalSearchCriteria gsc = null)
        {
            // Builds one entity per row of the first table. Nullable columns are copied only when
            // not NULL and id columns only when positive. MessageDate, MessageGUID and XmlMessage
            // are cast directly, so a NULL in them throws. When TbaHelper.UseTba() is on, each row
            // is also re-parsed from its payload and enriched. When criteria with TbaFilter are
            // given, rows that do not belong to the requested service are dropped.
            var listOfRemittances = new List<Dialogue>();

            foreach (DataRow row in ds.Tables[0].Rows)
            {
                var tempDialogue = new Dialogue();

                if (row["ErrorMessage"] != System.DBNull.Value)
                {
                    tempDialogue.ErrorMessage = (string)row["ErrorMessage"];
                }
                if (row["MessageBase64"] != System.DBNull.Value)
                {
                    tempDialogue.MessageBase64 = (string)row["MessageBase64"];
                }
                tempDialogue.MessageDate = (DateTime)row["MessageDate"];
                tempDialogue.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();
                tempDialogue.MessageGUID = (Guid)row["MessageGUID"];
                tempDialogue.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
                tempDialogue.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
                if (row["ReceiverName"] != System.DBNull.Value) { tempDialogue.ReceiverName = (string)row["ReceiverName"]; }
                if (row["ReceiverTopOrganization"] != System.DBNull.Value) { tempDialogue.ReceiverTopOrganization = (string)row["ReceiverTopOrganization"]; }
                if (row["RefToConversationGUID"] != System.DBNull.Value) { tempDialogue.RefToConversationGUID = (Guid?)row["RefToConversationGUID"]; }
                if (row["RefToParentGUID"] != System.DBNull.Value) { tempDialogue.RefToParentGUID = (Guid?)row["RefToParentGUID"]; }
                if (row["SenderName"] != System.DBNull.Value) { tempDialogue.SenderName = (string)row["SenderName"]; }
                if (row["SenderTopOrganization"] != System.DBNull.Value) { tempDialogue.SenderTopOrganization = (string)row["SenderTopOrganization"]; }


                if (row["DialogueStatus"] != System.DBNull.Value)
                {
                    tempDialogue.DialogueStatus = row["DialogueStatus"].ToString().ParseEnum<DialogueStatusEnum>();
                }

                tempDialogue.XmlMessage = (string)row["XmlMessage"];

                tempDialogue.MessageRoutingType = row["MessageRoutingType"].ToString().ParseEnum<MessageRoutingTypeEnum>();

                if (row["ExternalMessageId"] != System.DBNull.Value)
                {
                    tempDialogue.ExternalMessageId = (string)row["ExternalMessageId"];
                }

                // Id columns are parsed through their text form; zero or negative values leave the
                // field at zero.
                if (row["Enterprise_ID"] != System.DBNull.Value && int.Parse(row["Enterprise_ID"].ToString()) > 0)
                    tempDialogue.Enterprise_ID = int.Parse(row["Enterprise_ID"].ToString());

                if (row["Business_ID"] != System.DBNull.Value && int.Parse(row["Business_ID"].ToString()) > 0)
                    tempDialogue.Business_ID = int.Parse(row["Business_ID"].ToString());

                if (row["Customer_ID"] != System.DBNull.Value && int.Parse(row["Customer_ID"].ToString()) > 0)
                    tempDialogue.Customer_ID = int.Parse(row["Customer_ID"].ToString());
                
                if (row["Employee_ID"] != System.DBNull.Value && int.Parse(row["Employee_ID"].ToString()) > 0)
                    tempDialogue.Employee_ID = int.Parse(row["Employee_ID"].ToString());

                if (row["Record_ID"] != System.DBNull.Value && int.Parse(row["Record_ID"].ToString()) > 0)
                    tempDialogue.Record_ID = int.Parse(row["Record_ID"].ToString());

                if (row["User_ID"] != System.DBNull.Value && int.Parse(row["User_ID"].ToString()) > 0)
                    tempDialogue.User_ID = int.Parse(row["User_ID"].ToString());

                if (row["HasAttachments"] != System.DBNull.Value)
                    tempDialogue.HasAttachments = (bool?)row["HasAttachments"];

                // GetDataFromXml works on tempDialogue itself and returns it, so the re-parse can
                // overwrite what was just read from the row. Names, the parent and conversation
                // references, ExternalMessageId and the employee, business, enterprise and
                // customer ids can be replaced by values derived from the payload. Each row also
                // costs several database lookups.
                if (Helpers.TbaHelper.UseTba())
                {
                    var dialogueXmlBody = GetDataFromXml(tempDialogue);
                    // A sender marked as a service is shown by its department name instead of the
                    // person or organisation name.
                    if (dialogueXmlBody.Sender.IsService)
                    {
                        // Add service name
                        tempDialogue.SenderName = dialogueXmlBody.Sender.DepartmentName;
                    }

                    // For a receiving service, the assigned provider is the employee resolved from
                    // the payload. Without a positive Employee_ID it is cleared and flagged not
                    // OK; otherwise it is the employee's DisplayedName, flagged OK. When the
                    // employee lookup returns no row, both fields keep their previous values.
                    if (dialogueXmlBody.ReceiverIsService)
                    {
                        if (dialogueXmlBody.Employee_ID <= 0)
                        {
                            tempDialogue.AssignedProvider = "";
                            tempDialogue.IsAssignedProviderOK = false;
                        }
                        else
                        {
                            var eController = new EmployeeController();
                            var ds2 = eController.GetEmployeeById(dialogueXmlBody.Employee_ID);
                            if (ds2 != null && ds2.Tables[0].Rows.Count > 0)
                            {
                                tempDialogue.AssignedProvider = ds2.Tables[0].Rows[0]["DisplayedName"].ToString();
                                tempDialogue.IsAssignedProviderOK = true;
                            }
                        }
                    }
                    else if (!dialogueXmlBody.IsService)
                    {
                        // In the remaining case, when IsService is false, the receiver name
                        // becomes the assigned provider if one is set.
                        if (tempDialogue.ReceiverName != null)
                        {
                            tempDialogue.AssignedProvider = tempDialogue.ReceiverName;
                        }

                    }
                }

                var addToList = true;

                // The service filter applies only to a search with TbaFilter set; single lookups
                // pass no criteria and keep every row. The direction is taken from the raw column
                // text, which TbaFilter compares with "I".
                if (gsc != null && gsc.TbaFilter)
                {
                    var messageDirection = row["MessageDirection"].ToString();

                    addToList = TbaFilter(tempDialogue.Sender.ServiceHerIdNumber, tempDialogue.Sender.ServiceName,
                      tempDialogue.ReceiverServiceHerIdNumber, tempDialogue.ReceiverServiceName, gsc, messageDirection);
                }

                if (addToList)
                {
                    // add receiver service id to receiver name field
                    if (!string.IsNullOrWhiteSpace(tempDialogue.ReceiverServiceHerIdNumber))
                    {
                        tempDialogue.ReceiverServiceName = tempDialogue.ReceiverServiceHerIdNumber + " " + tempDialogue.ReceiverServiceName;
                    }

                    listOfRemittances.Add(tempDialogue);
                }

            }

            return listOfRemittances;
        }


        /// <summary>
        /// Keeps a row when its service matches the searched one on both id and name, using exact,
        /// case-sensitive comparison. For incoming rows (direction "I") the receiving service is
        /// compared; for any other direction it is the sending one. For example, an outgoing row
        /// from service 123 named X is kept only when the criteria hold ServiceHerId 123 and
        /// ServiceName X. Null on both sides counts as a match.
        /// </summary>
        private bool TbaFilter(string senderServiceHerId, string senderServiceName, string receiverServiceHerId, string receiverServiceName, GlobalSearchCriteria gsc, string direction)
        {
            var herId = senderServiceHerId;
            var serviceName = senderServiceName;
            if (direction == "I")
            {
                herId = receiverServiceHerId;
                serviceName = receiverServiceName;
            }

            return herId == gsc.ServiceHerId && serviceName == gsc.ServiceName;
        }


        /// <summary>
        /// Constructs the search filter for the Global search
        /// </summary>
        /// <param name="gsc"></param>
        /// <param name="sqlParams"></param>
        /// <returns></returns>
        private string ConstructFilter(GlobalSearchCriteria gsc, out List<SqlParameter> sqlParams)
        {
            // Each criterion that is set appends one AND clause plus its parameter, and unset ones
            // add nothing, so the result can be empty. Text ids count as set only when they parse
            // to a positive integer. The original text, not the parsed number, is sent as the
            // parameter value, leaving SQL Server to convert it for the comparison.
            var filter = new StringBuilder();
            sqlParams = new List<SqlParameter>();

            var enterpriceId = -1;
            var businessId = -1;
            #region bus || org
            if (gsc.Organization != null && int.TryParse(gsc.Organization, out enterpriceId) && enterpriceId > 0)
            {
                filter.AppendLine("AND Enterprise_ID = @EnterpriseId");
                SqlParameter param = new SqlParameter("@EnterpriseId", gsc.Organization);
                sqlParams.Add(param);
            }
            if (gsc.Business != null && int.TryParse(gsc.Business, out businessId) && businessId > 0)
            {
                filter.AppendLine("AND Business_ID = @BusinessId");
                SqlParameter param = new SqlParameter("@BusinessId", gsc.Business);
                sqlParams.Add(param);
            }
            #endregion
            #region employee
            var employeeId = -1;
            if (gsc.Employee != null && int.TryParse(gsc.Employee, out employeeId) && employeeId > 0)
            {
                filter.AppendLine("AND Employee_ID = @Employee_ID");
                SqlParameter param = new SqlParameter("@Employee_ID", gsc.Employee);
                sqlParams.Add(param);
            }
            #endregion
            #region date
            // DateTime.MinValue marks an unset date.
            if (gsc.FromDate != DateTime.MinValue)
            {
                filter.AppendLine("AND MessageDate >= @MessageDateFrom");
                SqlParameter param = new SqlParameter("@MessageDateFrom", gsc.FromDate);
                sqlParams.Add(param);
            }
            if (gsc.ToDate != DateTime.MinValue)
            {
                // The upper bound is exclusive and one day past ToDate, so a ToDate at midnight
                // includes every message sent on that day. A ToDate with a time of day moves the
                // bound to that time on the following day.
                filter.AppendLine("AND MessageDate < @MessageDateTo");
                SqlParameter param = new SqlParameter("@MessageDateTo", gsc.ToDate.AddDays(1));
                sqlParams.Add(param);
            }
            #endregion
         
            #region patient
            // ActivePatientId is an int, so zero or less means no patient filter.
            if (gsc.ActivePatientId > 0)
            {
                filter.AppendLine("AND Customer_ID = @Customer_ID");
                SqlParameter param = new SqlParameter("@Customer_ID", gsc.ActivePatientId);
                sqlParams.Add(param);
            }
            #endregion

            return filter.ToString();
        }


        /// <summary>
        /// Reads RefToConversation from the ConversationRef elements of the decoded payload; with
        /// several, the last wins. A missing element becomes an empty string, and text that is not
        /// a GUID throws in the Guid constructor. The catch then returns whatever was found before,
        /// which is null for a single element. A payload that cannot be decoded also ends in null.
        /// </summary>
        public Guid? GetRefToConversation(Dialogue dialogue)
        {
            Guid? returnString = null;

            try
            {
                var xml = dialogue.ConvertBase64ToXml();

                var targetGUIDs = (from c in xml.Descendants("ConversationRef")
                                   select new { refToConversationGUID = (string)c.Element("RefToConversation") ?? "" }).ToList();
                foreach (var t in targetGUIDs)
                {
                    returnString = new Guid(t.refToConversationGUID);
                }
            }
            catch
            {
                // Values will be null
            }

            return returnString;

        }

        /// <summary>
        /// Returns the MsgId text of the last MsgInfo element, an empty string when that element
        /// has no MsgId, or null when there is no MsgInfo. There is no catch here, so a payload
        /// that cannot be decoded throws to the caller. ExportDialogue and SendDialogue both parse
        /// the result as a GUID, so an empty or null result throws there too.
        /// </summary>
        public string GetExternalMessageId(Dialogue dialogue)
        {
            string returnString = null;

            var xml = dialogue.ConvertBase64ToXml();

            var targetGUIDs = (from c in xml.Descendants("MsgInfo")
                               select new { msgId = (string)c.Element("MsgId") ?? "" }).ToList();
            foreach (var t in targetGUIDs)
            {
                returnString = t.msgId;
            }

            return returnString;
        }



        /// <summary>
        /// 2.3.1 Code system for Conversations (e.g., Included List of Message Categories)
        /// Gets the translated descriptions from the KITH for the dialogue request codes
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetDialogueRequestTypes()
        {
            // Builds a new list of codes 1 to 5 on every call, with texts from localized
            // resources, so callers may change the list freely.
            var requestType = new List<ComboBoxItem>();

            var tempItemX = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_QuestionType_AllRecords
            };
            requestType.Add(tempItemX);
            tempItemX = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_QuestionType_CategoryInformationTransferred
            };
            requestType.Add(tempItemX);
            tempItemX = new ComboBoxItem()
            {
                Code = "3",
                Text = Resources.frmDialogue_QuestionType_AllRecordsOrMoreInforamtion
            };
            requestType.Add(tempItemX);
            tempItemX = new ComboBoxItem()
            {
                Code = "4",
                Text = Resources.frmDialogue_QuestionType_RecordsForDisposal
            };
            requestType.Add(tempItemX);
            tempItemX = new ComboBoxItem()
            {
                Code = "5",
                Text = Resources.frmDialogue_QuestionType_Freetext
            };
            requestType.Add(tempItemX);

            return requestType;
        }

        /// <summary>
        /// 2.3.1 Code system for Conversations (e.g., Included List of Message Categories)
        /// Gets the translated descriptions from the KITH for the dialogue purpose codes
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetDialoguePurposeTypes()
        {
            // Codes are not list positions: the third entry has code 9, so items must be looked up
            // by Code.
            var dialoguePurpose = new List<ComboBoxItem>();
            var tempPurpose = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_PurposeType_NewPatient
            };
            dialoguePurpose.Add(tempPurpose);

            tempPurpose = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_Purpose_Healthcare
            };
            dialoguePurpose.Add(tempPurpose);

            tempPurpose = new ComboBoxItem()
            {
                Code = "9",
                Text = Resources.frmDialogue_Purpose_Other
            };
            dialoguePurpose.Add(tempPurpose);

            return dialoguePurpose;
        }

        /// <summary>
        /// 2.3.1 Code system for Conversations (e.g., Included List of Message Categories)
        /// Gets the translated descriptions from the KITH for the Note codes for requests
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetNoteTypesForResponse()
        {
            // Codes 1 to 5 and then 9, so again the code does not match the list position.
            var noteTypes = new List<ComboBoxItem>();
            ComboBoxItem kithCode = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_NoteType_IncludedInMessage
            };

            noteTypes.Add(kithCode);
            kithCode = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_NoteType_Rejected
            };
            noteTypes.Add(kithCode);
            kithCode = new ComboBoxItem()
            {
                Code = "3",
                Text = Resources.frmDialogue_NoteType_NoInformation
            };
            noteTypes.Add(kithCode);
            kithCode = new ComboBoxItem()
            {
                Code = "4",
                Text =Resources.frmDialogue_NoteType_CantBeAnswered
            };
            noteTypes.Add(kithCode);
            kithCode = new ComboBoxItem()
            {
                Code = "5",
                Text = Resources.frmDialogue_NoteType_ReplayToRequest
            };
            noteTypes.Add(kithCode);
            kithCode = new ComboBoxItem()
            {
                Code = "9",
                Text = Resources.frmDialogue_NoteType_Other
            };
            noteTypes.Add(kithCode);

            return noteTypes;
        }

        /// <summary>
        /// 2.3.1 Code system for Conversations (e.g., Included List of Message Categories)
        /// Gets the translated descriptions from the KITH for the Note codes for notes
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetNoteTypesForNote()
        {
            // Three entries, codes 1 to 3 in order, with resource texts and a new list per call.
            var noteTypes = new List<ComboBoxItem>();

            var tempNoteType = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_NoteType_NoteOnPatinet
            };
            noteTypes.Add(tempNoteType);

            tempNoteType = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_NoteType_NoticeOfDeviation
            };
            noteTypes.Add(tempNoteType);

            tempNoteType = new ComboBoxItem()
            {
                Code = "3",
                Text = Resources.frmDialogue_NoteType_UnspecifiedNote
            };
            noteTypes.Add(tempNoteType);

            return noteTypes;
        }

        /// <summary>
        /// 2.3.1 Code system for Conversations (e.g., Included List of Message Categories)
        /// Gets the translated descriptions from the KITH for the role codes for Notes
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetRolesToNotes()
        {
            // Codes 1 to 4 in order, each text from resources.
            var rolesList = new List<ComboBoxItem>();
            var roleItem = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_RoleToNote_Author
            };
            rolesList.Add(roleItem);
            roleItem = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_RoleToNote_Coauthor
            };
            rolesList.Add(roleItem);
            roleItem = new ComboBoxItem()
            {
                Code = "3",
                Text = Resources.frmDialogue_RoleToNote_ResponsiblePerosn
            };
            rolesList.Add(roleItem);
            roleItem = new ComboBoxItem()
            {
                Code = "4",
                Text = Resources.frmDialogue_RoleToNote_Informed
            };
            rolesList.Add(roleItem);

            return rolesList;
        }

        /// <summary>
        /// 1.1.1.2 Patient roles Included List of Patient Roles
        /// Gets the translated descriptions from the KITH for the role codes for patients
        /// </summary>
        /// <returns></returns>
        public List<ComboBoxItem> GetRoleToPatinets()
        {
            // Codes 1 to 14 are strings, so sorting by Code as text would place 10 to 14 between 1
            // and 2; the list is built in numeric order.
            var rolesList = new List<ComboBoxItem>();

            var roleItem = new ComboBoxItem()
            {
                Code = "1",
                Text = Resources.frmDialogue_RoleToPateint_ResponsiblePhysician
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "2",
                Text = Resources.frmDialogue_RoleToPatinet_ResonsiblePsychologist
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "3",
                Text = Resources.frmDialogue_RoleToPatinet_TreatmentPhysician
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "4",
                Text = Resources.frmDialogue_RoleToPatinet_RecordsResponsible
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "5",
                Text = Resources.frmDialogue_RoleToPatinet_InformationResponsible
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "6",
                Text = Resources.frmDialogue_RoleToPatinet_Practitioner
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "7",
                Text = Resources.frmDialogue_RoleToPatinet_MentalHealthcareResponsible
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "8",
                Text = Resources.frmDialogue_RoleToPatinet_IndividualCoordinator
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "9",
                Text = Resources.frmDialogue_RoleToPatinet_PrimaryContact
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "10",
                Text = Resources.frmDialogue_RoleToPatinet_PrintingPhysician
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "11",
                Text = Resources.frmDialogue_RoleToPatinet_DischargeNurse
            };
            rolesList.Add(roleItem);

            // Codes 12 and 13 carry fixed literal text instead of a resource string, so they do
            // not change with the resource language.
            roleItem = new ComboBoxItem()
            {
                Code = "12",
                Text = "Instituerende lege (Translation missing)"
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "13",
                Text = "Innleggende lege (Translation missing)"
            };
            rolesList.Add(roleItem);

            roleItem = new ComboBoxItem()
            {
                Code = "14",
                Text = Resources.frmDialogue_RoleToPatinet_ResponsibleMidwife
            };
            rolesList.Add(roleItem);



            return rolesList;
        }


        /// <summary>
        /// Marks the entity as having attachments and strips them from its XML before passing the
        /// entity and the list to ExternalMessageController. The flag and the XML change affect
        /// only the object and reach MessageCentral only when the caller later inserts or updates
        /// it.
        /// </summary>
        public void SaveAttachements(Dialogue dialogue, ObservableCollection<Attachements> listOfAttachements)
        {
            dialogue.HasAttachments = true;

            dialogue.RemoveAttachementsFromXML();

            ExternalMessageController em = new ExternalMessageController();
            em.SaveAttachements(dialogue, listOfAttachements);
        }

        /// <summary>
        /// Removes attachments by the entity's Record_ID alone, passing a zero Record_ID as is;
        /// HasAttachments and the stored XML are left unchanged.
        /// </summary>
        public void RemoveAttachments(Dialogue dialogue)
        {
            ExternalMessageController em = new ExternalMessageController();
            em.RemoveAttachments(dialogue.Record_ID);
        }


        /// <summary>
        /// Builds the payload from the entity and header, stores it as Base64 of its UTF-8 bytes,
        /// then routes it. INTERNAL stores an outgoing and an incoming row and returns true.
        /// EXTERNAL stores the outgoing row, calls the external service and returns true. Any other
        /// routing value stores nothing and returns false. Exceptions are rethrown as a plain
        /// Exception whose text carries the original message, without the original attached as
        /// InnerException.
        /// </summary>
        public bool SendDialogue(Dialogue dialogue, MessageHeaderInfo header, MessageRoutingTypeEnum sendMode, DialogueFormModesEnum mode)
        {

            dialogue.XmlMessage = dialogue.ToKITHXml(header, mode);
            byte[] bytes = Encoding.UTF8.GetBytes(dialogue.XmlMessage);
            // For example, the text "ab" is encoded as the bytes 0x61 0x62 and becomes "YWI=".
            dialogue.MessageBase64 = Convert.ToBase64String(bytes);

            // A new dialogue starts its own conversation: its conversation GUID is its own MsgId,
            // which ExportDialogue also uses as the row key, so the first message's key and
            // conversation reference are equal.
            if (mode == DialogueFormModesEnum.NEW)
            { // sets conversation GUID til the newly created on
                dialogue.RefToConversationGUID = Guid.Parse(GetExternalMessageId(dialogue));
            }

            if (sendMode == MessageRoutingTypeEnum.INTERNAL)
            {
                try
                {
                    // ExportDialogue stores the sending side first, and ImportInternalDialogue
                    // then builds a second entity from this one and stores the receiving side. A
                    // failure between the two leaves only the outgoing row.
                    dialogue = ExportDialogue(dialogue);
                    dialogue.MessageStatus = MessageStatusEnum.SENT;
                    ImportInternalDialogue(dialogue);
                    return true;
                }
                catch (Exception e)
                {
                    throw new Exception("Exception: " + e.Message);
                }
            }
            else if (sendMode == MessageRoutingTypeEnum.EXTERNAL)
            {
                try
                {
                    // The row is written before transmission, so it exists even if sending fails.
                    // SendToGalbemex reports failure only on the returned object and not on the
                    // stored row, and this method still returns true.
                    dialogue = ExportDialogue(dialogue);
                    SendToGalbemex(dialogue, header);
                    dialogue.MessageStatus = MessageStatusEnum.SENT;
                    return true;
                }
                catch (Exception e)
                {
                    throw new Exception("Exception: " + e.Message);
                }
            }

            // Reached only for routing values other than INTERNAL and EXTERNAL. Nothing has been
            // stored by then, though the XML, the Base64 text and, in NEW mode, the conversation
            // GUID are already set on the entity.
            return false;
        }
    }

}
