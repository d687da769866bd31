// Members of frmOPUS.4.2.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main.NavEgenandel;
using OPUS.UI;
using OPUS.UI.DBManager;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler;

namespace OPUS.Main
{
	public sealed partial class frmOPUS :frmBase
    {
        // waits for: The type or namespace name 'NavEgenandelHandler' could not be found
        /// <summary>
        /// Checks the active patient's co-payment status. The button is disabled while the request
        /// runs. Every early return and the catch turn it back on. On success the button is passed
        /// to the handler, which has to re-enable it itself.
        /// </summary>
        private void cmdHelfoInfo_Click(object sender, EventArgs e)
        {
            try
            {
                if (_objGlobal.ActiveCustomer.ActorType == ActorType.Patient)
                {
                    //DISABLE BUTTON
                    this.cmdHelfoInfo.Enabled = false;

                    // Dashes are removed before the length test, so a formatted number such as
                    // "010190-12345" counts as 11 digits.
                    string customerPersonalNo = ((OPUS.Data.Main.MainActor)(_objGlobal.ActiveCustomer)).DisplayedPersonalNo.Replace("-", "");
                    if (customerPersonalNo.Length < 11)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.Main.Properties.Resources.OPUS_Helfo_CompletePersonalNoRequired);
                        this.cmdHelfoInfo.Enabled = true;
                        return;
                    }

                    // The logged-in employee also needs a full personal number of at least 11
                    // digits before the request is built.
                    if (((OPUS.Data.Main.MainActor)(_objGlobal.ActiveEmployee)).DisplayedPersonalNo.Replace("-", "").Length < 11)
                    {
                        OPUS.UI.General.UserMessage.ShowInformation(OPUS.Main.Properties.Resources.OPUS_Helfo_EmployeeCompletePersonalNoRequired);
                        this.cmdHelfoInfo.Enabled = true;
                        return;
                    }

                    // The XML is built for the patient before it is sent.
                    // SendToPartnerAndCheckReply receives the button so it can handle the reply
                    // and button state itself.
                    NavEgenandelHandler navEgenandelHandler = new NavEgenandelHandler();
                    navEgenandelHandler.GetEgenandelXml(customerPersonalNo);
                    navEgenandelHandler.SendToPartnerAndCheckReply(cmdHelfoInfo);

                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
                this.cmdHelfoInfo.Enabled = true;
            }
        }









    }
}
