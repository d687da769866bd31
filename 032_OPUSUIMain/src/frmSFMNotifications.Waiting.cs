// Members of frmSFMNotifications.Designer.cs that wait for what is not in the build; moved unchanged (the first error each gives).
using System;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities.SFM.Task;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Helper;

namespace OPUS.UI.Main
{
    public partial class frmSFMNotifications
    {
        // waits for: The name 'PersonalServiceHelper' does not exist in the current context (Helper/PersonalServiceHelper.cs is out)
        private void dgvNotifications_DoubleClick(object sender, EventArgs e)
        {
            if (dgvNotifications.SelectedRows.Count == 0)
            {
                return;
            }
            NotificationTask task = (NotificationTask)this.dgvNotifications.SelectedRows[0].DataBoundItem;
            if (task.ActorId > 0 )
            {
                var message = string.Format(Properties.Resources.frmSFMNotification_OpenSFMQuestion, task.PatientName, task.SSN);
                if (UserMessage.ShowQuestion(message) == DialogResult.Yes)
                {
                    _opusGlobal.ChangeActiveCustomer(sender, task.ActorId, false, false, false);
                    if (PersonalServiceHelper.NeedUpdateFromPersonalService())
                    {
                        // trykket OK så går vi til personalservice og henter data for valgt person med ny design
                        _opusGlobal.OpenPatientByID(sender, new OpusActorEventArgs(((Actor)_opusGlobal.ActiveCustomer).ActorID, ActorType.Customer, false, false, -1, -1));
                    }
                    else
                    {
                        _opusGlobal.OpenSFM(sender, e);
                    }
                }
            }
        }

        private void WaitingHandlers()
        {
            // InitializeComponent, dgvNotifications
            this.dgvNotifications.DoubleClick += new EventHandler(this.dgvNotifications_DoubleClick);
        }
    }
}
