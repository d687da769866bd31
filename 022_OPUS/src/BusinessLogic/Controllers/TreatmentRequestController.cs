/*
 * Stores a treatment request in MessageCentral as two rows, an outgoing "sent" copy and an
 * incoming "received" copy, by mutating one object between two inserts. It also reads requests
 * back by GUID or Record_ID, and runs a filtered search whose WHERE clauses and parameters
 * ConstructFilter builds together. The status and Record_ID of a single row can be updated by
 * GUID. Enum values are stored as their names, so filters and updates compare against strings such
 * as TREATMENT_REQUEST. Every database call goes through DatabaseFactory.
 */
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Interfaces;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.Controllers
{
    using Enums;
    using System.Data;

    public class TreatmentRequestController
    {
        public void SendTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            //Since both Sent and Recived goes in both paths are created and filled with details.
            SetUpSendTreatmentRequest(treatmentRequest);
            // The sent row must be inserted before SetUpReceivedTreatmentRequest overwrites the
            // GUID, status, direction and IDs. When the call returns, the object holds the
            // received copy's values, including its MessageGUID.
            InsertSentTreatmentRequest(treatmentRequest);
            SetUpReceivedTreatmentRequest(treatmentRequest);
            InsertReceivedTreatmentRequest(treatmentRequest);
        }

        /// <summary>
        /// ToXML runs before the message fields are set, so the stored XML reflects the object as
        /// it arrived. The sender's own copy starts as READ.
        /// </summary>
        private void SetUpSendTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            treatmentRequest.XmlMessage = treatmentRequest.ToXML();
            treatmentRequest.MessageGUID = Guid.NewGuid();
            treatmentRequest.MessageStatus = MessageStatusEnum.SENT;
            treatmentRequest.MessageRoutingType = MessageRoutingTypeEnum.INTERNAL;
            treatmentRequest.MessageDirection = MessageDirectionEnum.O;
            treatmentRequest.MessageDate = DateTime.Now;
            treatmentRequest.MessageType = ExternalMessageTypesEnum.TREATMENT_REQUEST;
            treatmentRequest.TreatmentRequestStatus = RemittanceStatusEnum.READ;
        }

        private void SetUpReceivedTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            //Recipient is TreatmentRequest organization,business,employee
            treatmentRequest.Enterprise_ID = Convert.ToInt32(treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients[0].InstID);
            treatmentRequest.Business_ID = Convert.ToInt32(treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients[0].DepartmentActorId);
            treatmentRequest.Employee_ID = Convert.ToInt32(treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients[0].PersonId);
            // The XML is rebuilt after the recipient IDs are assigned, so it is serialized from
            // the updated object. The new copy gets a fresh GUID and starts as UNREAD.
            treatmentRequest.XmlMessage = treatmentRequest.ToXML();
            treatmentRequest.MessageGUID = Guid.NewGuid();
            treatmentRequest.MessageStatus = MessageStatusEnum.RECEIVED;
            treatmentRequest.MessageRoutingType = MessageRoutingTypeEnum.INTERNAL;
            treatmentRequest.MessageDirection = MessageDirectionEnum.I;
            treatmentRequest.MessageDate = DateTime.Now;
            treatmentRequest.MessageType = ExternalMessageTypesEnum.TREATMENT_REQUEST;
            treatmentRequest.TreatmentRequestStatus = RemittanceStatusEnum.UNREAD;
        }

        /// <summary>
        /// Same insert as InsertReceivedTreatmentRequest. The two rows differ only through the
        /// fields set beforehand.
        /// </summary>
        private void InsertSentTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            ImportTreatmentRequest(treatmentRequest);
        }

        private void InsertReceivedTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            ImportTreatmentRequest(treatmentRequest);
        }

        /// <summary>
        /// Binds all 21 columns and returns the GUID of the row just inserted.
        /// </summary>
        private Guid ImportTreatmentRequest(TreatmentRequest treatmentRequest)
        {
            try
            {
                var query = @"INSERT INTO [MessageCentral]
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
                               ,Record_ID
                               ,Business_ID
                               ,Customer_ID
                               ,Employee_ID
                               ,User_ID
                               ,MessageRoutingType
                               ,Enterprise_ID
                               ,RemittanceStatus)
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
                               ,@Record_ID
                               ,@Business_ID
                               ,@Customer_ID
                               ,@Employee_ID
                               ,@User_ID
                               ,@MessageRoutingType
                               ,@Enterprise_ID
                               ,@RemittanceStatus)";

                var sqlParams = new List<SqlParameter>();
                sqlParams.Add(new SqlParameter("guid", treatmentRequest.MessageGUID));
                sqlParams.Add(new SqlParameter("RefToParentGUID", treatmentRequest.RefToParentGUID.NotNull()));
                sqlParams.Add(new SqlParameter("RefToConversationGUID", treatmentRequest.RefToConversationGUID.NotNull()));
                sqlParams.Add(new SqlParameter("XmlMessage", treatmentRequest.XmlMessage.NotNull()));
                sqlParams.Add(new SqlParameter("MessageBase64", treatmentRequest.MessageBase64.NotNull()));
                sqlParams.Add(new SqlParameter("MessageDate", treatmentRequest.MessageDate));
                // Stored as the enum name, which matches the literal 'TREATMENT_REQUEST' used by
                // GetTreatmentRequestsByGlobal.
                sqlParams.Add(new SqlParameter("MessageType", treatmentRequest.MessageType.ToString()));
                sqlParams.Add(new SqlParameter("MessageStatus", treatmentRequest.MessageStatus.ToString()));
                sqlParams.Add(new SqlParameter("MessageDirection", treatmentRequest.MessageDirection.ToString()));
                // Receiver details come from the first original recipient, sender details from
                // Sender, so both must be present.
                sqlParams.Add(new SqlParameter("ReceiverName", treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients[0].PersonName.NotNull()));
                sqlParams.Add(new SqlParameter("SenderName", treatmentRequest.Sender.PersonName.NotNull()));
                sqlParams.Add(new SqlParameter("ReceiverTopOrganization", treatmentRequest.MsgHeaderInfo.MessageOriginalRecipients[0].InstName.NotNull()));
                sqlParams.Add(new SqlParameter("SenderTopOrganization", treatmentRequest.Sender.InstName.NotNull()));
                sqlParams.Add(new SqlParameter("RemittanceStatus", treatmentRequest.TreatmentRequestStatus.NotNull()));

                // A zero ID is treated as "not set" and stored as NULL. The same rule is applied
                // to all six ID columns below. For example, Employee_ID 0 becomes NULL in the row.
                if (treatmentRequest.Enterprise_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("Enterprise_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("Enterprise_ID", treatmentRequest.Enterprise_ID));
                }

                if (treatmentRequest.Business_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("Business_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("Business_ID", treatmentRequest.Business_ID));
                }

                if (treatmentRequest.Customer_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("Customer_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("Customer_ID", treatmentRequest.Customer_ID));
                }

                if (treatmentRequest.Employee_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("Employee_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("Employee_ID", treatmentRequest.Employee_ID));
                }

                if (treatmentRequest.User_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("User_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("User_ID", treatmentRequest.User_ID));
                }

                if (treatmentRequest.Record_ID == 0)
                {
                    sqlParams.Add(new SqlParameter("Record_ID", DBNull.Value));
                }
                else
                {
                    sqlParams.Add(new SqlParameter("Record_ID", treatmentRequest.Record_ID));
                }

                sqlParams.Add(new SqlParameter("MessageRoutingType", treatmentRequest.MessageRoutingType.ToString()));
                DatabaseFactory.ExecuteNonQuery(query, null, sqlParams);
                return treatmentRequest.MessageGUID;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the first mapped row, so a GUID with no match throws when index 0 is read.
        /// </summary>
        public TreatmentRequest GetTreatmentRequestByGuid(Guid guid)
        {
            try
            {
                var query = @"SELECT * FROM MessageCentral WHERE MessageGUID = @guid";

                var parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("guid", guid));
                var result = DatabaseFactory.ExecuteDataSet(query, null, parameters);
                TreatmentRequestAdapter adapt = new TreatmentRequestAdapter();
                return adapt.ToBusiness(result)[0];
            }
            catch (Exception)
            {
                throw;
            }
        }

        public List<TreatmentRequest> GetTreatmentRequestsByGlobal(GlobalSearchCriteria gsc)
        {
            //Get our adapter
            TreatmentRequestAdapter trAdapter = new TreatmentRequestAdapter();

            // The trailing space lets the first AND clause follow directly.
            string selectQuery = @"SELECT * FROM MessageCentral WHERE MessageType IN ('TREATMENT_REQUEST') ";

            List<SqlParameter> sqlParams;
            string filterQuery = ConstructFilter(gsc, out sqlParams);
            // Each fragment ends with a line break and the base query ends with a space, so ORDER
            // BY joins cleanly whether or not there are filters. Results come back newest first.
            selectQuery = selectQuery + filterQuery + "ORDER BY MessageDate Desc;";
            DataSet ds = DatabaseFactory.ExecuteDataSet(selectQuery, null, sqlParams);
            return trAdapter.ToBusiness(ds);
        }

        private string ConstructFilter(GlobalSearchCriteria gsc, out List<SqlParameter> sqlParams)
        {
            System.Text.StringBuilder filterString = new System.Text.StringBuilder();
            sqlParams = new List<SqlParameter>();
            int enterpriseId = -1;
            int businessId = -1;
            int employeeId = -1;
            if (gsc.Organization != null && int.TryParse(gsc.Organization, out enterpriseId) && enterpriseId > 0)
            {
                filterString.AppendLine("AND Enterprise_ID = @EnterpriseId");
                SqlParameter param = new SqlParameter("@EnterpriseId", gsc.Organization);
                sqlParams.Add(param);
            }
            if (gsc.Business != null && int.TryParse(gsc.Business, out businessId) && businessId > 0)
            {
                filterString.AppendLine("AND Business_ID = @BusinessId");
                SqlParameter param = new SqlParameter("@BusinessId", gsc.Business);
                sqlParams.Add(param);
            }
            if (gsc.Employee != null && int.TryParse(gsc.Employee, out employeeId) && employeeId > 0)
            {
                filterString.AppendLine("AND Employee_ID = @Employee_ID");
                SqlParameter param = new SqlParameter("@Employee_ID", gsc.Employee);
                sqlParams.Add(param);
            }
            if (gsc.FromDate != DateTime.MinValue)
            {
                filterString.AppendLine("AND MessageDate >= @MessageDateFrom");
                SqlParameter param = new SqlParameter("@MessageDateFrom", gsc.FromDate);
                sqlParams.Add(param);
            }
            if (gsc.ToDate != DateTime.MinValue)
            {
                filterString.AppendLine("AND MessageDate < @MessageDateTo");
                // The upper bound is exclusive. A ToDate at 00:00 of day D becomes 00:00 of day
                // D+1, so every message on D is included.
                SqlParameter param = new SqlParameter("@MessageDateTo", gsc.ToDate.AddDays(1)); //Include the whole last day.
                sqlParams.Add(param);
            }
            // The active patient is matched against the Customer_ID column.
            if (gsc.ActivePatientId > 0)
            {
                filterString.AppendLine("AND Customer_ID = @Customer_ID");
                SqlParameter param = new SqlParameter("@Customer_ID", gsc.ActivePatientId);
                sqlParams.Add(param);
            }
            return filterString.ToString();
        }

        public void SetTreatmentRequestStatus(RemittanceStatusEnum status, Guid guid)
        {
            // The status is stored as its enum name, in the same form the insert writes.
            var query = @"UPDATE MessageCentral SET RemittanceStatus=@RemittanceStatus WHERE MessageGUID=@MessageGUID;";

            var sqlParams = new List<SqlParameter>();
            sqlParams.Add(new SqlParameter("MessageGUID", guid));
            sqlParams.Add(new SqlParameter("RemittanceStatus", status.ToString()));

            DatabaseFactory.ExecuteNonQuery(query, null, sqlParams);
        }

        /// <summary>
        /// Record_ID is written as given, so 0 stays 0 here, whereas the insert stores 0 as NULL.
        /// </summary>
        public void SetTreatmentRequestJournalID(TreatmentRequest tr)
        {
            var query = @"UPDATE MessageCentral SET Record_ID=@Record_ID WHERE MessageGUID=@MessageGUID;";

            var sqlParams = new List<SqlParameter>();
            sqlParams.Add(new SqlParameter("MessageGUID", tr.MessageGUID));
            sqlParams.Add(new SqlParameter("Record_ID", tr.Record_ID));

            DatabaseFactory.ExecuteNonQuery(query, null, sqlParams);
        }

        public TreatmentRequest GetTreatmentRequestByRecordId(int recordID)
        {
            try
            {
                // There is no ORDER BY, so when several rows share the Record_ID, the row returned
                // by [0] is whichever the database lists first. No match throws.
                string query = @"SELECT * FROM MessageCentral WHERE Record_ID = @Record_ID";

                var parameters = new List<SqlParameter>();
                parameters.Add(new SqlParameter("Record_ID", recordID));
                var result = DatabaseFactory.ExecuteDataSet(query, null, parameters);
                TreatmentRequestAdapter adapt = new TreatmentRequestAdapter();
                return adapt.ToBusiness(result)[0];
            }
            catch (Exception)
            {
                throw;
            }
        }
    }
}
