// For Facade.EScheduler: the controller of the time bookings and time requests received from the electronic scheduler.
// ExportTimeSlotsToWeb, for its caller (055 frmSchedulerPublishToWeb: the provider, the period, the provider's name
// and a count to stop after; the number of times published, -1 when none is found): the provider's free Internet
// preblocks, chosen as OnlineBookingController.GetFreeBookings chooses the web's free times, go out as a Medaxess
// schedules-export message through GalbemexExternalService.Send, the client that sends time slots; the reservations
// (TimeBooking) and receipts (TimeSlotExportReceipt) come back as external messages.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.Main.ExternalService;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class ESchedulerController
    {
        public int ExportTimeSlotsToWeb(int employeeID, DateTime start, DateTime end, string employeeName, int stopAfter)
        {
            List<SqlParameter> p = new List<SqlParameter>();
            p.Add(new SqlParameter("@Employee_ID", employeeID));
            p.Add(new SqlParameter("@Start", start));
            p.Add(new SqlParameter("@End", end));
            // The Internet preblock (055's ePreblockType.Internet), the web's free time in OnlineBookingController.
            p.Add(new SqlParameter("@PreblockType", 7));
            string query = "SELECT * FROM Preblock WHERE PreblockType = @PreblockType AND (ExpireDate IS NULL OR ExpireDate > GETDATE()) AND Deleted_ID IS NULL AND Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID = @Employee_ID) AND Start BETWEEN @Start AND @End ORDER BY Start;";
            query += "SELECT * FROM Booking WHERE Status = 1 AND (RespEmployee_ID = @Employee_ID OR Resource_ID IN (SELECT Resource_ID FROM lnkEmployeeResource WHERE Employee_ID = @Employee_ID)) AND Start BETWEEN @Start AND @End;";
            DataSet ds = DatabaseFactory.ExecuteDataSet(query, null, p, null, 30, CommandType.Text);
            ds.Tables[0].TableName = "Preblock";
            ds.Tables[1].TableName = "Booking";

            List<DataRow> slots = FreeTimeSlots(ds, stopAfter);
            if (slots.Count == 0)
                return -1;
            new GalbemexExternalService().Send(CreateExport(slots), employeeName);
            return slots.Count;
        }

        // The Internet preblocks that no booking on their resource overlaps, in time order, at most stopAfter (0: all).
        private static List<DataRow> FreeTimeSlots(DataSet ds, int stopAfter)
        {
            List<DataRow> slots = new List<DataRow>();
            foreach (DataRow row in ds.Tables["Preblock"].Select("", "Start"))
            {
                DateTime start = (DateTime)row["Start"];
                DateTime end = (DateTime)row["End"];
                bool isAvailable = true;
                foreach (DataRow bookingRow in ds.Tables["Booking"].Select(string.Format("Resource_ID = {0}", row["Resource_ID"])))
                {
                    DateTime bookingStart = (DateTime)bookingRow["Start"];
                    DateTime bookingEnd = (DateTime)bookingRow["End"];
                    if (start <= bookingStart && bookingStart < end || (start < bookingEnd && bookingEnd <= end) ||
                        bookingStart < start && end < bookingEnd) { isAvailable = false; }
                }
                if (!isAvailable)
                    continue;
                slots.Add(row);
                if (stopAfter > 0 && slots.Count == stopAfter)
                    break;
            }
            return slots;
        }

        // A booking message of type schedules-export: its header (MedaxessHandler.GetHeader) and one time slot a
        // preblock, with the names a reservation of it is read by (TimeBooking: start, end, resourceid, description).
        private static MedaxessBookingExport CreateExport(List<DataRow> slots)
        {
            XmlDocument doc = new XmlDocument();
            XmlElement root = doc.CreateElement("bookingmessage");
            root.SetAttribute("id", Guid.NewGuid().ToString());
            root.SetAttribute("type", "schedules-export");
            doc.AppendChild(root);
            XmlElement header = Add(root, "header", null);
            Add(header, "sentdate", DateTime.Now.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture));
            Add(header, "senttime", DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture));
            XmlElement body = Add(root, "body", null);
            foreach (DataRow row in slots)
            {
                XmlElement slot = Add(body, "timeslot", null);
                Add(slot, "resourceid", row["Resource_ID"].ToString());
                Add(slot, "start", ((DateTime)row["Start"]).ToString("s", CultureInfo.InvariantCulture));
                Add(slot, "end", ((DateTime)row["End"]).ToString("s", CultureInfo.InvariantCulture));
                Add(slot, "description", row["PreblockID"].ToString());
            }
            return new MedaxessBookingExport(doc);
        }

        private static XmlElement Add(XmlElement parent, string name, string text)
        {
            XmlElement e = parent.OwnerDocument.CreateElement(name);
            if (text != null)
                e.InnerText = text;
            parent.AppendChild(e);
            return e;
        }
    }
}
