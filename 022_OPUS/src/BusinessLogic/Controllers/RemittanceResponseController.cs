// For Facade.RemittanceResponse, the message service, the response window: the controller of the remittance
// responses; Swedish responses follow the Swedish remittance rules.
using System.Xml.Linq;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class RemittanceResponseController
    {
        private readonly bool _isSwedishRemittance;

        public RemittanceResponseController(bool isSwedishRemittance)
        {
            _isSwedishRemittance = isSwedishRemittance;
        }

        /// <summary>
        /// The receiving treater is known when the response carries an employee (as RemittanceController checks it).
        /// </summary>
        public bool CheckReceiverEmployeeExists(Entities.ExternalMessage message)
        {
            return message.Employee_ID != 0;
        }

        /// <summary>
        /// The receiving department is known when the response carries a business.
        /// </summary>
        public bool CheckReceiverCompanyExists(Entities.ExternalMessage message)
        {
            return message.Business_ID > 0;
        }

        /// <summary>
        /// The organisation number of the requester of a response (its receiver; the service provider sends it).
        /// </summary>
        public string GetOrganisationNumberFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetOrganisationNumberFromXml(xml, ServType.Requester);
        }

        /// <summary>
        /// The department of the requester of a response: 0 - department number, 1 - department typeid.
        /// </summary>
        public string[] GetDepartmentNumberFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetDepartmentNumberFromXml(xml, ServType.Requester);
        }

        /// <summary>
        /// The employee of the requester of a response: 0 - employee id, 1 - employee typeid.
        /// </summary>
        public string[] GetEmployeeIDFromXml(XDocument xml)
        {
            return new KITHDataMappingHelper().GetEmployeeIDFromXml(xml, ServType.Requester);
        }

        /// <summary>
        /// The response stored under this message GUID (062's rpt_HenvEpi and rpt_HenvEpiSE), read as
        /// RemittanceController.GetRemittance reads a remittance.
        /// </summary>
        public Entities.RemittanceResponse GetRemittanceResponse(System.Guid guid)
        {
            string sql = "select * from MessageCentral where MessageGUID = @guid";
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter>();
            parameters.Add(new System.Data.SqlClient.SqlParameter("guid", guid));
            var list = new Adapters.RemittanceResponseAdapter().ToBusiness(DA.DatabaseFactory.ExecuteDataSet(sql, null, parameters));
            if (list.Count > 0)
            {
                return list[0];
            }
            throw new System.Exception("GUID: " + guid.ToString() + " not found in table MessageCentral");
        }

        // 007's Journal: the referral the patient last received (a received KITH remittance in the message central,
        // as RemittanceController.GetRemittanceByCustomerID reads it): its journal record and clinic (Business_ID);
        // (0, 0) when none.
        public System.Tuple<int, int> GetIdOfLastRemittanceReceived(int customerID)
        {
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter("@Customer_ID", customerID) };
            System.Data.DataTable t = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(
                "SELECT TOP 1 Record_ID, Business_ID FROM MessageCentral WHERE MessageType = 'REMITTANCE_KITH' AND MessageStatus = 'RECEIVED' AND Customer_ID = @Customer_ID ORDER BY MessageDate DESC",
                null, parameters).Tables[0];
            if (t.Rows.Count == 0) return System.Tuple.Create(0, 0);
            return System.Tuple.Create(ToInt(t.Rows[0]["Record_ID"]), ToInt(t.Rows[0]["Business_ID"]));
        }

        // 007's Journal: the journal records of the patient's received referrals still waiting for their reply
        // (neither answered, completed nor cancelled).
        public System.Collections.Generic.List<int> GtalsaNixIdsOfUnrepliedRemittances(int customerID)
        {
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter("@Customer_ID", customerID) };
            System.Data.DataTable t = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(
                "SELECT Record_ID FROM MessageCentral WHERE MessageType = 'REMITTANCE_KITH' AND MessageStatus = 'RECEIVED' AND Customer_ID = @Customer_ID " +
                "AND (RemittanceStatus IS NULL OR RemittanceStatus NOT IN ('REMITTANCE_RESPONSE_RECEIVED', 'TREATMENT_COMPLETE', 'CANCELLED'))",
                null, parameters).Tables[0];
            var ids = new System.Collections.Generic.List<int>();
            foreach (System.Data.DataRow row in t.Rows) ids.Add(ToInt(row["Record_ID"]));
            return ids;
        }

        // 007's Journal: the reply of a journal record, and the replies of a conversation (as RemittanceController
        // reads the referrals).
        public Entities.RemittanceResponse GetRemittanceResponseByRecordID(int recordID)
        {
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter("@Record_ID", recordID) };
            var ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT * FROM MessageCentral WHERE Record_ID = @Record_ID", null, parameters);
            return System.Linq.Enumerable.FirstOrDefault(new Adapters.RemittanceResponseAdapter().ToBusiness(ds));
        }

        public System.Collections.Generic.IEnumerable<Entities.RemittanceResponse> GetRemittanceResponsesByConversationId(System.Guid conversationId)
        {
            var parameters = new System.Collections.Generic.List<System.Data.SqlClient.SqlParameter> { new System.Data.SqlClient.SqlParameter("@conversationId", conversationId) };
            var ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(
                "SELECT * FROM MessageCentral WHERE RefToConversationGUID = @conversationId AND MessageType IN ('REMITTANCE_RESPONSE', 'RemittanceResponse_KI')", null, parameters);
            return new Adapters.RemittanceResponseAdapter().ToBusiness(ds);
        }

        // 006's message centre: a response opened from the list is linked to the patient found for it, so that it is
        // opened by its Customer_ID the next time; 006's response window stores a draft saved again, and a sent response's
        // journal row, through it: the message's columns are written, not its response status (it has setters of its own, and
        // a response built from a message starts UNREAD) nor the sender's ids (written when it is created).
        public void UpdateRemittanceResponse(Entities.RemittanceResponse response)
        {
            OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteNonQuery(
                "UPDATE MessageCentral SET RefToParentGUID = @RefToParentGUID, RefToConversationGUID = @RefToConversationGUID, XmlMessage = @XmlMessage, " +
                "MessageBase64 = @MessageBase64, MessageDate = @MessageDate, MessageType = @MessageType, MessageStatus = @MessageStatus, " +
                "MessageDirection = @MessageDirection, ReceiverName = @ReceiverName, SenderName = @SenderName, ReceiverTopOrganization = @ReceiverTopOrganization, " +
                "SenderTopOrganization = @SenderTopOrganization, Record_ID = @Record_ID, Customer_ID = @Customer_ID, " +
                "MessageRoutingType = @MessageRoutingType WHERE MessageGUID = @guid",
                null, ResponseParameters(response));
        }

        private static int ToInt(object value)
        {
            return value == System.DBNull.Value ? 0 : System.Convert.ToInt32(value);
        }
    }
}
