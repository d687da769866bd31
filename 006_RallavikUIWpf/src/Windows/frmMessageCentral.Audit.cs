// The audit row of a referral status set by hand (the status items of the message list, frmMessageCentral.MessageActions.cs),
// as the response window audits its send and save (frmRemittanceResponse's AuditRemittanceResponse*).
using OPUS.Data.Main;
using OPUS.Global;

namespace Rallavik.UI.Wpf.Windows
{
    public partial class frmMessageCentral
    {
        private void AuditRemittanceChangeStatus(string status)
        {
            var global = OpusGlobal.Instance();

            global.AuditAddRecord(null, new OpusAuditEventArgs(global.ActiveEmployee.ActorID,
                                                               global.ActiveBusiness.ActorID,
                                                               global.ActiveCustomer.ActorID,
                                                               OPUS.Main.AuditTable.UNKNOWN,
                                                               0, 0,
                                                               OPUS.Main.AuditType.Update,
                                                               OPUS.Main.AuditEvent.REMITTANCE_CHANGE_STATUS,
                                                               OPUS.Main.AuditSeverity.Information,
                                                               "Change remittance status: " + status, false));
        }
    }
}
