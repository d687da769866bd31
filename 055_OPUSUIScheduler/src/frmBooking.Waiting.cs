// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from the frmBooking pieces; each member with its first error:
//   public void PreDefBookingText(object sender, EventArgs e) (frmBooking.5.cs)  --  CS0246: The type or namespace name 'frmPreDefBookingText' could not be found (are you missing a using directive or an assembly reference?)
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DataDynamics.ActiveReports;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using OPUS.UI.Scheduler.Reports;
using Label = System.Windows.Forms.Label;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking
    {
        // moved from frmBooking.5.cs line 57
        public void PreDefBookingText(object sender, EventArgs e)
        {
            try
            {
                frmPreDefBookingText frm = new frmPreDefBookingText();
                frm.ShowDialog(this);
            }
            catch (Exception Ex)
            {
                this.HandleError(Ex);
            }
        }

    }
}
