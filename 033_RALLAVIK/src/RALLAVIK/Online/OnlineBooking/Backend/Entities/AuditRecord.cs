/*
 * Holds the fields of one audit entry: the acting user, event and table types, patient and record
 * ids, an optional date range, a comment and a consent link.
 */
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Entities
{
    public sealed class AuditRecord
    {
        /// <summary>
        /// Presets the license, severity and audit type ids, so a caller who never sets them sends
        /// these values.
        /// </summary>
        public AuditRecord()
        {
            BusinesssLicenseId = -1;
            SeverityId = 1;
            AuditTypeId = 3;
        }

        public int AuditUserID { get; set; }
        public AuditEventType EventType { get; set; }
        public string Comment { get; set; }
        public int PatientID { get; set; }
        public int BusinesssLicenseId { get; set; }
        public int SeverityId { get; set; }
        public int AuditTypeId { get; set; }
        public string ConsentURL { get; set; }
        public DateTime? RecordStartDate { get; set; }
        public DateTime? RecordEndDate { get; set; }
        public AuditTableType TableType { get; set; }
        public int RecordId { get; set; }
    }
}
