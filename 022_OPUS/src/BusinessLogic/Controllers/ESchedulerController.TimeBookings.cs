// For 006 frmMessageCentral.MessageActions' UpdateTimeRequest/UpdateTimeBooking and the message centre's time request and time
// booking lists: the received time requests and time bookings are MessageCentral rows of the types TIMEREQUEST and
// TIMEBOOKING; their status is stored by name in MessageCentral.TimeRequestStatus and TimeBookingStatus (070's
// updates 1845 and 1879 add the columns), as DialogController stores DialogueStatus. A booking accepted or declined
// gets a receipt: a booking message of type "receipt" answering the reservation's id (TimeBooking.GetOriginalGUID)
// for its Medaxess user, sent through GalbemexExternalService.Send, the client that sends time booking receipts.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ESchedulerController
    {
        public List<TimeRequest> GetTimeRequests()
        {
            List<TimeRequest> result = new List<TimeRequest>();
            // Rows arrive newest first, by MessageDate, from GetMessages. A NULL TimeRequestStatus
            // leaves the status as the TimeRequest constructor set it; otherwise the stored name
            // is parsed back to the enum.
            foreach (DataRow row in GetMessages(ExternalMessageTypesEnum.TIMEREQUEST, null).Rows)
            {
                TimeRequest tr = new TimeRequest(ToMessage(row));
                if (row["TimeRequestStatus"] != DBNull.Value) { tr.TimeRequestStatus = row["TimeRequestStatus"].ToString().ParseEnum<TimeRequestStatusEnum>(); }
                result.Add(tr);
            }
            return result;
        }

        /// <summary>Throws when no time request has this GUID.</summary>
        public TimeRequest GetTimeRequest(Guid guid)
        {
            // Rows[0] on an empty table throws IndexOutOfRangeException. If several rows shared
            // this GUID, the one with the latest MessageDate would be taken.
            DataRow row = GetMessages(ExternalMessageTypesEnum.TIMEREQUEST, guid).Rows[0];
            TimeRequest tr = new TimeRequest(ToMessage(row));
            if (row["TimeRequestStatus"] != DBNull.Value) { tr.TimeRequestStatus = row["TimeRequestStatus"].ToString().ParseEnum<TimeRequestStatusEnum>(); }
            return tr;
        }

        public List<TimeBooking> GetTimeBooking()
        {
            List<TimeBooking> result = new List<TimeBooking>();
            // Each TIMEBOOKING row goes through ToTimeBooking, keeping the newest-first order.
            foreach (DataRow row in GetMessages(ExternalMessageTypesEnum.TIMEBOOKING, null).Rows)
            {
                result.Add(ToTimeBooking(row));
            }
            return result;
        }

        /// <summary>Throws when no time booking has this GUID.</summary>
        public TimeBooking GetTimeBooking(Guid guid)
        {
            return ToTimeBooking(GetMessages(ExternalMessageTypesEnum.TIMEBOOKING, guid).Rows[0]);
        }

        public void UpdateTimeRequestStatus(TimeRequestStatusEnum status, Guid guid)
        {
            // Stores the enum member's name, which the readers above parse back. An unknown GUID
            // matches no row, so nothing changes. The message type is not in the WHERE clause, so
            // any MessageCentral row with this GUID gets the value.
            DatabaseFactory.ExecuteNonQuery("UPDATE MessageCentral SET TimeRequestStatus=@TimeRequestStatus WHERE MessageGUID=@MessageGUID;", null, StatusParameters("TimeRequestStatus", status.ToString(), guid));
        }

        public void UpdateTimeBookingStatus(TimeBookingStatusEnum status, Guid guid)
        {
            // Follows the same rules as UpdateTimeRequestStatus, applied to the TimeBookingStatus
            // column.
            DatabaseFactory.ExecuteNonQuery("UPDATE MessageCentral SET TimeBookingStatus=@TimeBookingStatus WHERE MessageGUID=@MessageGUID;", null, StatusParameters("TimeBookingStatus", status.ToString(), guid));
        }

        /// <summary>
        /// The receipt of an accepted or declined booking: its reservation's id, the Medaxess user, resource and time,
        /// and the answer. Thrown errors of the send reach the caller.
        /// </summary>
        public void SendTimeBookingReceipt(TimeBooking tb, TimeBookingStatusEnum status)
        {
            // CreateReceipt runs before the send, so an exception while building the receipt means
            // nothing is sent. The receipt is addressed with the booking's ReceiverName.
            new GalbemexExternalService().Send(CreateReceipt(tb, status), tb.ReceiverName);
        }

        /// <summary>
        /// Each receipt gets a fresh random id and points back to the booking through originalid.
        /// Only Accepted writes "accepted"; every other status writes "declined". Start and end use
        /// the invariant "s" pattern, so a start at 14:05 ends in T14:05:00 after the date;
        /// sentdate and senttime come from local time. The shared Add helper appends a child
        /// element and sets its text only when the text is non-null.
        /// </summary>
        public static MedaxessBookingReceipt CreateReceipt(TimeBooking tb, TimeBookingStatusEnum status)
        {
            XmlDocument doc = new XmlDocument();
            XmlElement root = doc.CreateElement("bookingmessage");
            root.SetAttribute("id", Guid.NewGuid().ToString());
            root.SetAttribute("type", "receipt");
            root.SetAttribute("mauserid", tb.GetMAUserID().ToString(CultureInfo.InvariantCulture));
            doc.AppendChild(root);
            XmlElement header = Add(root, "header", null);
            Add(header, "sentdate", DateTime.Now.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture));
            Add(header, "senttime", DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture));
            XmlElement body = Add(root, "body", null);
            Add(body, "originalid", tb.GetOriginalGUID().ToString());
            Add(body, "resourceid", tb.GetResourceID());
            Add(body, "start", tb.GetStartDate().ToString("s", CultureInfo.InvariantCulture));
            Add(body, "end", tb.GetEndDate().ToString("s", CultureInfo.InvariantCulture));
            Add(body, "status", status == TimeBookingStatusEnum.Accepted ? "accepted" : "declined");
            return new MedaxessBookingReceipt(doc);
        }

        /// <summary>
        /// The column name doubles as the parameter name, so it must match the @ placeholder in the
        /// UPDATE text, either TimeRequestStatus or TimeBookingStatus.
        /// </summary>
        internal static List<SqlParameter> StatusParameters(string column, string status, Guid guid)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter(column, status));
            p.Add(new SqlParameter("MessageGUID", guid));
            return p;
        }

        private static DataTable GetMessages(ExternalMessageTypesEnum type, Guid? guid)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            // The message type is matched as the enum member's name, the same string ToMessage
            // parses back.
            p.Add(new SqlParameter("MessageType", type.ToString()));
            string query = "SELECT * FROM MessageCentral WHERE MessageType = @MessageType";
            // A null guid returns every message of the type; a value adds the GUID filter,
            // returning at most the rows with that GUID.
            if (guid.HasValue)
            {
                query += " AND MessageGUID = @MessageGUID";
                p.Add(new SqlParameter("MessageGUID", guid.Value));
            }
            return DatabaseFactory.ExecuteDataSet(query + " ORDER BY MessageDate DESC;", null, p).Tables[0];
        }

        private static TimeBooking ToTimeBooking(DataRow row)
        {
            // Builds the booking from the shared message columns, then sets Customer_ID on it and,
            // only when the column is not NULL, its parsed booking status.
            ExternalMessage m = ToMessage(row);
            TimeBooking tb = new TimeBooking(m);
            tb.Customer_ID = m.Customer_ID;
            if (row["TimeBookingStatus"] != DBNull.Value) { tb.TimeBookingStatus = row["TimeBookingStatus"].ToString().ParseEnum<TimeBookingStatusEnum>(); }
            return tb;
        }

        // The message columns as TreatmentRequestAdapter reads them.
        private static ExternalMessage ToMessage(DataRow row)
        {
            // MessageGUID and MessageDate are cast directly, so a NULL in either throws
            // InvalidCastException. Text columns read through "as" turn NULL into null. The two
            // reference GUIDs and the Record_ID and Customer_ID values stay unset when NULL, and
            // Convert.ToInt32 accepts any numeric column type.
            ExternalMessage m = new ExternalMessage();
            m.MessageGUID = (Guid)row["MessageGUID"];
            m.XmlMessage = row["XmlMessage"] as string;
            m.MessageBase64 = row["MessageBase64"] as string;
            m.MessageDate = (DateTime)row["MessageDate"];
            m.MessageType = row["MessageType"].ToString().ParseEnum<ExternalMessageTypesEnum>();
            m.MessageStatus = row["MessageStatus"].ToString().ParseEnum<MessageStatusEnum>();
            m.MessageDirection = row["MessageDirection"].ToString().ParseEnum<MessageDirectionEnum>();
            m.ErrorMessage = row["ErrorMessage"] as string;
            m.ReceiverName = row["ReceiverName"] as string;
            m.SenderName = row["SenderName"] as string;
            m.ReceiverTopOrganization = row["ReceiverTopOrganization"] as string;
            m.SenderTopOrganization = row["SenderTopOrganization"] as string;
            if (row["RefToParentGUID"] != DBNull.Value) { m.RefToParentGUID = (Guid)row["RefToParentGUID"]; }
            if (row["RefToConversationGUID"] != DBNull.Value) { m.RefToConversationGUID = (Guid)row["RefToConversationGUID"]; }
            if (row["Record_ID"] != DBNull.Value) { m.Record_ID = Convert.ToInt32(row["Record_ID"]); }
            if (row["Customer_ID"] != DBNull.Value) { m.Customer_ID = Convert.ToInt32(row["Customer_ID"]); }
            return m;
        }
    }
}
