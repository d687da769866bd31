/*
 * Reads remittance-related messages from the MessageCentral table over ADO.NET and turns the rows
 * into business objects. Each query method starts from a fixed SELECT whose WHERE clause is left
 * open. It appends the AND-clauses and SqlParameters that a filter builder derives from a
 * GlobalSearchCriteria, runs the text through DatabaseFactory.ExecuteDataSet and hands the DataSet
 * to an adapter. The grid query joins a copy-receiver half and an all-messages half with UNION
 * ALL. DataSetToList then sends each row to the adapter for its message type and can drop rows
 * whose service identity differs from the criteria. No state is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using System.Data.SqlClient;
using System.Data;
using OPUS.BusinessLogic.Adapters;

namespace OPUS.BusinessLogic.DA.ADO
{
    public class RemittanceAccessor
    {
        #region Public methods

        /// <summary>
        /// Returns outgoing top-level remittances (no parent) of the two remittance types. Each row
        /// carries two computed columns. ResponseCount is the number of outgoing messages whose
        /// RefToParentGUID points at it. BookedForTreatment is the Start of the earliest Status 1
        /// booking for the same customer that begins at or after the message date, or NULL when
        /// there is none.
        /// </summary>
        internal List<Remittance> GetSentRemittances(GlobalSearchCriteria gsc)
        {
            // The literal ends inside the WHERE clause followed by a line break, so the
            // AND-clauses from ConstructFilter can be appended directly; an empty filter leaves
            // the base query unchanged.
            string pSql = @"select 
                            (
	                            select COUNT(*)
	                            from MessageCentral
	                            where RefToParentGUID = t.MessageGUID
	                            and MessageDirection = 'O' 
                            )  as ResponseCount
                            , 
                            (SELECT TOP 1 Booking.Start FROM Booking WHERE 
                            Booking.Status = 1 AND 
                            Booking.Actor_ID = t.Customer_ID AND
                            Booking.Start >= t.MessageDate ORDER BY Booking.Start ASC)
                            AS BookedForTreatment 
                            , 
                            MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageDate, MessageType, MessageStatus,
                            MessageDirection, ErrorMessage, RemittanceStatus, MessageBase64, Receivername, Sendername, ReceiverTopOrganization, SenderTopOrganization,
                            RemittancePriority, RemittanceResponseStatus, DialogueStatus, Record_ID, TimeRequestStatus, User_ID, t.Business_ID,Employee_ID, Customer_ID,RemittanceDeadline, MessageRoutingType, Enterprise_ID, ExternalMessageId                           
                            from MessageCentral t                            
                            where MessageType in ('REMITTANCE_KITH','REMITTANCE_INTERNAL') 
                            and MessageDirection = 'O' 
                            and RefToParentGUID IS NULL
";

            List<SqlParameter> lSqlParams = new List<SqlParameter>();

            // Filter text and parameters come from the same ConstructFilter call, so every @name
            // in the SQL has a matching SqlParameter.
            DataSet ds = DatabaseFactory.ExecuteDataSet(
                pSql + ConstructFilter(gsc, out lSqlParams),
                null,
                lSqlParams
                , null, 30, CommandType.Text);

            RemittanceAdapter tRemittanceAdapter = new RemittanceAdapter();
            return tRemittanceAdapter.ToBusiness(ds);
        }

        /// <summary>
        /// Incoming counterpart of GetSentRemittances with the same computed columns, where
        /// ResponseCount counts replies sent to the received remittance. It also returns the
        /// Actor_ID of the message's MessageInfo row. The LEFT JOIN keeps messages without a
        /// MessageInfo row, with Actor_ID NULL, and a message with several MessageInfo rows appears
        /// once per row.
        /// </summary>
        internal List<Remittance> GetReceivedRemittances(GlobalSearchCriteria gsc)
        {
            string pSql = @"select 
                            (
	                            select COUNT(*)
	                            from MessageCentral
	                            where RefToParentGUID = t.MessageGUID
	                            and MessageDirection = 'O' 
                            )  as ResponseCount
                            , 
                            (SELECT TOP 1 Booking.Start FROM Booking WHERE 
                            Booking.Status = 1 AND 
                            Booking.Actor_ID = t.Customer_ID AND
                            Booking.Start >= t.MessageDate ORDER BY Booking.Start ASC)
                            AS BookedForTreatment 
                            , 
                            MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageDate, MessageType, MessageStatus,
                            MessageDirection, ErrorMessage, RemittanceStatus, MessageBase64, Receivername, Sendername, ReceiverTopOrganization, SenderTopOrganization,
                            RemittancePriority, RemittanceResponseStatus, DialogueStatus, Record_ID, TimeRequestStatus, User_ID, t.Business_ID, Employee_ID, Customer_ID,RemittanceDeadline, MessageInfo.Actor_ID, MessageRoutingType, t.Enterprise_ID, ExternalMessageId                                                  
                            from MessageCentral t
                               LEFT JOIN (SELECT Message_GUID, Actor_ID FROM MessageInfo) MessageInfo
                                 ON t.MessageGUID = MessageInfo.Message_GUID                          
                            where MessageType in ('REMITTANCE_KITH','REMITTANCE_INTERNAL') 
                            and MessageDirection = 'I' 
                            and RefToParentGUID IS NULL
";

            List<SqlParameter> lSqlParams = new List<SqlParameter>();

            // The joined derived table exposes only Message_GUID and Actor_ID, so the unqualified
            // column names in ConstructFilter's clauses can only resolve to MessageCentral.
            DataSet ds = DatabaseFactory.ExecuteDataSet(
                pSql + ConstructFilter(gsc, out lSqlParams),
                null,
                lSqlParams
                , null, 30, CommandType.Text);

            RemittanceAdapter tRemittanceAdapter = new RemittanceAdapter();
            return tRemittanceAdapter.ToBusiness(ds);
        }

        /// <summary>
        /// Returns every outgoing REMITTANCE_RESPONSE message, with or without a parent, as all
        /// MessageCentral columns and without the ResponseCount or BookedForTreatment columns of
        /// the remittance queries.
        /// </summary>
        internal List<Remittance> GetSentRemittanceResponses(GlobalSearchCriteria gsc)
        {
            // The space before the closing quote keeps the last condition apart from the first
            // appended AND.
            string pSql = @"select * from MessageCentral where MessageType = 'REMITTANCE_RESPONSE' and MessageDirection = 'O' ";

            List<SqlParameter> lSqlParams = new List<SqlParameter>();

            DataSet ds = DatabaseFactory.ExecuteDataSet(
                pSql + ConstructFilter(gsc, out lSqlParams),
                null,
                lSqlParams
                , null, 30, CommandType.Text);

            RemittanceAdapter tRemittanceAdapter = new RemittanceAdapter();
            return tRemittanceAdapter.ToBusiness(ds);
        }

        /// <summary>
        /// Incoming counterpart of GetSentRemittanceResponses, mapped through the same adapter.
        /// </summary>
        internal List<Remittance> GetReceivedRemittanceResponses(GlobalSearchCriteria gsc)
        {
            string pSql = @"select * from MessageCentral where MessageType = 'REMITTANCE_RESPONSE' and MessageDirection = 'I' ";

            List<SqlParameter> lSqlParams = new List<SqlParameter>();

            DataSet ds = DatabaseFactory.ExecuteDataSet(
                pSql + ConstructFilter(gsc, out lSqlParams),
                null,
                lSqlParams
                , null, 30, CommandType.Text);

            RemittanceAdapter tRemittanceAdapter = new RemittanceAdapter();
            return tRemittanceAdapter.ToBusiness(ds);
        }

        #endregion

        #region Private methods

        /// <summary>
        /// Builds zero or more lines, each starting with AND, plus one SqlParameter per line, so
        /// the caller's SQL must end in an open WHERE clause. Example: Business "7",
        /// ActivePatientId 5 and unset dates give two lines, Business_ID and Customer_ID, with two
        /// parameters.
        /// </summary>
        private string ConstructFilter(GlobalSearchCriteria gsc, out List<SqlParameter> sqlParams)
        {
            StringBuilder sb = new StringBuilder();
            sqlParams = new List<SqlParameter>();

            int lIds;
            int lInd;
            int lEmpId;

            // Organization, Business and Employee arrive as strings. A clause is added only when
            // the text parses as an int above zero, so null, "0", "-3" or "abc" add nothing. The
            // parameter value is still the original string, not the parsed number.
            if (gsc.Organization != null && int.TryParse(gsc.Organization, out lIds))
            {
                if (lIds > 0)
                {
                    sb.AppendLine("AND Enterprise_ID = @EnterpriseId");
                    SqlParameter lEnterpId = new SqlParameter("@EnterpriseId", gsc.Organization);
                    sqlParams.Add(lEnterpId);
                }                
            }
            if (gsc.Business != null && int.TryParse(gsc.Business, out lInd))
            {
                if (lInd > 0)
                {
                    sb.AppendLine("AND Business_ID = @BusinessId");
                    SqlParameter lEnterpBusiness = new SqlParameter("@BusinessId", gsc.Business);
                    sqlParams.Add(lEnterpBusiness);
                }                
            }
            if (gsc.Employee != null && int.TryParse(gsc.Employee, out lEmpId))
            {
                if (lEmpId > 0)
                {
                    sb.AppendLine("AND Employee_ID = @Employee_ID");
                    SqlParameter lEnterEmplo = new SqlParameter("@Employee_ID", gsc.Employee);
                    sqlParams.Add(lEnterEmplo);
                }                
            }

            // DateTime.MinValue is treated as no bound.
            if (gsc.FromDate != DateTime.MinValue)
            {
                sb.AppendLine("AND MessageDate >= @MessageDateFrom");
                SqlParameter lMessFrom = new SqlParameter("@MessageDateFrom", gsc.FromDate);
                sqlParams.Add(lMessFrom);
            }

            // The upper bound is exclusive at ToDate plus one day, so a ToDate at midnight keeps
            // every message from that whole day. A ToDate of DateTime.MaxValue makes AddDays throw
            // ArgumentOutOfRangeException.
            if (gsc.ToDate != DateTime.MinValue)
            {
                sb.AppendLine("AND MessageDate < @MessageDateTo");
                SqlParameter lMesTo = new SqlParameter("@MessageDateTo", gsc.ToDate.AddDays(1));
                sqlParams.Add(lMesTo);
            }

            // Zero or a negative id means no patient restriction.
            if (gsc.ActivePatientId > 0)
            {
                sb.AppendLine("AND Customer_ID = @Customer_ID");
                SqlParameter lCustom = new SqlParameter("@Customer_ID", gsc.ActivePatientId);
                sqlParams.Add(lCustom);
            }

            // AppendLine ends each clause with a line break, so later appended text stays
            // separate. With no criteria set, the result is empty and the parameter list has no
            // items.
            return sb.ToString();
        }

        /// <summary>
        /// Same filter as ConstructFilter, with organization, business and employee applied to the
        /// copy receiver's MessageInfo row, where the employee is stored as Actor_ID, and date and
        /// patient applied to the message itself. The parameter names match ConstructFilter's, so one
        /// set of values can serve both halves of the grid query.
        /// </summary>
        private string ConstructFilterForCopyReceivers(GlobalSearchCriteria gsc, out List<SqlParameter> sqlParams)
        {
            // The checks run in the same order and under the same conditions as in
            // ConstructFilter. Keeping them in step is what lets GetDataForRemittanceGrid send
            // only ConstructFilter's parameter list.
            StringBuilder sb = new StringBuilder();
            sqlParams = new List<SqlParameter>();

            int lIds;
            int lInd;
            int lEmpId;

            if (gsc.Organization != null && int.TryParse(gsc.Organization, out lIds))
            {
                if (lIds > 0)
                {
                    sb.AppendLine("AND MessageInfo.Enterprise_ID = @EnterpriseId");
                    SqlParameter lEnterpId = new SqlParameter("@EnterpriseId", gsc.Organization);
                    sqlParams.Add(lEnterpId);
                }
            }
            if (gsc.Business != null && int.TryParse(gsc.Business, out lInd))
            {
                if (lInd > 0)
                {
                    sb.AppendLine("AND MessageInfo.Business_ID = @BusinessId");
                    SqlParameter lEnterpBusiness = new SqlParameter("@BusinessId", gsc.Business);
                    sqlParams.Add(lEnterpBusiness);
                }
            }
            if (gsc.Employee != null && int.TryParse(gsc.Employee, out lEmpId))
            {
                if (lEmpId > 0)
                {
                    sb.AppendLine("AND MessageInfo.Actor_ID = @Employee_ID");
                    SqlParameter lEnterEmplo = new SqlParameter("@Employee_ID", gsc.Employee);
                    sqlParams.Add(lEnterEmplo);
                }
            }
            // Date and patient are read from the message row t, while the three id filters above
            // test the MessageInfo row.
            if (gsc.FromDate != DateTime.MinValue)
            {
                sb.AppendLine("AND t.MessageDate >= @MessageDateFrom");
                SqlParameter lMessFrom = new SqlParameter("@MessageDateFrom", gsc.FromDate);
                sqlParams.Add(lMessFrom);
            }
            if (gsc.ToDate != DateTime.MinValue)
            {
                sb.AppendLine("AND t.MessageDate < @MessageDateTo");
                SqlParameter lMesTo = new SqlParameter("@MessageDateTo", gsc.ToDate.AddDays(1));
                sqlParams.Add(lMesTo);
            }
            if (gsc.ActivePatientId > 0)
            {
                sb.AppendLine("AND t.Customer_ID = @Customer_ID");
                SqlParameter lCustom = new SqlParameter("@Customer_ID", gsc.ActivePatientId);
                sqlParams.Add(lCustom);
            }
            return sb.ToString();
        }

        /// <summary>
        /// Builds the rows for the remittance grid as a UNION ALL of incoming copies (CC) and all
        /// messages of the listed types. Rows are sorted newest first and filtered in memory by
        /// DataSetToList. EmployeeNo is padded to four characters: 42 becomes 0042, while 12345
        /// keeps only its last four, 2345.
        /// </summary>
        internal List<RemittanceGridVisualizable> GetDataForRemittanceGrid(GlobalSearchCriteria gsc)
        {
            List<RemittanceGridVisualizable> l = new List<RemittanceGridVisualizable>();
            // First half: the type list sits in the LEFT JOIN's ON clause, but WHERE Association =
            // 'CC' rejects rows with no matching MessageInfo. As a result, only incoming messages
            // of the listed types that have a CC MessageInfo row survive. Each such row carries
            // that copy receiver's actor, enterprise and business ids.
            string pSql = @"select
                            (
	                            select COUNT(*)
	                            from MessageCentral
	                            where RefToParentGUID = t.MessageGUID
	                            and MessageDirection = 'O' 
                            )  as ResponseCount
                            , 
                            (SELECT TOP 1 Booking.Start FROM Booking WHERE 
                            Booking.Status = 1 AND 
                            Booking.Actor_ID = t.Customer_ID AND
                            Booking.Start >= t.MessageDate ORDER BY Booking.Start ASC)
                            AS BookedForTreatment 
                            , 
							(SELECT RIGHT('0000' + Convert(varchar, EmployeeNo), 4) FROM Employee WHERE ActorID = t.Employee_ID) AS EmployeeNo
							,
                            MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageDate, MessageType, MessageStatus,
                            MessageDirection, ErrorMessage, RemittanceStatus, MessageBase64, Receivername, Sendername, ReceiverTopOrganization, SenderTopOrganization,
                            RemittancePriority, RemittanceResponseStatus, DialogueStatus, Record_ID, TimeRequestStatus, User_ID, t.Business_ID, Employee_ID, Customer_ID,RemittanceDeadline, MessageRoutingType, t.Enterprise_ID, ExternalMessageId, CCOnly, 
                            MessageInfo.Actor_ID as CopyActor_ID, MessageInfo.Enterprise_ID as CopyEnterprise_ID, MessageInfo.Business_ID as CopyBusiness_ID,  
                            MessageInfo.Association as Association, HasAttachments                                                 
                            from MessageCentral t
                             left join MessageInfo
                                 ON t.MessageGUID = MessageInfo.Message_GUID                            
                            and MessageType IN ('REMITTANCE_KITH', 'REMITTANCE_RESPONSE', 'DIALOGUE_UPDATE', 'REMITTANCE_KI', 'RemittanceResponse_KI')
                            where MessageDirection = 'I'
                            and Association = 'CC'";
                       
            List<SqlParameter> lSqlParams = new List<SqlParameter>();
            // Appending the copy-receiver filter before UNION ALL restricts only the copy half.
            pSql += ConstructFilterForCopyReceivers(gsc, out lSqlParams);
            // Second half: every message of the listed types in either direction, with the copy
            // columns set to NULL so both halves have the same column list. The inner count uses
            // alias mc because the outer MessageCentral has none.
            pSql+= @"UNION ALL
                            select
                            (
	                            select COUNT(*)
	                            from MessageCentral mc
	                            where mc.RefToParentGUID = MessageCentral.MessageGUID
	                            and MessageDirection = 'O' 
                            )  as ResponseCount
                            , 
                            (SELECT TOP 1 Booking.Start FROM Booking WHERE 
                            Booking.Status = 1 AND 
                            Booking.Actor_ID = Customer_ID AND
                            Booking.Start >= MessageDate ORDER BY Booking.Start ASC)
                            AS BookedForTreatment 
                            , 
							(SELECT RIGHT('0000' + Convert(varchar, EmployeeNo), 4) FROM Employee WHERE ActorID = Employee_ID) AS EmployeeNo
							,
                            MessageGUID, RefToParentGUID, RefToConversationGUID, XmlMessage, MessageDate, MessageType, MessageStatus,
                            MessageDirection, ErrorMessage, RemittanceStatus, MessageBase64, Receivername, Sendername, ReceiverTopOrganization, SenderTopOrganization,
                            RemittancePriority, RemittanceResponseStatus, DialogueStatus, Record_ID, TimeRequestStatus, User_ID, Business_ID, Employee_ID, Customer_ID,RemittanceDeadline, MessageRoutingType, Enterprise_ID, ExternalMessageId, CCOnly, 
                            null as CopyActor_ID, null as CopyEnterprise_ID, null as CopyBusiness_ID,  
                            null as Association, HasAttachments                                                  
                            from MessageCentral                           
                            where MessageType IN ('REMITTANCE_KITH', 'REMITTANCE_RESPONSE', 'DIALOGUE_UPDATE', 'REMITTANCE_KI', 'RemittanceResponse_KI')";            

            List<SqlParameter> lSqlParams2 = new List<SqlParameter>();

            // Only lSqlParams2 is sent. Both halves use the same @names, and both builders add
            // them under the same conditions, so this one list covers every placeholder. The ORDER
            // BY applies to the whole union.
            DataSet ds = DatabaseFactory.ExecuteDataSet(
                pSql + ConstructFilter(gsc, out lSqlParams2)
                + "ORDER BY MessageDate Desc;",
                null,
                lSqlParams2
                , null, 30, CommandType.Text);

            // DataSetToList keeps the database order, so the list stays newest first.
            return DataSetToList(ds, gsc);                                
        }

        /// <summary>
        /// Returns true when the service of the side chosen by direction matches gsc.ServiceHerId
        /// and gsc.ServiceName exactly. The comparison uses string ==, so it is case-sensitive and
        /// two nulls count as equal. Example: direction "I" with receiver "123"/"Lab" and criteria
        /// "123"/"Lab" gives true, while "lab" gives false.
        /// </summary>
        private bool TbaFilter(string senderServiceHerId, string senderServiceName, string receiverServiceHerId, string receiverServiceName, GlobalSearchCriteria gsc, string direction)
        {
            // Sender values are the default; only direction "I" switches to the receiver side, so
            // "O" and any other value use the sender.
            string serviceHerId = senderServiceHerId;
            string serviceName = senderServiceName;
            if (direction == "I")
            {
                serviceHerId = receiverServiceHerId;
                serviceName = receiverServiceName;
            }
            // Only if ServiceName AND ServiceHerIdNumber are the same as our FilterParams
            return serviceHerId == gsc.ServiceHerId && serviceName == gsc.ServiceName;
        }

        /// <summary>
        /// Converts each row of the first table, in order, into a grid item by its MessageType.
        /// Remittances and responses pass through TbaFilter when gsc.TbaFilter is set.
        /// </summary>
        private List<RemittanceGridVisualizable> DataSetToList(DataSet ds, GlobalSearchCriteria gsc)
        {
            List<RemittanceGridVisualizable> l = new List<RemittanceGridVisualizable>();
            RemittanceResponseAdapter resAdapter = new RemittanceResponseAdapter();
            DialogueAdapter dialogueAdapter = new DialogueAdapter();

            RemittanceGridVisualizable entity = null;

            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                // Reset for every row so a row rejected earlier does not affect the next one.
                bool addToCollection = true;

                string messageType = dr["MessageType"].ToString();
                string direction = dr["MessageDirection"].ToString();

                Remittance r;
                switch (messageType)
                {
                    case "REMITTANCE_KITH":
                    case "Remittance_KI":
                        RemittanceAdapter remitAdapter = new RemittanceAdapter();
                        r = remitAdapter.ToBusiness(dr);
                        // A Record_ID above zero marks the remittance record as transferred; zero
                        // or negative marks it as not transferred.
                        if (r.Record_ID > 0)
                        {
                            r.RemittanceRecordTransferred = RemittanceRecordTransferredEnum.YES;
                        }
                        else
                        {
                            r.RemittanceRecordTransferred = RemittanceRecordTransferredEnum.NO;
                        }
                        // Without the TbaFilter flag every remittance row is kept.
                        if (gsc.TbaFilter)
                        {
                            addToCollection = TbaFilter(
                           r.RemittanceInfo.ServiceHerIdNumber,
                           r.RemittanceInfo.ServiceName,
                           r.RemittanceInfo.ReceiverServiceHerIdNumber,
                           r.RemittanceInfo.ReceiverServiceName,
                           gsc,
                           direction);
                        }
                        if (addToCollection)
                        {
                            entity = new RemittanceGridVisualizable(r);
                            l.Add(entity);
                        }
                        break;
                    case "RemittanceResponse_KI":
                    case "REMITTANCE_RESPONSE":
                        RemittanceResponse rr = resAdapter.ToBusiness(dr);
                        // Same service check as for remittances, using the response's
                        // RemittanceInfo.
                        if (gsc.TbaFilter)
                        {
                            addToCollection = TbaFilter(
                            rr.RemittanceInfo.ServiceHerIdNumber,
                            rr.RemittanceInfo.ServiceName,
                            rr.RemittanceInfo.ReceiverServiceHerIdNumber,
                            rr.RemittanceInfo.ReceiverServiceName,
                            gsc,
                            direction);
                        }
                        if (addToCollection)
                        {
                            entity = new RemittanceGridVisualizable(rr);
                            l.Add(entity);
                        }
                        break;
                    // Dialogue updates are always added; TbaFilter is never applied to them.
                    case "DIALOGUE_UPDATE":
                        entity = new RemittanceGridVisualizable(dialogueAdapter.ToBusiness(dr));
                        l.Add(entity);
                        break;
                    // A row of any other type throws NotImplementedException, which aborts the
                    // whole call, so no partial list is returned.
                    default:
                        throw new NotImplementedException("Unknown MessageType: " + messageType);
                }                
            }
            return l;
        }

        #endregion        
    }
}
