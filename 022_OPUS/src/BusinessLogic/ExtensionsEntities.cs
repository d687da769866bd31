/*
 * Converts journal and execute-order records between their data and business forms by handing each
 * call to a newly created adapter. It also renders a booking export message as a string.
 */
using System.Collections.Generic;
using System.Text;
using OPUS.BusinessLogic.Adapters;
using OPUS.BusinessLogic.DA.EF.ExecuteOrderModel;
using OPUS.BusinessLogic.Entities;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess;
using Journal = OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.Journal;

namespace OPUS.BusinessLogic {
    public static class ExtensionsEntities {
        public static List<JournalRecord> ToBusiness(this List<OPUS.BusinessLogic.DA.EF.ExecuteOrderModel.Journal> data) {
            JournalAdapter adapter = new JournalAdapter();
            return adapter.ToBusiness(data);
        }

        public static DA.EF.ExecuteOrderModel.ExecuteOrder ToData(this OPUS.BusinessLogic.Entities.ExecuteOrder bus) {
            ExecuteOrderAdapter adapter = new ExecuteOrderAdapter();
            return adapter.ToData(bus);
        }

        public static string ToXml(this MedaxessBookingExport msg) {
            System.IO.MemoryStream sMessage = msg.SerializeMessage(true);
            // Rewinds the serialized stream so the reader starts at its beginning, wherever
            // serialization left the position. The bytes are decoded as ISO-8859-1, not as UTF-8,
            // which is the reader's default.
            sMessage.Position = 0;
            System.IO.StreamReader reader = new System.IO.StreamReader(sMessage, Encoding.GetEncoding("ISO-8859-1"));
            string messageString = reader.ReadToEnd();
            return messageString;
        }
    }
}
