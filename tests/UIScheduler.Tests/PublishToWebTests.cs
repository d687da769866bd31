using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Reflection;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using Xunit;

namespace UIScheduler.Tests
{
    // The book's "Publish to web" (frmSchedulerPublishToWeb -> 022 ESchedulerController.ExportTimeSlotsToWeb): the
    // provider's free Internet preblocks go out as a schedules-export booking message.
    public class PublishToWebTests
    {
        static object Call(string name, params object[] args)
        {
            return typeof(ESchedulerController).GetMethod(name, BindingFlags.Static | BindingFlags.NonPublic).Invoke(null, args);
        }

        // A preblock that a booking on its resource overlaps is not published; "stop after" keeps the first ones;
        // the message is read back as a time-slot export, one slot a free preblock.
        [Fact]
        public void FreeInternetPreblocksGoOutAsScheduleExport()
        {
            DateTime day = new DateTime(2026, 3, 4);
            DataSet ds = new DataSet();
            DataTable preblock = ds.Tables.Add("Preblock");
            preblock.Columns.Add("PreblockID", typeof(int));
            preblock.Columns.Add("Resource_ID", typeof(int));
            preblock.Columns.Add("Start", typeof(DateTime));
            preblock.Columns.Add("End", typeof(DateTime));
            DataTable booking = ds.Tables.Add("Booking");
            booking.Columns.Add("Resource_ID", typeof(int));
            booking.Columns.Add("Start", typeof(DateTime));
            booking.Columns.Add("End", typeof(DateTime));
            for (int h = 11; h >= 9; h--)
                preblock.Rows.Add(h, 1, day.AddHours(h), day.AddHours(h).AddMinutes(30));
            booking.Rows.Add(1, day.AddHours(10).AddMinutes(15), day.AddHours(10).AddMinutes(45));
            booking.Rows.Add(2, day.AddHours(9), day.AddHours(10));

            var free = (List<DataRow>)Call("FreeTimeSlots", ds, 0);
            Assert.Equal(new object[] { 9, 11 }, free.ConvertAll(r => r["PreblockID"]).ToArray());
            Assert.Single((List<DataRow>)Call("FreeTimeSlots", ds, 1));

            var export = (MedaxessBookingExport)Call("CreateExport", free);
            var handler = new MedaxessHandler(new MemoryStream(export.SerializeMessage(true).ToArray()), true);
            Assert.IsType<MedaxessBookingExport>(handler.GetConvenienceClass());
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(export.ToXml());
            XmlNodeList starts = doc.GetElementsByTagName("start");
            Assert.Equal(2, starts.Count);
            Assert.Equal(day.AddHours(11), DateTime.Parse(starts[1].InnerText));
        }
    }
}
