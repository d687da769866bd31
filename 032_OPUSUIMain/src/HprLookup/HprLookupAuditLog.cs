/*
 * Records each HPR lookup attempt as a user audit event. The description comes from the shared log
 * entry builder and gets the employee ID appended when one was supplied at construction.
 */
namespace OPUS.UI.Main.HprLookup {
    using System;


    public class HprLookupAuditLog : OPUS.BusinessLogic.Interfaces.IHprLookupAudit {
        private readonly System.Nullable<int> _employeeId;

        public HprLookupAuditLog(System.Nullable<int> employeeId) {
            this._employeeId = employeeId;
        }

        public void Record(OPUS.BusinessLogic.Entities.HprLookupAttempt attempt) {
            try {
                OPUS.Global.OpusGlobal global = OPUS.Global.OpusGlobal.Instance();
                string description = OPUS.BusinessLogic.Helpers.HprLookupLogEntryBuilder.Describe(attempt);
                if (_employeeId.HasValue) {
                    // With description "D" and employee 42, the result is "D (" plus the formatted
                    // resource text for 42 plus ")".
                    description = (description + (" (" + (string.Format(OPUS.UI.Main.Properties.Resources.HprLookupAudit_EmployeeId, _employeeId.Value) + ")")));
                }
                // Zero is passed for both the patient ID and the record ID.
                OPUS.Global.OpusAuditEventArgs newEvent = new OPUS.Global.OpusAuditEventArgs(global.ActiveEmployee.ActorID, global.ActiveBusiness.ActorID, 0, OPUS.Main.AuditTable.TableNotDefine, 0, 0, OPUS.Main.AuditType.User, OPUS.Main.AuditEvent.HprLookup, OPUS.Main.AuditSeverity.Normal, description, false);
                // Any exception from building or adding the entry is caught below, so a failed
                // audit does not interrupt the lookup.
                global.AuditAddRecord(null, newEvent);
            }
            catch (Exception) {
            }
        }
    }
}
