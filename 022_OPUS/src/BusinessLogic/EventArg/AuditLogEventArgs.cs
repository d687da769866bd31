/*
 * Event data for one audit log entry: the audit table, type, event and severity, plus a message, a
 * record id and a code id.
 */
using OPUS.Main;
using System;

namespace OPUS.BusinessLogic.EventArg
{
    public class AuditLogEventArgs : EventArgs
    {
        public AuditTable AuditTable { get; set; }
        public AuditType AuditType { get; set; }
        public AuditEvent AuditEvent { get; set; }
        public AuditSeverity AuditSeverity { get; set; }
        public string Message { get; set; }
        public int RecordID { get; set; }
        public int CodeID { get; set; }
    }
}
