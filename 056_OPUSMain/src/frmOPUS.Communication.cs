// The openers of 032's communication screens that frmOPUS calls.
// OpenSMS, the two forms of it that OpusGlobal_OpenSMS (frmOPUS.PatientGlobalEvents.cs) hands OpusGlobal's SMS requests to (055's
// booking and scheduler, 032's sent-SMS list: OpusGlobal.OpenSMSWindow), shows frmSMS for the messages (with the booking
// when there is one) and returns its result; OpenSMSSentList/OpenSMSRecievedList (the SMS list menu, frmOPUS.WindowsAndMenus.cs) and
// OpenEmailHistory (the e-mail list menu, and the Elderix function "EmailHistory" with true) open the lists inside the
// main window. The Send SMS handlers mnuSendSMS1_Click (Patient menu) and mnuSendSMS2_Click (Tools menu) call
// SendPatientSMS/SendGeneralSMS (they stand in frmOPUS.WindowsAndMenus.cs). CloseOpenWindows, which the FM
// notifications button calls first, closes the windows open in the main window as the Window menu's item does.
using System;
using System.Collections;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private SendSMSResult OpenSMS(ArrayList dataSMS, bool checkSMSService)
        {
            using (var form = new frmSMS(dataSMS, checkSMSService))
            {
                form.ShowDialog(this);
                return form.GetSMSResult();
            }
        }

        private SendSMSResult OpenSMS(ArrayList dataSMS, long bookingID, int customerID, int employeeID, int businessID,
                                      DateTime activityStart, DateTime activityEnd, bool checkSMSService)
        {
            using (var form = new frmSMS(dataSMS, checkSMSService, bookingID, customerID, employeeID, businessID, activityStart, activityEnd))
            {
                form.ShowDialog(this);
                return form.GetSMSResult();
            }
        }

        private void OpenSMSSentList()
        {
            this.Refresh();
            this.OpenForm(new frmSMSListSent(), false);
        }

        private void OpenSMSRecievedList()
        {
            this.Refresh();
            this.OpenForm(new frmSMSListReceived(), false);
        }

        /// <param name="isStartedFromElderix">true from the Elderix function: the list opens inside the main window, which
        /// therefore stays up.</param>
        private void OpenEmailHistory(bool isStartedFromElderix)
        {
            this.Refresh();
            this.OpenForm(new frmSendMailList(), false);
        }

        /// <summary>
        /// The FM notifications button (_cmdFMNotifications_Click) closes the windows open in the main window before it opens the
        /// list: as Window > Close open windows does.
        /// </summary>
        private void CloseOpenWindows()
        {
            mnuCloseOpenWindows_Click(this, EventArgs.Empty);
        }
    }
}
