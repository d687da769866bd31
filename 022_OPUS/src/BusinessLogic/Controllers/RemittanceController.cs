/*
 * Stores and reads remittance messages in the MessageCentral table, and fills their receiver,
 * sender, organisation, customer and employee fields from the message XML. An incoming message
 * goes through ImportRemittance in a fixed order: the raw row is inserted first, then
 * GetDataFromXml and GetCopyDestDataFromXml parse the KITH or KI XML, resolve numbers against
 * Enterprise and MainActor, and record copy receivers in MessageInfo, and finally UpdateRemittance
 * writes the parsed values back. Outgoing messages are built in memory by SendToGalbemex or
 * SendInternally, which assign new GUIDs, recipients and serialized XML but write nothing to the
 * database. Child letter and acknowledgement rows move their parent's RemittanceStatus once both
 * kinds exist. Further helpers rewrite Journal rows on cancellation and keep a cached
 * HasAttachments flag.
 */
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
    #region

    public partial class RemittanceController
    {
        /// <summary>
        /// Chosen once, when the controller is built; each new instance asks the message broker for
        /// the installed version again, through GetSendMode, UseInternal and IsUniversity.
        /// </summary>
        private RemittanceSendModeEnum sendMode;

        public RemittanceController()
        {
            // Runs in the constructor, so creating a controller posts a
            // RequestOpusVersionEventArgs message before any other member can be used.
            sendMode = GetSendMode();
        }

        private RemittanceSendModeEnum GetSendMode()
        {
            // The order of the checks decides the mode. University installations send internally,
            // and every other installation goes through the external service because UseGalbemex
            // always returns true, so the exception branch cannot be reached.
            RemittanceSendModeEnum ret = RemittanceSendModeEnum.INTERNAL;

            if (UseInternal())
            {
                ret = RemittanceSendModeEnum.INTERNAL;
            }
            else if (UseGalbemex())
            {
                ret = RemittanceSendModeEnum.GALBEMEX;
            }
            else if (UseLibretto())
            {
                ret = RemittanceSendModeEnum.LIBRETTO;
            }
            else
            {
                throw new Exception("Unable to detect send mode.");
            }
            return ret;
        }

        /// <summary>
        /// Internal sending is decided by the same test as IsUniversity, so the mode depends only
        /// on the version the broker reports.
        /// </summary>
        private bool UseInternal()
        {
            return IsUniversity();
        }

        private bool UseGalbemex()
        {
            return true;
        }

        // The Libretto route is checked after Galbemex, which always answers true, so it is never chosen.
        private bool UseLibretto()
        {
            return false;
        }

        /// <summary>
        /// Posts a version request through the broker singleton and then reads Version back from
        /// the same event object. It therefore needs a handler to have filled Version in by the
        /// time PostMessage returns. Any version other than University gives false.
        /// </summary>
        private bool IsUniversity()
        {
            var e = new RequestOpusVersionEventArgs();
            MessageBroker.Instance().PostMessage(this, e);

            return (e.Version == MinorApplicationType.University);
        }


        private string GetActiveTreater()
        {
            return ""; 
        }

        /// <summary>
        /// Looks up one row by MessageGUID and returns the first converted item. Unlike
        /// GetRemittanceByRecordID, it throws when nothing matches instead of returning null, so
        /// CheckAndUpdateRemittanceStatus and RestoreRemittanceKiRecipient fail on an unknown GUID.
        /// </summary>
        public Remittance GetRemittance(Guid guid)
        {
            string sql = "select * from MessageCentral where MessageGUID = @guid";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", guid));

            DataSet list = DatabaseFactory.ExecuteDataSet(sql, null, parameters);
            RemittanceAdapter adapter = new RemittanceAdapter();

            List<Remittance> lista = adapter.ToBusiness(list);

            if (lista.Count > 0)
            {
                return lista[0];
            }
            throw new Exception("GUID: " + guid.ToString() + " not found in table MessageCentral");
        }

        /// <summary>
        /// Returns the first remittance linked to the journal record, or null when there is none.
        /// If several rows share the Record_ID, the query has no ORDER BY, so the database decides
        /// which one comes first.
        /// </summary>
        public Remittance GetRemittanceByRecordID(int recordID)
        {
            string query = "SELECT * FROM MessageCentral WHERE Record_ID = @Record_ID ";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Record_ID", recordID));

            DataSet list = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            RemittanceAdapter converter = new RemittanceAdapter();
            return converter.ToBusiness(list).FirstOrDefault();
        }

        /// <summary>
        /// Finds the most recent received REMITTANCE_KITH message for the customer. The ORDER BY
        /// puts the newest MessageDate first, FirstOrDefault keeps that one, and a customer with no
        /// such message gives null.
        /// </summary>
        public Remittance GetRemittanceByCustomerID(int customerID)
        {
            string query =
                "SELECT * FROM MessageCentral WHERE MessageType = 'REMITTANCE_KITH' AND MessageStatus = 'RECEIVED' AND Customer_ID = @Customer_ID ORDER BY MessageDate DESC";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Customer_ID", customerID));

            DataSet list = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            RemittanceAdapter converter = new RemittanceAdapter();
            return converter.ToBusiness(list).FirstOrDefault();
        }

        /// <summary>
        /// Counts the child rows of the parent GUID that have the given type, and any count of one
        /// or more means the letter exists. The count arrives as an object, so it is turned into
        /// text and parsed rather than cast.
        /// </summary>
        public bool IsLetterSent(Guid guid, ExternalMessageTypesEnum messageType)
        {
            //Check if a child message of spesified type has been created
            string sql =
                "SELECT COUNT(*) As Count FROM MessageCentral WHERE RefToParentGUID = @guid AND MessageType = @messageType;";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", guid));
            parameters.Add(new SqlParameter("messageType", messageType.ToString()));

            if (
                Int32.Parse(
                    DatabaseFactory.ExecuteDataSet(sql, null, parameters).Tables[0].Rows[0]["Count"].ToString()) >= 1)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Save new remittance
        /// </summary>
        /// <param name="message"></param>
        /// <returns>MessageGUID</returns>
        public Guid CreateRemittance(Remittance message)
        {
            // The caller supplies the key: the GUID already on the message becomes MessageGUID and
            // is returned unchanged. RemittanceDeadline, RemittancePriority and HasAttachments are
            // not part of this insert; only UpdateRemittance writes them.
            Guid messageGUID = message.MessageGUID;

            //Insert into database
            string sql = @"INSERT INTO [MessageCentral]
                               (MessageGUID
                               ,RefToParentGUID
                               ,RefToConversationGUID
                               ,XmlMessage
                               ,MessageBase64
                               ,MessageDate
                               ,MessageType
                               ,MessageStatus
                               ,MessageDirection
                               ,ReceiverName
                               ,SenderName
                               ,ReceiverTopOrganization
                               ,SenderTopOrganization
                               ,RemittanceStatus
                               ,Record_ID
                               ,Business_ID
                               ,Customer_ID
                               ,Employee_ID
                               ,User_ID
                               ,MessageRoutingType
                               ,Enterprise_ID
                               ,ExternalMessageId)
                         VALUES
                               (@guid
                               ,@RefToParentGUID
                               ,@RefToConversationGUID
                               ,@XmlMessage
                               ,@MessageBase64
                               ,@MessageDate
                               ,@MessageType
                               ,@MessageStatus
                               ,@MessageDirection
                               ,@ReceiverName
                               ,@SenderName
                               ,@ReceiverTopOrganization
                               ,@SenderTopOrganization
                               ,@RemittanceStatus
                               ,@Record_ID
                               ,@Business_ID
                               ,@Customer_ID
                               ,@Employee_ID
                               ,@User_ID
                               ,@MessageRoutingType
                               ,@Enterprise_ID
                               ,@ExternalMessageId)";

            // Enum values are stored as their names through ToString, and the text and GUID
            // references pass through the NotNull extension before they are bound.
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", messageGUID));
            parameters.Add(new SqlParameter("RefToParentGUID", message.RefToParentGUID.NotNull()));
            parameters.Add(new SqlParameter("RefToConversationGUID", message.RefToConversationGUID.NotNull()));
            parameters.Add(new SqlParameter("XmlMessage", message.XmlMessage.NotNull()));
            parameters.Add(new SqlParameter("MessageBase64", message.MessageBase64.NotNull()));
            parameters.Add(new SqlParameter("MessageDate", message.MessageDate));
            parameters.Add(new SqlParameter("MessageType", message.MessageType.ToString()));
            parameters.Add(new SqlParameter("MessageStatus", message.MessageStatus.ToString()));
            parameters.Add(new SqlParameter("MessageDirection", message.MessageDirection.ToString()));
            parameters.Add(new SqlParameter("ReceiverName", message.ReceiverName.NotNull()));
            parameters.Add(new SqlParameter("SenderName", message.SenderName.NotNull()));
            parameters.Add(new SqlParameter("ReceiverTopOrganization", message.ReceiverTopOrganization.NotNull()));
            parameters.Add(new SqlParameter("SenderTopOrganization", message.SenderTopOrganization.NotNull()));
            parameters.Add(new SqlParameter("RemittanceStatus", message.RemittanceStatus.ToString()));
            // ExternalMessageId is seeded with the row's own GUID, not with
            // message.ExternalMessageId. As a result, during ImportRemittance the freshly inserted
            // row cannot match GetOriginalRemittanceGUID's lookup by service request id until
            // UpdateRemittance stores the parsed value.
            parameters.Add(new SqlParameter("ExternalMessageId", messageGUID));

            // Every actor id uses 0 to mean "not set" and is stored as NULL rather than 0. For
            // example, Customer_ID 0 gives a NULL column, while Customer_ID 42 is stored as 42.
            if (message.Enterprise_ID == 0)
                parameters.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Enterprise_ID", message.Enterprise_ID));

            if (message.Business_ID == 0)
                parameters.Add(new SqlParameter("Business_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Business_ID", message.Business_ID));

            if (message.Customer_ID == 0)
                parameters.Add(new SqlParameter("Customer_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Customer_ID", message.Customer_ID));

            if (message.Employee_ID == 0)
                parameters.Add(new SqlParameter("Employee_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Employee_ID", message.Employee_ID));

            if (message.User_ID == 0)
                parameters.Add(new SqlParameter("User_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("User_ID", message.User_ID));
            if (message.Record_ID == 0)
                parameters.Add(new SqlParameter("Record_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Record_ID", message.Record_ID));

            // MessageRoutingType is written only on insert; UpdateRemittance never touches that
            // column again.
            parameters.Add(new SqlParameter("MessageRoutingType", message.MessageRoutingType.ToString()));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
            return messageGUID;
        }

        /// <summary>
        /// Overwrites every mapped column of the row with this MessageGUID from the object, so an
        /// object with empty fields clears those fields in the database. MessageRoutingType is the
        /// one column CreateRemittance sets that this statement leaves alone. A GUID with no row
        /// matches nothing.
        /// </summary>
        public void UpdateRemittance(Remittance message)
        {
            string sql = @"UPDATE MessageCentral SET
                                RefToParentGUID=@RefToParentGUID
                               ,RefToConversationGUID=@RefToConversationGUID
                               ,XmlMessage=@XmlMessage
                               ,MessageBase64=@MessageBase64
                               ,MessageDate=@MessageDate
                               ,MessageType=@MessageType
                               ,MessageStatus=@MessageStatus
                               ,MessageDirection=@MessageDirection
                               ,ReceiverName=@ReceiverName
                               ,SenderName=@SenderName
                               ,ReceiverTopOrganization=@ReceiverTopOrganization
                               ,SenderTopOrganization=@SenderTopOrganization
                               ,RemittanceStatus=@RemittanceStatus                               
                               ,RemittanceDeadline=@RemittanceDeadline
                               ,RemittancePriority=@RemittancePriority
                               ,Record_ID=@Record_ID
                               ,Business_ID=@Business_ID
                               ,Customer_ID=@Customer_ID
                               ,Employee_ID=@Employee_ID
                               ,User_ID=@User_ID
                               ,Enterprise_ID=@Enterprise_ID
                               ,ExternalMessageId=@ExternalMessageId
                               ,HasAttachments=@HasAttachments
                                where MessageGUID=@guid;";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", message.MessageGUID.NotNull()));
            parameters.Add(new SqlParameter("RefToParentGUID", message.RefToParentGUID.NotNull()));
            parameters.Add(new SqlParameter("RefToConversationGUID", message.RefToConversationGUID.NotNull()));
            parameters.Add(new SqlParameter("XmlMessage", message.XmlMessage.NotNull()));
            parameters.Add(new SqlParameter("MessageBase64", message.MessageBase64.NotNull()));
            parameters.Add(new SqlParameter("MessageDate", message.MessageDate));
            parameters.Add(new SqlParameter("MessageType", message.MessageType.ToString()));
            parameters.Add(new SqlParameter("MessageStatus", message.MessageStatus.ToString()));
            parameters.Add(new SqlParameter("MessageDirection", message.MessageDirection.ToString()));
            parameters.Add(new SqlParameter("ReceiverName", message.ReceiverName.NotNull()));
            parameters.Add(new SqlParameter("SenderName", message.SenderName.NotNull()));
            parameters.Add(new SqlParameter("ReceiverTopOrganization", message.ReceiverTopOrganization.NotNull()));
            parameters.Add(new SqlParameter("SenderTopOrganization", message.SenderTopOrganization.NotNull()));
            parameters.Add(new SqlParameter("RemittanceStatus", message.RemittanceStatus.ToString()));
            // Unlike CreateRemittance, this writes the ExternalMessageId property itself. This is
            // how the service request id or KI message id parsed during import reaches the row.
            parameters.Add(new SqlParameter("ExternalMessageId", message.ExternalMessageId));

            // DateTime.MinValue stands for an unset deadline and is written as NULL, so a
            // default-constructed DateTime never reaches the column.
            if (message.RemittanceDeadline == DateTime.MinValue)
                parameters.Add(new SqlParameter("RemittanceDeadline", DBNull.Value));
            else
                parameters.Add(new SqlParameter("RemittanceDeadline", message.RemittanceDeadline));

            // Not in use - Högst prio nu 1, tidigare 0
            parameters.Add(new SqlParameter("RemittancePriority", 1));

            // The actor ids follow the same rule as on insert: 0 is written as NULL, any other
            // value as it is.
            if (message.Record_ID == 0)
                parameters.Add(new SqlParameter("Record_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Record_ID", message.Record_ID));

            if (message.Business_ID == 0)
                parameters.Add(new SqlParameter("Business_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Business_ID", message.Business_ID));

            if (message.Customer_ID == 0)
                parameters.Add(new SqlParameter("Customer_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Customer_ID", message.Customer_ID));

            if (message.Employee_ID == 0)
                parameters.Add(new SqlParameter("Employee_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Employee_ID", message.Employee_ID));

            if (message.User_ID == 0)
                parameters.Add(new SqlParameter("User_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("User_ID", message.User_ID));

            if (message.Enterprise_ID == 0)
                parameters.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Enterprise_ID", message.Enterprise_ID));

            // HasAttachments is a nullable flag on RemittanceInfo, and null is stored as NULL.
            // CheckForAttachmentsByRecordID treats NULL as "not yet known" and computes the value
            // from the Base64 message.
            if(message.RemittanceInfo.HasAttachments.HasValue)
                parameters.Add(new SqlParameter("HasAttachments", message.RemittanceInfo.HasAttachments.Value));
            else
                parameters.Add(new SqlParameter("HasAttachments", DBNull.Value));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

        /// <summary>
        /// Writes only the message body, its Base64 form and the attachment flag, leaving status,
        /// actor and reference columns as they are. It is the write that matches the three values
        /// SaveAttachements changes on the object.
        /// </summary>
        public void UpdateRemittanceAttachements(Remittance message)
        {
            string sql = @"UPDATE MessageCentral SET
                                XmlMessage=@XmlMessage
                               ,MessageBase64=@MessageBase64
                               ,HasAttachments=@HasAttachments
                                where MessageGUID=@guid;";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", message.MessageGUID.NotNull()));
            parameters.Add(new SqlParameter("XmlMessage", message.XmlMessage.NotNull()));
            parameters.Add(new SqlParameter("MessageBase64", message.MessageBase64.NotNull()));

            if (message.RemittanceInfo.HasAttachments.HasValue)
                parameters.Add(new SqlParameter("HasAttachments", message.RemittanceInfo.HasAttachments.Value));
            else
                parameters.Add(new SqlParameter("HasAttachments", DBNull.Value));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

        /// <summary>
        /// Returns every REMITTANCE_KITH row, whatever its status or direction, with no ordering.
        /// </summary>
        public List<Remittance> GetRemittances()
        {
            DataSet dataset =
                DatabaseFactory.ExecuteDataSet("select * from MessageCentral where MessageType = 'REMITTANCE_KITH'");
            var converter = new RemittanceAdapter();
            return converter.ToBusiness(dataset);
        }

        /// <summary>
        /// A null status is bound as an empty string rather than DBNull, so the query still runs as
        /// a plain equality test on RemittanceStatus.
        /// </summary>
        public List<Remittance> GetRemittancesByStatus(string status)
        {
            var param = new SqlParameter("status", status ?? string.Empty).AsList();
            DataSet dataset =
                DatabaseFactory.ExecuteDataSet(
                    "SELECT * FROM MessageCentral WHERE RemittanceStatus = @status", null, param);
            var converter = new RemittanceAdapter();
            return converter.ToBusiness(dataset);
        }

        /// <summary>
        /// The type condition is appended only when a type is given, and it compares against the
        /// enum name as CreateRemittance stores it. Without a type, every child of the parent is
        /// returned, letters and acknowledgements included.
        /// </summary>
        public List<Remittance> GetRemittanceChildrenByParent(Guid guid, ExternalMessageTypesEnum? onlyThisType = null)
        {
            var sql = @"select * from MessageCentral where RefToParentGUID = @guid";
            var param = new SqlParameter("guid", guid).AsList();

            if (onlyThisType.HasValue)
            {
                sql += " AND MessageType = @type";
                param.Add(new SqlParameter("type", onlyThisType.Value.ToString()));
            }

            DataSet dataset = DatabaseFactory.ExecuteDataSet(sql, null, param);
            var converter = new RemittanceAdapter();
            return converter.ToBusiness(dataset);
        }

        /// <summary>
        /// Restricts the conversation to the two remittance types in the IN list, so other message
        /// types that share the conversation GUID are left out.
        /// </summary>
        public List<Remittance> GetRemittancesByConversationId(Guid conversationId)
        {
            var param = new SqlParameter("@conversationId", conversationId).AsList();
            DataSet dataset =  DatabaseFactory.ExecuteDataSet("SELECT * FROM MessageCentral WHERE RefToConversationGUID = @conversationId AND MessageType IN ('Remittance_KI', 'Remittance_KITH') ", null, param);
            var converter = new RemittanceAdapter();
            return converter.ToBusiness(dataset);
        }

        /// <summary>
        /// Writes the enum name into RemittanceStatus for one row. CancelRemittance runs the same
        /// update.
        /// </summary>
        public void SetRemittanceStatus(RemittanceStatusEnum status, Guid messageGUID)
        {
            var param = new List<SqlParameter>
                            {
                                new SqlParameter("guid", messageGUID),
                                new SqlParameter("status", status.ToString())
                            };

            DatabaseFactory.ExecuteNonQuery("update MessageCentral set RemittanceStatus = @status where MessageGUID = @guid", null, param);
        }

        /// <summary>
        /// Clears the journal link by writing NULL, the same value CreateRemittance and
        /// UpdateRemittance use when Record_ID is 0.
        /// </summary>
        public void RemoveJournalConnection(Guid messageGUID)
        {
            var param = new List<SqlParameter>()
            {
                new SqlParameter("guid", messageGUID)
            };

            DatabaseFactory.ExecuteNonQuery("UPDATE MessageCentral SET Record_ID = NULL WHERE MessageGUID = @guid", null, param);
        }

        /// <summary>
        /// Writes Record_ID exactly as given. Unlike CreateRemittance and UpdateRemittance, a value
        /// of 0 is stored as 0 here, not as NULL.
        /// </summary>
        public void UpdateRemittanceRecordID(Remittance rem)
        {
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", rem.MessageGUID));
            parameters.Add(new SqlParameter("recordID", rem.Record_ID));

            DatabaseFactory.ExecuteNonQuery("update MessageCentral set Record_ID = @recordID where MessageGUID = @guid",
                                      null,
                                      parameters);
        }

        /// <summary>
        /// Adds an outgoing child row of type REMITTANCE_LETTER_TO_PATIENT with a fixed XML body
        /// and a fresh GUID, then re-evaluates the parent. The insert must come first, because
        /// CheckAndUpdateRemittanceStatus counts existing child rows and would otherwise miss this
        /// one.
        /// </summary>
        public Guid CreateLetterToPatientMessage(Guid parentMessageGuid)
        {
            Guid messageGuid = Guid.NewGuid();

            string sql = @"INSERT INTO [MessageCentral]
                               ([MessageGUID]
                               ,[RefToParentGUID]
                               ,[XmlMessage]
                               ,[MessageDate]
                               ,[MessageType]
                               ,[MessageStatus]
                               ,[MessageDirection]
                               ,[RemittanceStatus])
                         VALUES
                               (@guid
                               ,@RefToParentGUID
                               ,@XmlMessage
                               ,@MessageDate
                               ,@MessageType
                               ,@MessageStatus
                               ,@MessageDirection
                               ,@RemittanceStatus)";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", messageGuid));
            parameters.Add(new SqlParameter("RefToParentGUID", parentMessageGuid));
            parameters.Add(new SqlParameter("XmlMessage", "<Message>Personal, nice and friendly letter sent to patient.</Message>"));
            parameters.Add(new SqlParameter("MessageDate", DateTime.Now));
            parameters.Add(new SqlParameter("MessageType", ExternalMessageTypesEnum.REMITTANCE_LETTER_TO_PATIENT.ToString()));
            parameters.Add(new SqlParameter("MessageStatus", MessageStatusEnum.SENT.ToString()));
            parameters.Add(new SqlParameter("MessageDirection", MessageDirectionEnum.O.ToString()));
            parameters.Add(new SqlParameter("RemittanceStatus", RemittanceStatusEnum.NOT_SET.ToString()));

            // Only the listed columns are set. Actor ids, the conversation reference and the
            // Base64 column are not part of this child row.
            DatabaseFactory.ExecuteNonQueryNoTrans(sql, parameters);

            //Update parents remittancestatus
            CheckAndUpdateRemittanceStatus(parentMessageGuid);

            return messageGuid;
        }

        /// <summary>
        /// Follows the same pattern as CreateLetterToPatientMessage, but with type REMITTANCE_ACK.
        /// Whichever of the two children is created second moves the parent to
        /// WAITING_FOR_THERAPY_PLANNING.
        /// </summary>
        public Guid CreateVerificationMessage(Guid parentMessageGuid)
        {
            Guid messageGuid = Guid.NewGuid();

            string sql = @"INSERT INTO [MessageCentral]
                               ([MessageGUID]
                               ,[RefToParentGUID]
                               ,[XmlMessage]
                               ,[MessageDate]
                               ,[MessageType]
                               ,[MessageStatus]
                               ,[MessageDirection]
                               ,[RemittanceStatus])
                         VALUES
                               (@guid
                               ,@RefToParentGUID
                               ,@XmlMessage
                               ,@MessageDate
                               ,@MessageType
                               ,@MessageStatus
                               ,@MessageDirection
                               ,@RemittanceStatus)";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", messageGuid));
            parameters.Add(new SqlParameter("RefToParentGUID", parentMessageGuid));
            parameters.Add(new SqlParameter("XmlMessage", "<Message>Verification letter sent to sender.</Message>"));
            parameters.Add(new SqlParameter("MessageDate", DateTime.Now));
            parameters.Add(new SqlParameter("MessageType", ExternalMessageTypesEnum.REMITTANCE_ACK.ToString()));
            parameters.Add(new SqlParameter("MessageStatus", MessageStatusEnum.SENT.ToString()));
            parameters.Add(new SqlParameter("MessageDirection", MessageDirectionEnum.O.ToString()));
            parameters.Add(new SqlParameter("RemittanceStatus", RemittanceStatusEnum.NOT_SET.ToString()));

            DatabaseFactory.ExecuteNonQueryNoTrans(sql, parameters);

            //Update parents remittancestatus
            CheckAndUpdateRemittanceStatus(parentMessageGuid);

            return messageGuid;
        }


        #region ImportExport

        /// <summary>
        /// Wraps the external message in a Remittance and runs the full import, returning the new
        /// MessageGUID assigned by ImportRemittance(Remittance).
        /// </summary>
        public Guid ImportRemittance(ExternalMessage message)
        {
            var remittance = new Remittance(message);

            return ImportRemittance(remittance);
        }

        /// <summary>
        /// Wraps the message in a RemittanceResponse and hands it to the overload that takes that
        /// type.
        /// </summary>
        public void ImportRemittanceResponse(ExternalMessage message)
        {
            var remittance = new RemittanceResponse(message);

            ImportRemittanceResponse(remittance);
        }

        /// <summary>
        /// Marks the object as an outgoing request and inserts it under the MessageGUID it already
        /// carries. The same object comes back with its status and direction changed.
        /// </summary>
        public Remittance ExportRemittance(Remittance rem)
        {
            rem.RemittanceStatus = RemittanceStatusEnum.REQUESTED;
            rem.MessageDirection = MessageDirectionEnum.O;
            rem.RefToConversationGUID = rem.RefToConversationGUID;
            CreateRemittance(rem);

            return rem;
        }

        /// <summary>
        /// Attachments are kept in a separate table keyed by the remittance's Record_ID, and
        /// ExternalMessageController removes them there. The HasAttachments column in
        /// MessageCentral is not changed here.
        /// </summary>
        public void RemoveAttachments(Remittance remittance)
        {
            // Remove attachments in separate table
            var extController = new ExternalMessageController();
            extController.RemoveAttachments(remittance.Record_ID);
        }

        public void SaveAttachements(Remittance rem, ObservableCollection<Attachements> listOfAttachements)
        {
            // Save attachments in separate table
            // Update Has_Attachments flag on base object for PDF export
            rem.RemittanceInfo.HasAttachments = true;
            // Both this call and the flag above change only the object.
            // UpdateRemittanceAttachements is the method that writes the XML, Base64 and
            // HasAttachments columns back.
            rem.RemoveAttachementsFromXML();
            var extController = new ExternalMessageController();
            extController.SaveAttachements(rem, listOfAttachements);
        }


        /// <summary>
        /// A cancellation is stored as a new outgoing row, not as an edit of the original. It
        /// points at the original through both the parent and the conversation reference, carries
        /// status CANCELLATION, and uses rem's own MessageGUID as its key.
        /// </summary>
        public void ExportCancellationRemittance(Remittance rem, Guid originalRemittanceGuid)
        {
            rem.RemittanceStatus = RemittanceStatusEnum.CANCELLATION;
            rem.MessageDirection = MessageDirectionEnum.O;
            rem.RefToConversationGUID = originalRemittanceGuid;
            rem.RefToParentGUID = originalRemittanceGuid;

            CreateRemittance(rem);
        }

        /// <summary>
        /// Prepares an incoming row, inserts it, then parses and updates it. The order matters: the
        /// copy receivers are stored in MessageInfo against the fresh MessageGUID, and
        /// UpdateRemittance must run last to save the fields the parsers filled in. A message type
        /// other than REMITTANCE_KITH or Remittance_KI makes GetDataFromXml throw after the raw row
        /// is already saved.
        /// </summary>
        public Guid ImportRemittance(Remittance rem)
        {
            rem.RemittanceStatus = RemittanceStatusEnum.UNREAD;
            rem.MessageStatus = MessageStatusEnum.RECEIVED;
            rem.MessageDirection = MessageDirectionEnum.I;
            // An existing conversation reference is kept; only a missing one gets a new GUID.
            rem.RefToConversationGUID = rem.RefToConversationGUID ?? Guid.NewGuid();
            rem.MessageGUID = Guid.NewGuid();
            rem.Record_ID = 0; //Ensures that inserted in the right conversation even when it is the same record

            CreateRemittance(rem); // Save before try to parse in order not to loose xml if error occurs

            // GetDataFromXml returns the same object it was given, now filled in. For a KITH
            // cancellation it also sets RefToParentGUID and updates the status of the original row
            // in the database.
            rem = GetDataFromXml(rem);
            // The return value is not needed: the copy-receiver step writes MessageInfo rows and
            // returns the object unchanged.
            GetCopyDestDataFromXml(rem);
            UpdateRemittance(rem);
            return rem.MessageGUID;
        }

        public void ImportExportedRemittance(string xml)
        {
        }

        /// <summary>
        /// Moves the parent to WAITING_FOR_THERAPY_PLANNING once both an acknowledgement and a
        /// patient letter exist among its children; with only one of them the status stays as it
        /// is. Loading the parent through GetRemittance makes an unknown GUID throw.
        /// </summary>
        private void CheckAndUpdateRemittanceStatus(Guid guid)
        {
            bool remitanceAckSent = IsLetterSent(guid, ExternalMessageTypesEnum.REMITTANCE_ACK);
            bool remitanceLetterSent = IsLetterSent(guid, ExternalMessageTypesEnum.REMITTANCE_LETTER_TO_PATIENT);

            if (remitanceAckSent && remitanceLetterSent)
            {
                var remittance = GetRemittance(guid);
                SetRemittanceStatus(RemittanceStatusEnum.WAITING_FOR_THERAPY_PLANNING, remittance.MessageGUID);
            }
        }

        /// <summary>
        /// To be used in the LV override method
        /// </summary>
        /// <param name="type"></param>
        /// <param name="gsc"></param>
        /// <returns></returns>
        public List<Remittance> GetRemittancesByType(RemittanceTypesEnum type, GlobalSearchCriteria gsc)
        {
            List<Remittance> remittances = null;

            // Each enum value maps to one query on DA.FacadeDB.Remittance that applies the search
            // criteria. A value without a case throws NotImplementedException instead of returning
            // null.
            switch (type)
            {
                case RemittanceTypesEnum.REMITTANCE_SENT:
                    remittances = DA.FacadeDB.Remittance.GetSentRemittances(gsc);
                    break;
                case RemittanceTypesEnum.REMITTANCE_RECEIVED:
                    remittances = DA.FacadeDB.Remittance.GetReceivedRemittances(gsc);
                    break;
                case RemittanceTypesEnum.RESPONSE_RECEIVED:
                    remittances = DA.FacadeDB.Remittance.GetReceivedRemittanceResponses(gsc);
                    break;
                case RemittanceTypesEnum.RESPONSE_SENT:
                    remittances = DA.FacadeDB.Remittance.GetSentRemittanceResponses(gsc);
                    break;
                default:
                    throw new NotImplementedException("Unknown enum: " + type.ToString());
            }

            return remittances;
        }

        public List<RemittanceGridVisualizable> GetDataForRemittanceGrid(RemittanceTypesEnum type, GlobalSearchCriteria gsc)
        {
            return DA.FacadeDB.Remittance.GetDataForRemittanceGrid(gsc);
        }

        #endregion

        #region Helpers

        /// <summary>
        /// Helper method, to be used when importing to db
        /// </summary>
        /// <param name="message"></param>
        /// <param name="enterpriceID"></param>
        /// <param name="type"></param>
        private void AddMessageAssociation(Guid message,
                                           int enterpriceID,
                                           int businessID,
                                           int actorID,
                                           MessageAssociationsEnum type)
        {
            // Inserts one MessageInfo row that links a message GUID to an enterprise, a business
            // and an actor, with the association kind stored by name. The import code calls it
            // once for each resolved copy receiver.
            string sql = @"INSERT INTO [MessageInfo]
                               (Message_GUID
                               ,Enterprise_ID
                               ,Business_ID
                               ,Actor_ID
                               ,Association)
                         VALUES
                               (@Message_GUID
                               ,@Enterprise_ID
                               ,@Business_ID
                               ,@Actor_ID
                               ,@Association)";

            var parameters = new List<SqlParameter>
                                 {
                                     new SqlParameter("Message_GUID", message),
                                     new SqlParameter("Association", type.ToString())
                                 };

            // As in MessageCentral, an id of 0 means unknown and is stored as NULL. A copy
            // receiver resolved only to its enterprise therefore still gets a row, with NULL
            // business and actor.
            if (enterpriceID == 0)
                parameters.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Enterprise_ID", enterpriceID));

            if (businessID == 0)
                parameters.Add(new SqlParameter("Business_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Business_ID", businessID));

            if (actorID == 0)
                parameters.Add(new SqlParameter("Actor_ID", DBNull.Value));
            else
                parameters.Add(new SqlParameter("Actor_ID", actorID));

            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }


        /// <summary>
        /// Chooses the parser by message type: REMITTANCE_KITH is read with LINQ to XML queries and
        /// database lookups, Remittance_KI with XmlSerializer. Any other type raises
        /// NotSupportedException.
        /// </summary>
        private Remittance GetDataFromXml(Remittance bus)
        {
            switch (bus.MessageType)
            {
                case ExternalMessageTypesEnum.REMITTANCE_KITH:
                    return DataFromKithXml(bus);
                case ExternalMessageTypesEnum.Remittance_KI:
                    return DataFromKiXml(bus);
                default:
                    throw new NotSupportedException(string.Format("RemittanceController::GetDataFromXml: The messageType {0} is not supported", bus.MessageType));
            }
        }

        /// <summary>
        /// Deserializes the KI XML into a KiRemittance, with DTDs ignored, and copies receiver,
        /// sender and actor ids from its properties as they are, without any lookup. XML that does
        /// not fit the type makes Deserialize throw InvalidOperationException, which reaches the
        /// caller.
        /// </summary>
        private Remittance DataFromKiXml(Remittance remittanceToUpdate)
        {
            var remittance = new KiRemittance();

            using (var sr = new StringReader(remittanceToUpdate.XmlMessage))
            {
                var readerSettings = new XmlReaderSettings {DtdProcessing = DtdProcessing.Ignore, ConformanceLevel = ConformanceLevel.Document };
                using (var reader = XmlReader.Create(sr, readerSettings))
                {
                    remittance =
                        (KiRemittance)new XmlSerializer(remittance.GetType()).Deserialize(reader);
                }
            }

            //Detta kan eventuellt läggas som fältvärden i entiteterna
            remittanceToUpdate.ReceiverName = string.IsNullOrEmpty(remittance.Reciever.RecievingTreater) ? remittance.Reciever.DepartmentName : remittance.Reciever.RecievingTreater;

            // For example, organisation "North" and department "Ward 3" give "North: Ward 3". A
            // null part concatenates as an empty string, giving "North: " or ": Ward 3".
            remittanceToUpdate.ReceiverTopOrganization = remittance.Reciever.OrganisationName + ": " + remittance.Reciever.DepartmentName;

            remittanceToUpdate.SenderName = remittance.Sender.ReferringTreater;
            remittanceToUpdate.SenderTopOrganization = remittance.Sender.OrganisationName + ": " + remittance.Sender.DepartmentName;

            remittanceToUpdate.Business_ID = remittance.Reciever.DepartmentID;
            remittanceToUpdate.Enterprise_ID = remittance.Reciever.OrganisationID;
            remittanceToUpdate.Employee_ID = remittance.Reciever.RecievingTreaterID;

            remittanceToUpdate.Customer_ID = remittance.Patient.ActorID;
            // The KI message id replaces the placeholder GUID that CreateRemittance stored as
            // ExternalMessageId.
            remittanceToUpdate.ExternalMessageId = remittance.ID.ToString();

            return remittanceToUpdate;
        }

        /// <summary>
        /// Reads the KITH XML and resolves its numbers to local actor ids through database lookups.
        /// Each lookup returns 0 when nothing matches, and UpdateRemittance later stores that as
        /// NULL. The service type code then decides whether this message cancels an earlier one.
        /// </summary>
        private Remittance DataFromKithXml(Remittance bus)
        {
            XDocument xml = ConvertXmlStringToXDocument(bus.XmlMessage); //Means update may be called twice. But we need the data in the receiver and sender objects.

            // PersonName, OrganisationName and DepartmentName for reciever
            string[] receiver = GetReceiverNameAndReceiverTopOrganisationFromXml(xml);
            // For example, receiver ["", "North", "Ward 3"] gives ReceiverName "Ward 3" and
            // ReceiverTopOrganization "North: Ward 3". A person name, when present, wins over the
            // department name.
            bus.ReceiverName = string.IsNullOrEmpty(receiver[0]) ? receiver[2] : receiver[0];
            bus.ReceiverTopOrganization = receiver[1] + ": " + receiver[2];

            // PersonName, OrganisationName and DepartmentName for sender
            string[] sender = GetSenderNameAndSenderTopOrganisationFromXml(xml);
            bus.SenderName = sender[0];
            bus.SenderTopOrganization = sender[1] + ": " + sender[2]; // Division took away because it will be inside SenderTopOrganization the day we print out in a proper format

            // OrgNiva (Requester, ServReceiver)
            string orgNumber = GetOrganisationNumberFromXml(xml);
            // The organisation number comes from the ServProvider Inst; an unknown number leaves
            // Enterprise_ID at 0.
            bus.Enterprise_ID = GetOrganisationIdByOrganisationNumber(orgNumber);

            // VerkNiva (Requester, ServReceiver)
            string[] departmentNumber = GetDepartmentNumberFromXml(xml);
            // The department id and its type code decide which MainActor column is matched. An
            // unrecognised or missing type code gives 0 without any query.
            bus.Business_ID = GetBusinessIdByOrganisationNumber(departmentNumber[0], departmentNumber[1]);

            // PatientNiva (Customer)
            string[] customerNumber = GetCustomerNumberFromXml(xml);
            // If the birth date text cannot be parsed, TryParse sets birthDate to
            // DateTime.MinValue, replacing the Today value, and the customer lookup runs with that
            // value.
            DateTime birthDate = DateTime.Today;
            DateTime.TryParse(customerNumber[0], out birthDate);
            // Returns 0 both when no customer matches and when several do, so an ambiguous match
            // is never linked.
            bus.Customer_ID = GetCustomerIdByBirthDateAndPersonalNo(birthDate, customerNumber[1]);

            // PersonalNo (Sender if contact person exists, if not then Reciever Person that is primary contact in Sendable)
            string[] employeeId = GetEmployeeIDFromXml(xml);
            // The HCPerson found under ServProvider, together with its type code, selects the
            // MainActor lookup; when there is no such person the result is 0.
            bus.Employee_ID = GetEmployeeActorIdByEmployeeId(employeeId[0], employeeId[1]);

            // Uppdateras när inloggad användare är Debitor
            bus.User_ID = 0;

            // ID del 1, hämta och lägg i
            // ID del 2, roll för update/cancel/link request
            // Local ID
            string[] servReq = GetServReqIDFromXml(xml);
            // The service request id replaces the placeholder GUID stored by CreateRemittance. The
            // UpdateRemittance call in ImportRemittance then saves it.
            bus.ExternalMessageId = servReq[0];

            // Only "C" has an effect here: it finds the earlier incoming row with the same service
            // request id, links it as the parent, and marks both that row and this message
            // CANCELLATION. Any code not listed leaves the message as parsed.
            switch (servReq[1])
            {
                case "C":
                    bus.RefToParentGUID = GetOriginalRemittanceGUID(servReq);
                    bus.RemittanceStatus = RemittanceStatusEnum.CANCELLATION;

                    // Guid.Empty means no original was found. In that case no row is cancelled,
                    // but this message is still stored with CANCELLATION status and an empty
                    // parent reference.
                    if (bus.RefToParentGUID.HasValue && bus.RefToParentGUID != Guid.Empty)
                        CancelRemittance(RemittanceStatusEnum.CANCELLATION, bus.RefToParentGUID.Value);
                    break;
                case "M":
                    //Update, saved in xml message
                    break;
                case "A":
                    //Link request, received from galbemex
                    break;
                case "N":
                    // New, No action
                    break;
            }
            
            return bus;
        }

        /// <summary>
        /// Reads copyrecievers and saves them to the association data table in db.
        /// Checks the enterprice and business and employee id with the local db
        /// Use this method for remittance if the sender is the host
        /// </summary>
        /// <param name="rem"></param>
        private Remittance GetCopyDestDataFromXml(Remittance rem)
        {
            // Only Remittance_KI takes the serializer path; every other type, not just
            // REMITTANCE_KITH, is read as KITH XML.
            if (rem.MessageType == ExternalMessageTypesEnum.Remittance_KI)
            {
                return CopyDestDataFromKiXml(rem);
            }
            return CopyDestDataFromKithXml(rem);
        }

        /// <summary>
        /// Deserializes the KI XML again, separately from DataFromKiXml, and adds one CC
        /// association per copy receiver, with the ids used as they are. An empty receiver list
        /// adds nothing.
        /// </summary>
        private Remittance CopyDestDataFromKiXml(Remittance rem)
        {
            var remittance = new KiRemittance();

            using (var sr = new StringReader(rem.XmlMessage))
            {
                var readerSettings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Ignore, ConformanceLevel = ConformanceLevel.Document };
                using (var reader = XmlReader.Create(sr, readerSettings))
                {
                    remittance =
                        (KiRemittance)new XmlSerializer(remittance.GetType()).Deserialize(reader);
                }
            }

            foreach (var copyReciever in remittance.CopyRecievers)
            {
                AddMessageAssociation(rem.MessageGUID, copyReciever.OrganisationID, copyReciever.DepartmentID, copyReciever.RecievingTreaterID, MessageAssociationsEnum.CC);
            }

            return rem;
        }

        /// <summary>
        /// Reads the copy receivers from the CopyDest section into a table and resolves each
        /// organisation number to an enterprise ActorID. Only for a resolved enterprise does it
        /// look up the department and employee and write a CC association; rows whose enterprise is
        /// unknown are dropped without notice.
        /// </summary>
        private Remittance CopyDestDataFromKithXml(Remittance rem)
        {
            XDocument xml = ConvertXmlStringToXDocument(rem.XmlMessage); //Means update may be called twice. But we need the data in the receiver and sender objects.

            // Init
            var recievers = new DataTable("CopyReceivers");
            // The table from GetCopyReceverIdFromXml replaces the empty one. It has 0 in every
            // ActorID column, and the loop below fills those in.
            recievers = GetCopyReceverIdFromXml(xml); // get the reciever ids

            // check if receivers are found
            if (recievers.Rows.Count > 0)
            {
                foreach (DataRow item in recievers.Rows)
                {
                    // Get Enterprice actor id by organisation number
                    item["EnterpriseActorID"] = GetOrganisationIdByOrganisationNumber(item["EnterpriseOrgNo"].ToString());

                    // Update message info data table
                    if ((int)item["EnterpriseActorID"] != 0)
                    {
                        // Get Business actor id by department number
                        item["BusinessActorID"] = GetBusinessIdByOrganisationNumber(item["BusinessId"].ToString(), item["BusinessTypeOfId"].ToString());

                        // Get Employee actor id by personal number
                        item["EmployeeActorID"] = GetEmployeeActorIdByEmployeeId(item["Employee"].ToString(), item["EmployeeTypeOfId"].ToString());

                        // The int casts hold because the ActorID columns are typed int and every
                        // lookup returns an int, 0 when nothing matches.
                        AddMessageAssociation(rem.MessageGUID, (int)item["EnterpriseActorID"], (int)item["BusinessActorID"], (int)item["EmployeeActorID"], MessageAssociationsEnum.CC);
                    }

                }
            }

            return rem;
        }
        #endregion

        #region GetXMLValues
        /// <summary>
        /// Get organisation number from xml
        /// </summary>
        /// <param name="xml">message, db column</param>
        /// <returns>Organisation number as string</returns>
        public string GetOrganisationNumberFromXml(XDocument xml)
        {
            // Takes the Inst elements that have an Id and sit two levels below ServProvider. When
            // several match, the loop keeps the last one.
            string returnValue = "";
            var orgNumber = from o in xml.Descendants("Inst")
                            let id = o.Element("Id")
                            where id != null && o.Parent.Parent.Name == "ServProvider"
                            select new { orgNumber = (string)o.Element("Id") ?? "" };
            foreach (var item in orgNumber)
            {
                returnValue = item.orgNumber;
            }
            return returnValue;
        }

        /// <summary>
        /// Get department number from xml
        /// </summary>
        /// <param name="xml">message, db column</param>
        /// <returns>0 - department number, 1 - department typeid</returns>
        public string[] GetDepartmentNumberFromXml(XDocument xml)
        {
            // Returns [department id, type code] from the last Dept under a ServProvider Inst.
            // With no match both entries stay null, which GetBusinessIdByOrganisationNumber
            // answers with 0. A Dept without a TypeId element throws NullReferenceException during
            // the loop, because Attribute is called on the missing element.
            string[] returnValue = new string[2];
            var departmentNumber = from i in xml.Descendants("Inst")
                                   let dept = i.Element("Dept")
                                   where dept != null && i.Parent.Parent.Name == "ServProvider"
                                   select
                                       new
                                       {
                                           departmentId = (string)i.Element("Dept").Element("Id") ?? "",
                                           departmentTypeId = (string)i.Element("Dept").Element("TypeId").Attribute("V") ?? ""
                                       };
            foreach (var item in departmentNumber)
            {
                returnValue[0] = item.departmentId;
                returnValue[1] = item.departmentTypeId;
            }
            return returnValue;
        }

        /// <summary>
        /// Get customer number from xml
        /// </summary>
        /// <param name="xml">message, db column</param>
        /// <returns></returns>
        private string[] GetCustomerNumberFromXml(XDocument xml)
        {
            // Returns [birth date text, personal number] built from the Patient's OffId, with the
            // TypeOffId code choosing the method. When the date is derived from OffId, the first
            // six characters are read as day, month and year and the century is always 19, while
            // the characters from index 6 on become the personal number. A code other than FNR,
            // DNR or HNR leaves both entries null.
            String[] returnValue = new string[2];
            String personNumber = "";
            String strDateTime = "";
            // This query sits outside the try below, so a Patient without a TypeOffId element
            // throws NullReferenceException once the loop enumerates it. With several Patient
            // elements, the last code wins.
            IEnumerable<string> personTypeId =
                    from p in xml.Descendants("Patient")
                    select (string)p.Element("TypeOffId").Attribute("V");
            string anDecision = "";
            foreach (String typeId in personTypeId)
            {
                anDecision = typeId;
            }
            string birthdate = "";
            string personalNumber = "";
            switch (anDecision)
            {
                case "FNR":
                    // Get patient id (patientNumber)
                    var customerNumber = from p in xml.Descendants("Patient")
                                         select (string)p.Element("OffId") ?? "";
                    foreach (var item in customerNumber)
                    {
                        personNumber = item;
                    }

                    // FNR to birthdate (19881209)
                    birthdate = "19" + personNumber.Substring(4, 2) + "-";
                    birthdate = birthdate + personNumber.Substring(2, 2) + "-";
                    birthdate = birthdate + personNumber.Substring(0, 2);
                    returnValue[0] = birthdate;

                    // FNR to personal number
                    personalNumber = personNumber.Substring(6);
                    returnValue[1] = personalNumber;
                    // Change age if age is higher than 80 years
                    string mbDate = birthdate;
                    // The two characters at index 5 of the built text are the month digits, and a
                    // value above 80 has 80 subtracted and is written back with two digits. For
                    // example, a month field of 85 becomes 05.
                    int age = Convert.ToInt32(mbDate.Substring(5, 2));
                    if (age > 80)
                    {
                        age = age - 80;
                        returnValue[0] = mbDate.Remove(5, 2).Insert(5, age.ToString("D2"));
                    }
                    break;
                case "DNR":
                case "HNR":
                    // Get patient id (patientNumber) and date of birth
                    try
                    {
                        // The try guards these queries. A Patient without a DateOfBirth element
                        // makes Attribute fail during enumeration; the catch then leaves
                        // strDateTime empty, so the number-based fallback below is used.
                        customerNumber = from p in xml.Descendants("Patient")
                                         select (string)p.Element("OffId") ?? "";
                        foreach (var item in customerNumber)
                        {
                            personNumber = item;
                        }
                        var dateOfbirth = from p in xml.Descendants("Patient")
                                          select (string)p.Element("DateOfBirth").Attribute("V") ?? "";
                        foreach (var item in dateOfbirth)
                        {
                            strDateTime = item;
                        }
                    }
                    catch (Exception)
                    {
                        // Customer number not found
                    }

                    // When a DateOfBirth attribute is found, its text is used unchanged as the
                    // birth date, and only the personal number is cut from OffId.
                    if (!string.IsNullOrEmpty(strDateTime))
                    {
                        returnValue[0] = strDateTime;
                        returnValue[1] = personNumber.Substring(6);
                    }
                    else
                    {
                        switch (anDecision)
                        {
                            case "DNR":
                                //patientNumber[0] is currently a substring  so the index extension .subString method cannot be called on it.
                                // Changing age
                                int intAge = int.Parse(personNumber[0].ToString()) - 4;
                                // For example, a DNR whose first digit is 5 becomes one starting
                                // with 1, and the date is then read as for FNR. A first digit
                                // below 4 inserts a negative number such as "-1", which makes the
                                // string one character longer.
                                personNumber = personNumber.Remove(0, 1);
                                personNumber = personNumber.Insert(0, intAge.ToString());
                                break;
                            case "HNR":
                                // Changing age
                                int age1 = int.Parse(personNumber[2].ToString()) - 4;
                                // For example, an HNR with 4 at index 2 gets 0 there, and the date
                                // is then read as for FNR.
                                personNumber = personNumber.Remove(2, 1);
                                personNumber = personNumber.Insert(2, age1.ToString());
                                break;
                        }

                        // DNR/HNR to birthdate (19881209)
                        birthdate = "19" + personNumber.Substring(4, 2) + "-";
                        birthdate = birthdate + personNumber.Substring(2, 2) + "-";
                        birthdate = birthdate + personNumber.Substring(0, 2);
                        returnValue[0] = birthdate;

                        // DNR/HNR to personal number
                        personalNumber = personNumber.Substring(6);
                        returnValue[1] = personalNumber;
                    }
                    break;
            }
            return returnValue;
        }

        /// <summary>
        /// Get employee number from xml
        /// </summary>
        /// <param name="xml"></param>
        /// <returns>0 - employee id, 1 - employee typeid</returns>
        public string[] GetEmployeeIDFromXml(XDocument xml)
        {
            // Returns [person id, type code] for the first HCPerson directly under a ServProvider
            // Inst, whereas the other readers here keep the last match. With none, both entries
            // stay null and GetEmployeeActorIdByEmployeeId returns 0.
            string[] returnValue = new string[2];
            var persoNiva = (from high in xml.Descendants("Inst")
                             let hcpers = high.Element("HCPerson")
                             where hcpers != null && high.Parent.Parent.Name == "ServProvider"
                             select
                                 new
                                 {
                                     personId = (string)hcpers.Element("Id") ?? "",
                                     personTypeId = (string)hcpers.Element("TypeId").Attribute("V") ?? ""
                                 }).FirstOrDefault();
            if (persoNiva != null)
            {
                returnValue[0] = persoNiva.personId;
                returnValue[1] = persoNiva.personTypeId;
            }
            return returnValue;
        }

        private string[] GetServReqIDFromXml(XDocument xml)
        {
            // Returns [service request id, service type code] from the last ServReq element.
            // DataFromKithXml switches on the type code, and GetOriginalRemittanceGUID uses the
            // id. A ServReq without ServType throws NullReferenceException during enumeration.
            string[] returnValue = new string[2];
            var serviceRecipientPersonNumber = from s in xml.Descendants("ServReq")
                                               select
                                                   new
                                                   {
                                                       servReqId = (string)s.Element("Id") ?? "",
                                                       servReqServType = (string)s.Element("ServType").Attribute("V") ?? ""
                                                   };
            foreach (var item in serviceRecipientPersonNumber)
            {
                returnValue[0] = item.servReqId;
                returnValue[1] = item.servReqServType;
            }
            return returnValue;
        }

        /// <summary>
        /// Get receiver name and receiver top organisation from xml
        /// </summary>
        /// <param name="xml"></param>
        /// <returns>0 - person name, 1 - organisation name, 2 - department name</returns>
        private string[] GetReceiverNameAndReceiverTopOrganisationFromXml(XDocument xml)
        {
            // Fills slot 1 from the Inst name, slot 2 from its Dept name and slot 0 from its
            // HCPerson name. Each considers only an Inst under ServProvider and keeps the last
            // match, and a missing part stays null.
            string[] returnValue = new string[3];
            var deptUpper =
                        from r in xml.Descendants("Inst")
                        let id = (string)r.Element("Id")
                        where id != null && r.Parent.Parent.Name == "ServProvider"
                        select new { name = (string)r.Element("Name") ?? "" };
            foreach (var item in deptUpper)
            {
                returnValue[1] = item.name;
            }
            var deptLower =
                        from i in xml.Descendants("Inst")
                        let dept = i.Element("Dept")
                        where dept != null && i.Parent.Parent.Name == "ServProvider"
                        select
                            new
                            {
                                name = (string)i.Element("Dept").Element("Name") ?? ""
                            };
            foreach (var item in deptLower)
            {
                returnValue[2] = item.name;
            }
            // Casting the HCPerson element to string gives null only when the element is absent,
            // so this filter means "has an HCPerson".
            var personLower =
                from h in xml.Descendants("Inst")
                let hcpers = (string)h.Element("HCPerson")
                where hcpers != null && h.Parent.Parent.Name == "ServProvider"
                select
                    new
                    {
                        name = (string)h.Element("HCPerson").Element("Name") ?? ""
                    };
            foreach (var item in personLower)
            {
                returnValue[0] = item.name;
            }
            return returnValue;
        }

        /// <summary>
        /// Get sender name and sender top organisation from xml
        /// </summary>
        /// <param name="xml"></param>
        /// <returns>0 - sender name, 1 - organisation name, 2 - department name</returns>
        private string[] GetSenderNameAndSenderTopOrganisationFromXml(XDocument xml)
        {
            // Reads the Requester side into the same three slots as the receiver reader. Here the
            // Dept and HCPerson queries start from those elements and climb three parents up to
            // Requester.
            string[] returnValue = new string[3];

            var senderNiva1 =
                (from r in xml.Descendants("Inst")
                 let id = (string)r.Element("Id")
                 where id != null && r.Parent.Parent.Name == "Requester"
                 select new { name = (string)r.Element("Name") ?? "" }
                     );
            foreach (var item in senderNiva1)
            {
                returnValue[1] = item.name;
            }
            var senderNiva2 =
                (from d in xml.Descendants("Dept")
                 let Id = (string)d.Element("Id")
                 where Id != null && d.Parent.Parent.Parent.Name == "Requester"
                 select new { name = (string)d.Element("Name") ?? "" }
                     );
            foreach (var item in senderNiva2)
            {
                returnValue[2] = item.name;
            }
            // Unlike the two queries above, this one reads Name.Value directly, so a matching
            // HCPerson without a Name element throws NullReferenceException.
            var senderNiva3 =
                (from r in xml.Descendants("HCPerson")
                 let Id = (string)r.Element("Id")
                 where Id != null && r.Parent.Parent.Parent.Name == "Requester"
                 select r.Element("Name").Value);
            foreach (var item in senderNiva3)
            {
                returnValue[0] = item;
            }
            return returnValue;
        }

        /// <summary>
        /// Get copy reciever Id from xml
        /// Currently we only support sending of the entiteit Inst which will be sent to the last mentioned diffusion list administration instance
        /// </summary>
        /// <param name="xml"></param>
        /// <returns></returns>
        private DataTable GetCopyReceverIdFromXml(XDocument xml)
        {
            // Builds one row per HCP element directly under CopyDest, with the three ActorID
            // columns starting at 0 for CopyDestDataFromKithXml to resolve. Every such HCP must
            // contain an Inst, or the query throws when it is enumerated.
            var returnValue = new DataTable();
            returnValue.Columns.Add("EnterpriseOrgNo", typeof(string));
            returnValue.Columns.Add("EnterpriseActorID", typeof(int));
            returnValue.Columns.Add("BusinessId", typeof(string));
            returnValue.Columns.Add("BusinessTypeOfId", typeof(string));
            returnValue.Columns.Add("BusinessActorID", typeof(int));
            returnValue.Columns.Add("Employee", typeof(string));
            returnValue.Columns.Add("EmployeeTypeOfId", typeof(string));
            returnValue.Columns.Add("EmployeeActorID", typeof(int));
            returnValue.Columns.Add("EnterpriseName", typeof(string));
            returnValue.Columns.Add("BusinessName", typeof(string));
            returnValue.Columns.Add("EmployeeName", typeof(string));
            // In each conditional, the string cast binds before the != test, so the check is only
            // whether the Dept or HCPerson element exists. When it does, its Id, Name and TypeId V
            // must also be present, because .Value is read without a null check.
            var copyReciversPersonNumber = from c in xml.Descendants("HCP")
                                           where c.Parent.Name == "CopyDest"
                                           select
                                               new
                                                   {
                                                       enterpriseId =
                                                           (string)(c.Element("Inst")).Element("Id") ??
                                                           "",
                                                       enterpriseName = (string)c.Element("Inst").Element("Name") ?? "",
                                                       // NOTE employer name and person name cannot be specified under the Inst element therefore the values will be overwritten later on.
                                                       // in the case of remittance only diffusion list instance will extracted from the iteration.
                                                       businessId =
                                                           (string)
                                                           c.Element("Inst").Element("Dept") != null
                                                               ? c.Element("Inst").Element("Dept").Element("Id").Value
                                                               : string.Empty,
                                                       businessName =
                                                           (string)
                                                           c.Element("Inst").Element("Dept") != null
                                                               ? c.Element("Inst").Element("Dept").Element("Name").Value
                                                               : string.Empty,
                                                       businessTypeId =
                                                           (string)
                                                           c.Element("Inst").Element("Dept") != null
                                                               ? c.Element("Inst").Element("Dept").Element("TypeId").Attribute("V").Value
                                                               : string.Empty,
                                                       employeeId =
                                                           (string)
                                                           c.Element("Inst").Element("HCPerson") != null
                                                               ? c.Element("Inst").Element("HCPerson").Element("Id").Value
                                                               : string.Empty,
                                                       employeeName =
                                                           (string)
                                                           c.Element("Inst").Element("HCPerson") != null
                                                               ? c.Element("Inst").Element("HCPerson").Element("Name").Value
                                                               : string.Empty,
                                                       employeeTypeId =
                                                           (string)
                                                           c.Element("Inst").Element("HCPerson") != null
                                                               ? c.Element("Inst").Element("HCPerson").Element("TypeId").Attribute("V").Value
                                                               : string.Empty
                                                   };
            foreach (var item in copyReciversPersonNumber)
            {
                // The arguments are matched to the columns by position, so their order must follow
                // the order in which the columns were added above.
                returnValue.Rows.Add(item.enterpriseId, 0, item.businessId, item.businessTypeId, 0, item.employeeId, item.employeeTypeId, 0, item.enterpriseName, item.businessName, item.employeeName);
            }
            return returnValue;
        }

        /// <summary>
        /// Check if there is an employee in the selected connected to company and reverify Business information 
        /// </summary>
        /// <param name="rem">the remmiatance we are currently exporting</param>
        /// <returns>returns true if there was no problem with finding the new employee, else false</returns>
        public bool CheckReceiverEmployeeNameAndId(Remittance rem)
        {
            // Only the stored Employee_ID is checked: 0 gives false, and any other value gives
            // true, with no database lookup.
            bool returnValue = true;
            DataSet returnData = new DataSet();

            if (rem.Employee_ID == 0)
            {
                returnValue = false;
            }
            return returnValue;
        }

        /// <summary>
        /// Check if the business in question is in fact a business if not it will return false and join will teherby fail
        /// </summary>
        /// <param name="rem">The remittance in question</param>
        /// <returns>true if the business exists and false if it does not</returns>
        public bool CheckReceiverCompanyExists(Remittance rem)
        {
            // A Business_ID of 0 or below gives false; any positive id counts as existing without
            // being looked up.
            bool returnValue = true;
            if (rem.Business_ID <= 0)
            {
                returnValue = false;
            }
            return returnValue;
        }

        /// <summary>
        /// Get organisation id by organisation number
        /// </summary>
        /// <param name="orgNumber">organisation number</param>
        /// <returns>Organisation actor id</returns>
        private int GetOrganisationIdByOrganisationNumber(string orgNumber)
        {
            // Build query
            string query = "SELECT ActorID";
            // Returns the ActorID of the first Enterprise row with this OrgNo, or 0 when there is
            // none; callers read 0 as an unknown enterprise.
            query = query + " FROM Enterprise";
            query = query + " WHERE (OrgNo = @OrgNo)";

            // Init
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("OrgNo", orgNumber));
            DataSet returnData = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            // Check for value
            if (returnData.Tables[0].Rows.Count > 0)
                return (int)returnData.Tables[0].Rows[0]["ActorID"];
            else
                return 0;
        }

        /// <summary>
        /// Get business id by organisation number
        /// </summary>
        /// <param name="deptId">Local/HerId/Number parameter for department</param>
        /// <param name="deptTypeId">Local/HerId/Number type parameter</param>
        /// <returns>Business (department) Actor ID</returns>
        private int GetBusinessIdByOrganisationNumber(string deptId, string deptTypeId)
        {
            // Init
            string query = "";

            // Check how to query the database
            switch (deptTypeId)
            {
                // The type code selects the column to match: HER compares EmailExtranet, LOK
                // compares ActorID itself and LOP compares OrgNo, each limited to ActorType -11.
                // For LOK, SQL Server converts the string parameter to compare it with the int
                // column, so a non-numeric id makes the query fail.
                case "HER":
                    query = "SELECT ActorID FROM MainActor WHERE EmailExtranet = @deptId AND ActorType = -11";
                    break;
                case "LOK":
                    query = "SELECT ActorID from MainActor WHERE ActorID = @deptId AND ActorType = -11";
                    break;
                case "LOP":
                    query = "SELECT ActorID from MainActor WHERE OrgNo = @deptId AND ActorType = -11";
                    break;
            }
            // Init
            var parameters = new List<SqlParameter>();
            // Any other type code, including null, leaves the query empty, and the method returns
            // 0 without touching the database.
            parameters.Add(new SqlParameter("deptId", deptId));

            // Check if valid querystring
            if (query != "")
            {
                DataSet returnData = DatabaseFactory.ExecuteDataSet(query, null, parameters);

                // Check for value
                if (returnData.Tables[0].Rows.Count > 0)
                    return (int)returnData.Tables[0].Rows[0]["ActorID"];
                else
                    return 0;

            }
            else
                return 0;
        }

        /// <summary>
        /// Get customer id by birth date and personal number
        /// </summary>
        /// <param name="birthDate">customer birth date</param>
        /// <param name="personalNo">customer personal number (-SSSS)</param>
        /// <returns>Business actor id</returns>
        private int GetCustomerIdByBirthDateAndPersonalNo(DateTime birthDate, string personalNo)
        {
            // Build query
            string query = "SELECT ActorID from MainActor WHERE BirthDate = @BirthDate AND PersonalNo = @PersonalNo AND ActorType=1";

            // Init
            var parameters = new List<SqlParameter>();
            // Both values must match exactly, and only a single match counts: zero rows or several
            // rows both give 0.
            parameters.Add(new SqlParameter("BirthDate", birthDate));
            parameters.Add(new SqlParameter("PersonalNo", personalNo));
            DataSet returnData = DatabaseFactory.ExecuteDataSet(query, null, parameters);

            // Check for value
            
            if (returnData.Tables[0].Rows.Count == 0)
                return 0;
            else if (returnData.Tables[0].Rows.Count > 1)
                return 0; //Two matching person numbers

            return (int)returnData.Tables[0].Rows[0]["ActorID"];
        }

        /// <summary>
        /// Get employee actor id by employee id
        /// </summary>
        /// <param name="employeeId">employee id</param>
        /// <param name="employeeTypeId">employee type id (HER/LOK/LOP)</param>
        /// <returns>Employee actor id</returns>
        private int GetEmployeeActorIdByEmployeeId(string employeeId, string employeeTypeId)
        {
            // Init
            string query = "";

            // Check how to query the database
            switch (employeeTypeId)
            {
                // Follows the same scheme as the department lookup but uses ActorType -10. Here
                // LOK and LOP both compare the id with ActorId, and no code reads OrgNo.
                case "HER":
                    query = "SELECT ActorID from MainActor WHERE EmailExtranet = @EmployeeId AND ActorType = -10";
                    break;
                case "LOK":
                    query = "SELECT ActorID from MainActor WHERE ActorId = @EmployeeId AND ActorType = -10";
                    break;
                case "LOP":
                    query = "SELECT ActorID from MainActor WHERE ActorId = @EmployeeId AND ActorType = -10";
                    break;
            }
            // Init
            var parameters = new List<SqlParameter>();
            // Unknown or null type codes return 0 without running a query.
            parameters.Add(new SqlParameter("EmployeeId", employeeId));

            // Check if valid query string
            if (query != "")
            {
                DataSet returnData = DatabaseFactory.ExecuteDataSet(query, null, parameters);

                // Check for value
                if (returnData.Tables[0].Rows.Count > 0)
                    return (int)returnData.Tables[0].Rows[0]["ActorID"];
                else
                    return 0;
            }
            else
                return 0;
        }

        /// <summary>
        /// Finds an incoming row whose ExternalMessageId equals the service request id; if several
        /// match, the first returned row is used, and Guid.Empty means none. It runs during import
        /// before the new row's own ExternalMessageId is set, so the new row is not among the
        /// candidates.
        /// </summary>
        private Guid GetOriginalRemittanceGUID(string[] servReq)
        {
            // Build query
            string query = "SELECT MessageGUID from MessageCentral where ExternalMessageId = @ServReq AND MessageDirection = 'I'";

            // Init
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("ServReq", servReq[0]));
            

            // Check if valid query string
            if (query != "")
            {
                DataSet returnData = DatabaseFactory.ExecuteDataSet(query, null, parameters);

                // Check for value
                if (returnData.Tables[0].Rows.Count > 0)
                    return (Guid)returnData.Tables[0].Rows[0]["MessageGUID"];
                else
                    return Guid.Empty;
            }
            else
                return Guid.Empty;
        }
        #endregion

        #region helpers

        /// <summary>
        /// Convert xml string to Linq XDocument
        /// </summary>
        /// <param name="xmlString">Converted XML-string in varchar format</param>
        /// <returns>Linq XDocument</returns>
        public XDocument ConvertXmlStringToXDocument(string xmlString)
        {
            // Rebuilds the document under a bare <Message> root. Everything before the first
            // "<Type" is cut, including any XML declaration and the original opening root tag with
            // its attributes, so the remaining text must end with a matching </Message> to parse.
            // For example, "<?xml ...?><Message a='b'><Type/>...</Message>" becomes
            // "<Message><Type/>...</Message>".
            try
            {
                // When "<Type" is absent, IndexOf returns -1 and Remove throws; that error is
                // wrapped by the catch below.
                int i = xmlString.IndexOf("<Type");

                //Gör om message till xdocument för att kunna parsa med xqueryt
                var sb = new StringBuilder(xmlString);
                sb.Remove(0, i);
                sb.Insert(0, "<Message>");
                XDocument xml = XDocument.Parse(sb.ToString());

                //Ta bort alla kommentarer
                var returnXml = new StringBuilder();
                // The parsed document is written back out as indented text, which places comment
                // nodes on their own lines. Each line starting with "<!--" is dropped, and the
                // remaining text is parsed a second time.
                using (
                    var reader = new StringReader(xml.ToString())
                    )
                {
                    string tempLine;
                    while ((tempLine = reader.ReadLine()) != null)
                    {
                        if (!(tempLine.TrimStart().StartsWith("<!--"))) //If not a comment
                        {
                            returnXml.AppendLine(tempLine);
                        }
                    }

                    return XDocument.Parse(returnXml.ToString());
                }
            }
            catch (Exception e)
            {
                // Any failure, whether from parsing or from the index, is rethrown as a plain
                // Exception with the inner message appended. The inner exception object is not
                // attached.
                throw new Exception("Något gick fel vid konvertering av base64 meddelande. " + e.Message);
            }
        }

        #endregion

        /// <summary>
        /// Updates an imported remittance to the status UNDER_TREATMENT
        /// </summary>
        /// <param name="customerID"></param>
        public void UpdateReceivedRemittanceToUnderTreatement(int customerID)
        {
            // Picks only the newest remittance of type REMITTANCE_KITH or REMITTANCE_INTERNAL that
            // is waiting for patient treatment and moves it to UNDER_TREATMENT. Older waiting ones
            // for the same customer stay as they are, and nothing happens when none match.
            string query = "SELECT * " +
                           "FROM   MessageCentral " +
                           "WHERE  MessageType IN( 'REMITTANCE_KITH', 'REMITTANCE_INTERNAL' ) " +
                           "AND RemittanceStatus = 'WAITING_FOR_PATIENT_TREATMENT' " +
                           "AND Customer_ID = @Customer_ID " +
                           "ORDER  BY MessageDate DESC";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Customer_ID", customerID));

            DataSet list = DatabaseFactory.ExecuteDataSet(query, null, parameters);
            RemittanceAdapter converter = new RemittanceAdapter();
            Remittance rem = converter.ToBusiness(list).FirstOrDefault();
            if(rem!=null)
                SetRemittanceStatus(RemittanceStatusEnum.UNDER_TREATMENT, rem.MessageGUID);
        }

        /// <summary>
        /// Writes whatever status is passed in, not only a cancellation. DataFromKithXml calls it
        /// with CANCELLATION for the original of an incoming cancel request.
        /// </summary>
        public void CancelRemittance(RemittanceStatusEnum status, Guid messageGUID)
        {
            string sql = "UPDATE MessageCentral set RemittanceStatus = @status where MessageGUID = @guid";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("guid", messageGUID));
            parameters.Add(new SqlParameter("status", status.ToString()));
            DatabaseFactory.ExecuteNonQuery(sql, null, parameters);
        }

        /// <summary>
        /// Reads one Journal row by ID, rewrites it as a cancelled entry, and returns the data set
        /// read before the update, so the caller sees the old codes and text. When the ID has no
        /// row, nothing is updated and the returned table is empty.
        /// </summary>
        public DataSet CancelRemittanceInJournal(int recordID, RemittanceServiceTypeEnum mode)
        {
            string getQuery = "SELECT " +
                              "OrgKode, Kode, Fakturert, Hon, Tekst " +
                              "FROM Journal where ID = @RecordID";
            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("RecordID", recordID));

            DataSet list = DatabaseFactory.ExecuteDataSet(getQuery, null, parameters);

            string message;
            if (list.Tables[0].Rows.Count > 0)
            {
                // CANCELLATION puts a space between its resource text and the old Tekst. DELETE
                // and every other mode append the old text directly after a different resource
                // text.
                switch (mode)
                {
                    case RemittanceServiceTypeEnum.CANCELLATION:
                        message = Properties.Resources.RemittanceCancel_Text_Cancellation + " " + list.Tables[0].Rows[0]["Tekst"].ToString();
                        break;
                    case RemittanceServiceTypeEnum.DELETE:
                        message = Properties.Resources.RemittanceCancel_Text + list.Tables[0].Rows[0]["Tekst"].ToString();
                        break;
                    default:
                        message = Properties.Resources.RemittanceCancel_Text + list.Tables[0].Rows[0]["Tekst"].ToString();
                        break;
                }
                int hon = 0;
                string updateQuery = @"UPDATE Journal SET
                                OrgKode=@OrgKode
                               ,Kode=@Kode
                               ,Fakturert=@Fakturert
                               ,Hon=@Hon
                               ,Tekst=@Tekst 
                                where ID=@RecordID;";

                // The row is overwritten with fixed values: OrgKode and Hon become NULL, Kode
                // becomes 0, Fakturert becomes -1, and Tekst gets the prefixed message built
                // above.
                parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("OrgKode", DBNull.Value));
                parameters.Add(new SqlParameter("Kode", hon));
                parameters.Add(new SqlParameter("Fakturert", -1));
                parameters.Add(new SqlParameter("Hon", DBNull.Value));
                parameters.Add(new SqlParameter("Tekst", message));
                parameters.Add(new SqlParameter("RecordID", recordID));
                DatabaseFactory.ExecuteNonQuery(updateQuery, null, parameters);
            }

            return list;
        }

        /// <summary>
        /// Uses HasAttachments as a cache. A stored true or false is returned directly, while NULL
        /// triggers a count of the attachments in the decoded Base64 message. The result is written
        /// back to every row with that Record_ID, so later calls skip the decoding, and a Record_ID
        /// with no row gives false.
        /// </summary>
        internal bool CheckForAttachmentsByRecordID(int recordID)
        {
            // Select
            string query = "SELECT HasAttachments FROM MessageCentral WHERE Record_ID = @Record_ID ";

            var parameters = new List<SqlParameter>();
            parameters.Add(new SqlParameter("Record_ID", recordID));

            DataTable dataRow = DatabaseFactory.ExecuteDataSet(query, null, parameters).Tables["Table"];
            if (dataRow.Rows.Count == 0)
                return false;

            // DBNull does not convert through "as bool?", so a NULL column yields null here. Only
            // the first row is examined.
            bool? hasAttachments = dataRow.Rows[0]["HasAttachments"] as bool?;
            if (hasAttachments == null)
            {
                var query2 = "SELECT MessageBase64, MessageType, HasAttachments FROM MessageCentral WHERE Record_ID = @Record_ID ";
                parameters = new SqlParameter("Record_ID", recordID).AsList();
                dataRow = DatabaseFactory.ExecuteDataSet(query2, null, parameters).Tables["Table"];

                // Fill message info and xmlMessage
                var messageType = dataRow.FirstRowOrDefault<ExternalMessageTypesEnum>("MessageType");
                var messageBase64 = dataRow.FirstRowOrDefault<string>("MessageBase64");
                // Message types other than REMITTANCE_KITH and REMITTANCE_RESPONSE give an empty
                // collection, so they are cached as false.
                int numOfAttachements = GetAttachmentsFromKITHXml(messageType, messageBase64).Count;
                hasAttachments = (numOfAttachements > 0);

                var query3 = "UPDATE MessageCentral SET HasAttachments=@HasAttachments WHERE Record_ID = @Record_ID ";
                parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("Record_ID", recordID));
                parameters.Add(new SqlParameter("HasAttachments", hasAttachments.Value));
                DatabaseFactory.ExecuteNonQuery(query3, null, parameters);
            }

            return hasAttachments.Value;
        }

        /// <summary>
        /// Decodes the Base64 text to XML and lets the entity class that matches the message type
        /// extract the attachments; any other type returns a new empty collection.
        /// </summary>
        internal ObservableCollection<Attachements> GetAttachmentsFromKITHXml(ExternalMessageTypesEnum messageType, string MessageBase64)
        {
            var returnCollection = new ObservableCollection<Attachements>();
            var messageXML = ExternalMessage.ConvertBase64ToXml(MessageBase64);

            switch (messageType)
            {
                case ExternalMessageTypesEnum.REMITTANCE_KITH:
                    returnCollection = Remittance.GetAttachmentsFromKITHXml(messageXML);
                    break;
                case ExternalMessageTypesEnum.REMITTANCE_RESPONSE:
                    returnCollection = RemittanceResponse.GetAttachmentsFromKITHXml(messageXML);
                    break;
            }

            return returnCollection;
        }

        /// <summary>
        /// Reloads the stored row and overwrites only its receiver fields with the KiRemittance
        /// receiver held by the given object, then saves the whole row through UpdateRemittance.
        /// Unlike DataFromKiXml, ReceiverTopOrganization gets only the organisation name, and
        /// Enterprise_ID keeps its stored value.
        /// </summary>
        public void RestoreRemittanceKiRecipient(Remittance remittance)
        {
            Remittance persistedModel = GetRemittance(remittance.MessageGUID);

            persistedModel.Employee_ID = remittance.KiRemittance.Reciever.RecievingTreaterID;
            persistedModel.Business_ID = remittance.KiRemittance.Reciever.DepartmentID;
            persistedModel.ReceiverName = string.IsNullOrEmpty(remittance.KiRemittance.Reciever.RecievingTreater) ? remittance.KiRemittance.Reciever.DepartmentName : remittance.KiRemittance.Reciever.RecievingTreater;
            persistedModel.ReceiverTopOrganization = remittance.KiRemittance.Reciever.OrganisationName;

            UpdateRemittance(persistedModel);
        }

        /// <summary>
        /// Prepares the remittance for the external route and tries to send it. A send error is
        /// recorded on the object instead of being thrown.
        /// </summary>
        public void SendExternalRemittance(Remittance rem, MessageHeaderInfo header)
        {
            SendToGalbemex(rem, header);
            
        }

        /// <summary>
        /// Prepares the remittance for the internal route. No transport is called; the object is
        /// only marked SENT and given its XML.
        /// </summary>
        public void SendInternalRemittance(Remittance rem, MessageHeaderInfo header)
        {
            SendInternally(rem, header);
        }

        /// <summary>
        /// Gives the remittance a new MessageGUID and a new conversation GUID, copies recipient and
        /// sender names, and serializes it as KITH XML plus a UTF-8 Base64 copy before sending.
        /// Nothing is written to MessageCentral here, and MessageDirection keeps its previous
        /// value.
        /// </summary>
        private void SendToGalbemex(Remittance rem, MessageHeaderInfo header)
        {


            // Update base object
            var newGUID = Guid.NewGuid();
            rem.MessageGUID = newGUID;
            rem.RefToConversationGUID = Guid.NewGuid();
            // The service request id is the new MessageGUID as text, so it changes each time the
            // object is prepared for sending.
            rem.RemittanceInfo.ServReq_ID = newGUID.ToString();

            rem.MessageRoutingType = MessageRoutingTypeEnum.EXTERNAL;
            rem.MessageDate = DateTime.Now;

            // Each pass overwrites the same three fields, so the last recipient in the list wins.
            // With no recipients, the receiver fields keep their earlier values.
            for (int i = 0; i < header.MessageOriginalRecipients.Count; i++)
            {
                rem.ReceiverName = header.MessageOriginalRecipients[i].PersonName; // Man som meddelandet skickas till, på nedåtgående måste MessageRecipient ta hänsyn till pesonen som ska ta emot meddelandet per verksamhetsnivå
                rem.ReceiverTopOrganization = header.MessageOriginalRecipients[i].InstName; // Verksamhetsförlagd nivå INom inst och verksamhetsförlagd nivå
                rem.ReceiverDepartment = header.MessageOriginalRecipients[i].DepartmentName;
            }

            rem.SenderName = rem.RemittanceInfo.ReferringTreaterName; // Avseende person som message skickas ifrån
            rem.SenderTopOrganization = rem.RemittanceInfo.InstName; //Inst som message skickas ifrån, om kontaktman, så verksamhetsförlagd nivå för avsändare.

            // The Base64 column below holds the UTF-8 bytes of this exact XML string, so any later
            // change to XmlMessage also needs a new Base64 value.
            rem.XmlMessage = rem.ToKITHXml(header);

            // Save also the base 64 encoded message
            var messageByes = Encoding.UTF8.GetBytes(rem.XmlMessage);
            rem.MessageBase64 = Convert.ToBase64String(messageByes);
            try
            {
                // A send failure is caught and recorded as SEND_FAILURE, with the exception
                // message in ErrorMessage. The exception is not rethrown, so the caller must check
                // MessageStatus. Both outcomes set RemittanceStatus to NOT_SET.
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

        /// <summary>
        /// Does the same preparation as SendToGalbemex, but marks the message INTERNAL, outgoing
        /// and SENT at once because no transport is called. The XML format follows the message
        /// type.
        /// </summary>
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
                // Service recipients do not set the receiver name, but every recipient, service or
                // not, overwrites the top organisation and department, so those two come from the
                // last recipient.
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


            // For a service sender, the referring treater fields are cleared before SenderName is
            // copied from them and before the XML is built.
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
            // The UTF-8 bytes of the XML are stored alongside it in Base64 form, as in
            // SendToGalbemex.
            rem.MessageBase64 = Convert.ToBase64String(messageByes);
        }
    }

    #endregion
}
