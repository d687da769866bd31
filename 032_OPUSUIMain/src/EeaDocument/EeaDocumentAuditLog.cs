/*
 * Records an audit entry for an EEA document action through the global audit service. The action
 * is mapped to an audit event, and the entry carries the active employee and business, the
 * document's patient and document IDs, and a description made of the type and nation codes. Any
 * exception raised while building or adding the entry is caught, so Record always returns
 * normally.
 */
namespace OPUS.UI.Main.EeaDocument {
    using System;


    public class EeaDocumentAuditLog : OPUS.BusinessLogic.Presenters.IEeaDocumentAudit {

        public void Record(OPUS.BusinessLogic.Enums.EeaAuditAction action, OPUS.BusinessLogic.Entities.EeaDocument document) {
            try {
                OPUS.Global.OpusGlobal global = OPUS.Global.OpusGlobal.Instance();
                // A type code "X" with nation code "Y" gives the description "X Y".
                string description = (((document.DocumentTypeCode + " ") 
                            + document.NationCode));
                OPUS.Global.OpusAuditEventArgs newEvent = new OPUS.Global.OpusAuditEventArgs(global.ActiveEmployee.ActorID, global.ActiveBusiness.ActorID, document.PatientID, OPUS.Main.AuditTable.TableNotDefine, document.DocumentID, 0, OPUS.Main.AuditType.Transaction, ToAuditEvent(action), OPUS.Main.AuditSeverity.Normal, description, false);
                global.AuditAddRecord(null, newEvent);
            }
            catch (Exception) {
            }
        }

        private static OPUS.Main.AuditEvent ToAuditEvent(OPUS.BusinessLogic.Enums.EeaAuditAction action) {
            switch (action) {
                case OPUS.BusinessLogic.Enums.EeaAuditAction.Created:
                    return OPUS.Main.AuditEvent.EeaDocumentCreated;
                case OPUS.BusinessLogic.Enums.EeaAuditAction.Updated:
                    return OPUS.Main.AuditEvent.EeaDocumentUpdated;
                case OPUS.BusinessLogic.Enums.EeaAuditAction.Cancelled:
                    return OPUS.Main.AuditEvent.EeaDocumentCancelled;
                case OPUS.BusinessLogic.Enums.EeaAuditAction.Read:
                    return OPUS.Main.AuditEvent.EeaDocumentRead;
                default:
                    // The throw happens inside Record's try block, so an unmapped action adds no
                    // entry and raises nothing to Record's caller.
                    throw new System.ArgumentOutOfRangeException("action", action, null);
            }
        }
    }
}
