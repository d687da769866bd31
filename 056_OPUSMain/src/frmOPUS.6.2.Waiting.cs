// Members of frmOPUS.6.2.cs that wait for what is not in the build yet; each says what it waits for (the first compiler
// error it gives). They join again as those parts come in.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Threading;
using System.Timers;
using System.Windows.Forms;
using Microsoft.Win32;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.Main
{
    public sealed partial class frmOPUS : frmBase
    {
        // waits for: The name 'OpenInfoChannel' does not exist in the current context
        private void mnuInfoChannel_Click(object sender, EventArgs e)
        {
            OpenInfoChannel();
        }

        // waits for: The type or namespace name 'frmAuthorizationAssignment' does not exist in the namespace 'OPUS.UI.Main'
        private void OpenAuthorizationAssignment()
        {
            try
            {
                UI.Main.frmAuthorizationAssignment frm = new UI.Main.frmAuthorizationAssignment();
                frm.ShowDialog();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        // waits for: The name 'NumberOfUnreadMessages' does not exist in the current context (re-checked s9)
        public void TimerEventProcessor(Object myObject,
                                        EventArgs myEventArgs)
        {
            try
            {
                NumberOfUnreadMessages = OPUS.BusinessLogic.Facade.ExternalMessages.GetAllUnreadMessages(
                        _objGlobal.ActiveBusiness.ActorID,
                        DateTime.Now);

                if ((NumberOfUnreadMessages) <= 0)
                {
                    _cmdMessageCentral.ForeColor = Color.Black;
                    _cmdMessageCentral.Text = Main.Properties.Resources.OPUS_cmdMessageCentral_Text;
                }
                else if ((NumberOfUnreadMessages) > 0)
                {
                    _cmdMessageCentral.ForeColor = Color.Red;
                    _cmdMessageCentral.Text = Main.Properties.Resources.OPUS_cmdMessageCentral_Text + "(" + (NumberOfUnreadMessages).ToString() + ")";
                }
            }
            catch (Exception ex)
            {
                _logger.Error("_NewMessagesTimer - Trying to find new Messages in MessageCentral", ex);
                throw;
            }

        }


        // waits for: OpenAuthorizationAssignment, which waits itself
        private void mnuAuthorizationAssignment_Click(object sender, EventArgs e)
        {
            OpenAuthorizationAssignment();
        }


    }
}
