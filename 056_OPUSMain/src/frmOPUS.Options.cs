// Openers that frmOPUS calls, each one call of a screen.
// OpenSetupWorkstationGeneral (Options - This workstation > General, mnuGeneral_Click in frmOPUS.WindowsAndMenus.cs; beside
// OpenSetupWorkstationAccountingLink) opens 007's workstation setup through Service.GetCfgGeneralForm;
// OpenCustomerFreeTextRecord (Patient > Text record, mnuTextRecord_Click in frmOPUS.LoadAndMenus.cs) 007's free-text record through
// Service.GetCustomerFreeTextRecord, handed the main window's V8 flag; OpenDRStatistic (the Elderix function with true,
// frmOPUS.TimersAndElderix.cs) 007's dental-record statistics through Service.GetDentalRecordStatForm, as OpenPatientStatistics
// does. OpenEmployeeArchive (File > Select employee, mnuSelectEmployee_Click in frmOPUS.WindowsAndMenus.cs, and
// OpusGlobal_OpenEmployeeArchive) shows 032's employee list frmEmployeeArchive, whose Select makes the chosen provider the
// active one and closes it with OK; OpenCustomerNoRange (Options - Active provider > Archive, mnuArchiveSetup_Click in
// frmOPUS.LoadAndMenus.cs) shows 032's customer-number range dialog frmCustomerNoRange of the active provider. OpenAnnouncement
// (Tools > Announcement, mnuAnnouncement_Click in frmOPUS.WindowsAndMenus.cs, with the start mode Manual; the form of OpusGlobal's
// announcement delegate) opens 007's announcement window through Service.OpenAnnouncement with that start mode.
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void OpenSetupWorkstationGeneral()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetCfgGeneralForm();
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenCustomerFreeTextRecord()
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetCustomerFreeTextRecord(_v8Hybrid);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenDRStatistic(bool isStartedFromElderix)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.GetDentalRecordStatForm(isStartedFromElderix);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenAnnouncement(object sender, OpusAnnouncementEventArgs e)
        {
            try
            {
                this.Refresh();
                Form newForm = ClassicServiceObject.OpenAnnouncement(e.StartMode);
                if (newForm != null)
                {
                    this.OpenForm(newForm, false, false, true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void OpenEmployeeArchive()
        {
            this.Refresh();
            using (frmEmployeeArchive employeeArchive = new frmEmployeeArchive())
            {
                employeeArchive.ShowDialog(this);
            }
        }

        private void OpenCustomerNoRange()
        {
            this.Refresh();
            using (frmCustomerNoRange customerNoRange = new frmCustomerNoRange())
            {
                customerNoRange.ShowDialog(this);
            }
        }
    }
}
